' Holds the program's shared state and helpers: text-file ODBC connection string prefixes, a
' Shift_JIS encoding, the AnimateWindow binding and a FeliCa card-reader wrapper over felicalib.
' For card reads, pasorip must hold an opened reader. Polling then stores the detected card in
' felicap, and IDm, PMm and ReadWithoutEncryption read from that card. A helper starts the
' companion keyboard program, and another applies addedFont across a control tree.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.VisualBasic
Module Module1

    Public FPoint As Long
    Public RPoint As Long

    Public Declare Function AnimateWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal time As Integer, ByVal flags As AnimateWindowFlags) As Boolean


    ''' <summary>
    ''' Flags lets the values be combined with Or, e.g. AW_HIDE Or AW_SLIDE Or AW_HOR_NEGATIVE =
    ''' &amp;H10000 + &amp;H40000 + &amp;H2 = &amp;H50002.
    ''' </summary>
    <Flags()> _
    Enum AnimateWindowFlags As Integer

        AW_HOR_POSITIVE = &H1    '左から右へスライド。
        AW_HOR_NEGATIVE = &H2    '右から左へスライド。
        AW_VER_POSITIVE = &H4    '上から下へスライド。
        AW_VER_NEGATIVE = &H8    '下から上へスライド。
        AW_CENTER = &H10         '中に向かって広がる。
        AW_HIDE = &H10000        'ウィンドウが非表示になる（デフォルトは表示）。
        AW_ACTIVATE = &H20000    'ウィンドウがアクティブになる。
        AW_SLIDE = &H40000       'スライドでアニメーションする。
        AW_BLEND = &H80000       'ブレンドでアニメーションする。

    End Enum

    Public Const AppTitle As String = "U_Point　ポイント管理システム"
    ''' <summary>
    ''' Ends in "DBQ=", so the caller appends the folder holding the text files.
    ''' </summary>
    Public Const DRIVER As String = "DRIVER={Microsoft Text Driver (*.txt; *.csv)};DBQ="
    ''' <summary>
    ''' Opens a quoted Extended Properties value, which the caller must close with its own quote.
    ''' </summary>
    Public Const PRVDER As String = "Provider=MSDASQL;Extended Properties="""

    Public addedFont As System.Drawing.FontFamily
    Public displayFont As System.Drawing.Font

    Public ObjAdo As Object
    Public AppPath As String
    Public i As Integer
    Public StrDirFile As String
    Public StrLine As String
    Public StrMsg As String
    Public strSQL As String
    Public strCnn As String
    Public rs As Object
    ''' <summary>
    ''' Code page 932 is Japanese Shift_JIS.
    ''' </summary>
    Public enc As System.Text.Encoding =
        System.Text.Encoding.GetEncoding(932)
    Public Declare Function pasori_open Lib "felicalib.dll" (ByVal dummy As String) As IntPtr
    Public Declare Sub pasori_close Lib "felicalib.dll" (ByVal p As IntPtr)
    Public Declare Function pasori_init Lib "felicalib.dll" (ByVal p As IntPtr) As Integer

    Public Declare Function felica_polling Lib "felicalib.dll"   _
        (ByVal p As IntPtr, ByVal systemcode As UInt16, ByVal rfu As Byte, ByVal time_slot As Byte) As IntPtr
    Public Declare Sub felica_free Lib "felicalib.dll"  _
        (ByVal f As IntPtr)
    Public Declare Sub felica_getidm Lib "felicalib.dll" (ByVal f As IntPtr, ByVal data() As Byte)
    Public Declare Sub felica_getpmm Lib "felicalib.dll" (ByVal f As IntPtr, ByVal data() As Byte)
    Public Declare Function felica_read_without_encryption02 Lib "felicalib.dll" (ByVal f As IntPtr, ByVal servicecode As Integer, ByVal mode As Integer, ByVal addr As Byte, ByVal data() As Byte) As Integer

    ''' <summary>
    ''' Zero in felicap means no card has been found, and each reader method below checks for that.
    ''' </summary>
    Public pasorip As IntPtr = System.IntPtr.Zero
    Public felicap As IntPtr = System.IntPtr.Zero

    Public Function Polling(ByVal systemcode As Integer) As Boolean
        Dim r As Boolean = False

        ' Frees the previous poll result before its handle is overwritten.
        felica_free(felicap)

        ' CUShort throws OverflowException for values below 0 or above 65535. &HFFFF (Any) fits.
        felicap = felica_polling(pasorip, CUShort(systemcode), 0, 0)

        ' A Zero result leaves felicap at Zero, so later reads throw until a card answers.
        If felicap = System.IntPtr.Zero Then
        Else
            r = True
        End If

        Return r
    End Function

    Function IDm() As Byte()
        If felicap = System.IntPtr.Zero Then
            Throw New System.Exception("no polling executed.")
        End If

        ' r(8 - 1) makes an 8-byte buffer, which the native call fills in place.
        Dim r(8 - 1) As Byte

        felica_getidm(felicap, r)

        Return r
    End Function
    Function PMm() As Byte()
        If felicap = System.IntPtr.Zero Then
            Throw New System.Exception("no polling executed.")
        End If

        Dim r(8 - 1) As Byte

        felica_getpmm(felicap, r)

        Return r
    End Function

    Function ReadWithoutEncryption(ByVal servicecode As Integer, ByVal addr As Integer) As Byte()
        If felicap = System.IntPtr.Zero Then
            Throw New System.Exception("no polling executed.")
        End If

        ' 16-byte buffer for one block.
        Dim r(16 - 1) As Byte

        ' CByte throws for addr outside 0 to 255.
        Dim rc As Integer = felica_read_without_encryption02(felicap, servicecode, 0, CByte(addr), r)

        ' Callers must check for Nothing.
        If rc <> 0 Then
            Return Nothing
        End If

        Return r
    End Function

    ''' <summary>
    ''' Starts U_KeyBoard.exe from AppPath when no running process name contains "U_Key". Nothing
    ''' happens if the file is missing. Returns True, or False if an error jumped to ERR_SUB.
    ''' </summary>
    Function U_KEYCHECK() As Boolean

        On Error GoTo ERR_SUB

        Dim ChkFlg As Boolean = False

        Dim prs() As Process
        Dim p As Process
        Dim U_KeyChk As Boolean = False
        prs = Process.GetProcesses()
        For Each p In prs

            If p.ProcessName Like "*U_Key*" Then

                U_KeyChk = True

            End If

        Next

        If U_KeyChk = False Then

            '***** U-Key起動 *****
            Dim U_KeyPath As String = AppPath & "\U_KeyBoard.exe"
            If System.IO.File.Exists(U_KeyPath) Then
                System.Diagnostics.Process.Start(U_KeyPath)
            End If

        End If

        ' An error skips this line, so ChkFlg stays False.
        ChkFlg = True
ERR_RTN:
        U_KEYCHECK = ChkFlg
        Exit Function
ERR_SUB:
        GoTo ERR_RTN

    End Function


    ''' <summary>
    ''' Walks the tree depth-first. The control passed in is never changed itself. addedFont must be
    ''' assigned first.
    ''' </summary>
    Public Sub SetAllControlsFont(ByVal control As Control)

        If control.HasChildren = True Then

            Dim ctl As Control

            For Each ctl In control.Controls

                SetAllControlsFont(ctl)

                If TypeOf ctl Is TextBox Or TypeOf ctl Is Label Or TypeOf ctl Is CheckBox Then
                    ' Keeps each control's size and unit but always uses the Regular style.
                    displayFont = New Font(addedFont, ctl.Font.Size, FontStyle.Regular, ctl.Font.Unit)
                    ctl.Font = displayFont

                End If

            Next

        End If

    End Sub


End Module

''' <summary>
''' Some names share a value (Common and Edy, Cyberne and Suica, sentral and Any), so turning a
''' value back into a name is ambiguous.
''' </summary>
Friend Enum SystemCode
    sentral = &HFFFF
    Cyberne = &H3
    Common = &HFE00
    Edy = &HFE00
    Suica = &H3
    Any = &HFFFF
End Enum

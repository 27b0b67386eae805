' This form registers or updates one member card: two names, two kana readings, phone, postal
' code, two address lines, mail and two check flags, all kept in the comma-separated USER.TXT in
' the Data folder beside the executable. Construction fixes AppPath from the assembly location,
' builds the controls, then tries to apply a font embedded in the resources. The postal-code
' button fills both address labels from KEN_ALL.CSV through an ADO text-driver query. The register
' button validates the fields, then either appends a new row through a recordset or rewrites the
' whole file line by line. Saving and closing both restart Form1.Timer1 and clear
' Form1.chk_Regist, and the handlers share rs, strSQL, strCnn and StrMsg with the rest of the
' program.
Imports System.IO


Public Class Form2

    Private _execProcName As String


    ''' <summary>
    ''' Kept as a field rather than a local so that the collection lives as long as the form and the
    ''' family taken from it into addedFont.
    ''' </summary>
    Private fontCollection As New System.Drawing.Text.PrivateFontCollection()




    ''' <summary>
    ''' AppPath is set before anything else so that the handlers can build paths to the Data folder,
    ''' and SetPrivateFont runs after InitializeComponent so that the controls already exist when
    ''' the font is applied to them.
    ''' </summary>
    Public Sub New()
        AppPath = System.IO.Path.GetDirectoryName( _
          System.Reflection.Assembly.GetExecutingAssembly().Location)
        InitializeComponent()
        SetPrivateFont()
    End Sub

    ''' <summary>
    ''' AddMemoryFont takes a pointer, not a managed array, so the resource bytes are first copied
    ''' into an unmanaged buffer; addedFont is reset to Nothing first so that an early exit leaves
    ''' no family from an earlier call.
    ''' </summary>
    Private Sub SetPrivateFont()
        addedFont = Nothing

        'Font読み込み  
        Dim byteFont() As Byte = My.Resources.JCHW00U

        ' SizeOf(Byte) is 1, so the buffer is exactly byteFont.Length bytes, the same count passed
        ' to Copy and AddMemoryFont.
        Dim p As IntPtr = System.Runtime.InteropServices.Marshal.AllocHGlobal( _
            System.Runtime.InteropServices.Marshal.SizeOf( _
            GetType(Byte)) * byteFont.Length)
        Try
            System.Runtime.InteropServices.Marshal.Copy(byteFont, 0, p, byteFont.Length)
            fontCollection.AddMemoryFont(p, byteFont.Length)
        Finally
            ' The Finally releases the unmanaged buffer whether Copy or AddMemoryFont succeeds or
            ' throws.
            System.Runtime.InteropServices.Marshal.FreeHGlobal(p)
        End Try

        'フォントオブジェクト取得
        addedFont = fontCollection.Families(0)

        ' With no family the designer fonts stay in place and no control is touched.
        If addedFont Is Nothing Then
            Exit Sub
        End If
        ' Debian's libgdiplus cannot measure a family loaded from memory (GetEmHeight throws):
        ' then, as when no family was loaded, the designer fonts remain.
        Try
            addedFont.GetEmHeight(FontStyle.Regular)
        Catch ex As ArgumentException
            Exit Sub
        End Try
        ' Reached only when a family was loaded and GetEmHeight did not throw.
        Call SetAllControlsFont(Me)
    End Sub

    ''' <summary>
    ''' Clears the registration check box on Form1 and restarts its timer before this form goes
    ''' away.
    ''' </summary>
    Public Sub Btn_close_Click(sender As System.Object, e As System.EventArgs) Handles Btn_close.Click
        Form1.chk_Regist.Checked = False

        ' Hides the window with a 200 ms horizontal slide using the AW_HIDE, AW_SLIDE and
        ' AW_HOR_NEGATIVE flags, so the form leaves animated before Close runs.
        AnimateWindow(Me.Handle, 200, AnimateWindowFlags.AW_HIDE Or AnimateWindowFlags.AW_SLIDE Or AnimateWindowFlags.AW_HOR_NEGATIVE)

        Form1.Timer1.Start()

        Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        ' Any runtime error from here on, including a failed rs.Open, jumps to Err_Exit, which
        ' shows the error number and description and returns.
        On Error GoTo Err_Exit
        Dim sw As StreamWriter

        ' An empty postal code does nothing, with no message shown.
        If Me.Lab_Post2.Text = "" Then
            Exit Sub
        End If

        ' 住所ﾌｧｲﾙの存在ﾁｪｯｸ
        StrDirFile = AppPath & "\data\KEN_ALL.CSV"
        ' A missing address file is reported and the method returns before any ADO object is
        ' created.
        If System.IO.File.Exists(StrDirFile) = False Then
            StrMsg = ""
            StrMsg = StrMsg & "住所ﾃﾞｰﾀが削除されています。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "郵便番号検索は使用できません" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            MsgBox(StrMsg, MsgBoxStyle.Exclamation, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        ' レコードセット作成
        rs = CreateObject("ADODB.Recordset")

        ' SQL文
        strSQL = "SELECT 郵便番号, 都道府県名, 市区町村名,町域名 FROM KEN_ALL.CSV" & _
            " WHERE 郵便番号='" & _
            Replace(Replace(Me.Lab_Post2.Text, "-", ""), "'", "''") & "'"

        ' 接続ストリング
        strCnn = "Provider=MSDASQL;" & _
          "Driver={Microsoft Text Driver (*.txt; *.csv)};" & _
          "DefaultDir=" & AppPath & "\Data\;"

        ' CSV・ファイル オープン
        rs.Open(strSQL, strCnn)

        ' レコードが存在しない場合(郵便番号が存在しない場合)
        If rs.EOF Then
            ' The query strips hyphens and doubles single quotes in the postal label, so 123-4567
            ' is looked up as 1234567; no match leaves both address labels unchanged.
            rs.Close()
            Exit Sub


        Else
            ' Fields are read by position in SELECT order: 1 and 2, prefecture and city, are
            ' joined with no separator into the first line, and 3, the town area, goes to the
            ' second; when several rows match, only the first is used.
            Me.Lab_Ad1.Text = rs.Fields(1).Value & rs.Fields(2).Value
            Me.Lab_Ad2.Text = rs.Fields(3).Value
        End If


        ' ファイル クローズ
        rs.Close()

        ' Keeps the normal path from falling through into the error handler below.
        Exit Sub


        ' ****************************************************************
        '   エラー発生時の処理 
        ' ****************************************************************
Err_Exit:
        ' The message is built up line by line in the shared StrMsg and shown with the system
        ' title.
        StrMsg = ""
        StrMsg = StrMsg & "処理中にエラーが発生しました。" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "エラー番号：" & Err.Number & vbCrLf
        StrMsg = StrMsg & "エラー詳細：" & Err.Description & vbCrLf
        MsgBox(StrMsg, MsgBoxStyle.Exclamation, "U_Point　ポイント管理システム")
        Exit Sub
    End Sub

    Private Sub Lab_IdName1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Lab_IdName1.MouseClick
        Call U_KEYCHECK()

    End Sub

    ''' <summary>
    ''' Validates the form, then saves it to USER.TXT: a new row is added through ADO when the
    ''' scanned id is absent, otherwise the file is rewritten as text with that id's line replaced;
    ''' on success the form closes.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        On Error GoTo Err_Exit

        Dim strline As String
        Dim sr As StreamReader
        Dim sw As StreamWriter

        ' 未チェック項目
        If Lab_IdNo2.Text = "カードをスキャンしてください" Then
            ' When the id label still holds its scan prompt, no card has been read, so nothing is
            ' checked or saved.
            StrMsg = ""
            StrMsg = StrMsg & "カード情報が読み込まれていません。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            StrMsg = StrMsg & "カードをスキャンしてください。" & vbCrLf
            StrMsg = StrMsg & vbCrLf
            MsgBox(StrMsg, MsgBoxStyle.Exclamation, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        ' Seven fields are required, and Trim makes a value of only spaces count as empty; phone
        ' and mail are optional and are left out of the character checks below.
        If Trim(Lab_IdName1.Text) = "" Then
            MsgBox("おなまえ１が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_IdName2.Text) = "" Then
            MsgBox("おなまえ２が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_Namekana1.Text) = "" Then
            MsgBox("ふりかな１が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_Namekana2.Text) = "" Then
            MsgBox("ふりかな２が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_Post2.Text) = "" Then
            MsgBox("郵便番号が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_Ad1.Text) = "" Then
            MsgBox("住所１が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If Trim(Lab_Ad2.Text) = "" Then
            MsgBox("住所２が未入力です", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        'カンマ
        If InStr(Lab_IdName1.Text, ",") <> 0 Or InStr(Lab_IdName1.Text, "、") <> 0 Then
            ' Each group tests the ASCII and full-width form of one character across the same six
            ' fields, and the first hit stops the save, so the order is character by character: a
            ' comma in the second name is reported before a period in the first; these values are
            ' later joined with commas and quotes into a line of USER.TXT.
            MsgBox("おなまえ１にカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, ",") <> 0 Or InStr(Lab_IdName2.Text, "、") <> 0 Then
            MsgBox("おなまえ２にカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, ",") <> 0 Or InStr(Lab_Namekana1.Text, "、") <> 0 Then
            MsgBox("ふりかな１にカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, ",") <> 0 Or InStr(Lab_Namekana2.Text, "、") <> 0 Then
            MsgBox("ふりかな２にカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, ",") <> 0 Or InStr(Lab_Ad1.Text, "、") <> 0 Then
            MsgBox("住所１にカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, ",") <> 0 Or InStr(Lab_Ad2.Text, "、") <> 0 Then
            MsgBox("住所２がにカンマが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        'ピリオド
        If InStr(Lab_IdName1.Text, ".") <> 0 Or InStr(Lab_IdName1.Text, "．") <> 0 Then
            MsgBox("おなまえ１にピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, ".") <> 0 Or InStr(Lab_IdName2.Text, "．") <> 0 Then
            MsgBox("おなまえ２にピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, ".") <> 0 Or InStr(Lab_Namekana1.Text, "．") <> 0 Then
            MsgBox("ふりかな１にピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, ".") <> 0 Or InStr(Lab_Namekana2.Text, "．") <> 0 Then
            MsgBox("ふりかな２にピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, ".") <> 0 Or InStr(Lab_Ad1.Text, "．") <> 0 Then
            MsgBox("住所１にピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, ".") <> 0 Or InStr(Lab_Ad2.Text, "．") <> 0 Then
            MsgBox("住所２がにピリオドが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        'コロン
        If InStr(Lab_IdName1.Text, ":") <> 0 Or InStr(Lab_IdName1.Text, "：") <> 0 Then
            MsgBox("おなまえ１にコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, ":") <> 0 Or InStr(Lab_IdName2.Text, "：") <> 0 Then
            MsgBox("おなまえ２にコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, ":") <> 0 Or InStr(Lab_Namekana1.Text, "：") <> 0 Then
            MsgBox("ふりかな１にコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, ":") <> 0 Or InStr(Lab_Namekana2.Text, "：") <> 0 Then
            MsgBox("ふりかな２にコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, ":") <> 0 Or InStr(Lab_Ad1.Text, "：") <> 0 Then
            MsgBox("住所１にコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, ":") <> 0 Or InStr(Lab_Ad2.Text, "：") <> 0 Then
            MsgBox("住所２がにコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If


        'セミコロン
        If InStr(Lab_IdName1.Text, ";") <> 0 Or InStr(Lab_IdName1.Text, "；") <> 0 Then
            MsgBox("おなまえ１にセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, ";") <> 0 Or InStr(Lab_IdName2.Text, "；") <> 0 Then
            MsgBox("おなまえ２にセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, ";") <> 0 Or InStr(Lab_Namekana1.Text, "；") <> 0 Then
            MsgBox("ふりかな１にセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, ";") <> 0 Or InStr(Lab_Namekana2.Text, "；") <> 0 Then
            MsgBox("ふりかな２にセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, ";") <> 0 Or InStr(Lab_Ad1.Text, "；") <> 0 Then
            MsgBox("住所１にセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, ";") <> 0 Or InStr(Lab_Ad2.Text, "；") <> 0 Then
            MsgBox("住所２がにセミコロンが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        'シングルクオート
        If InStr(Lab_IdName1.Text, "'") <> 0 Or InStr(Lab_IdName1.Text, "’") <> 0 Then
            MsgBox("おなまえ１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, "'") <> 0 Or InStr(Lab_IdName2.Text, "’") <> 0 Then
            MsgBox("おなまえ２にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, "'") <> 0 Or InStr(Lab_Namekana1.Text, "’") <> 0 Then
            MsgBox("ふりかな１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, "'") <> 0 Or InStr(Lab_Namekana2.Text, "’") <> 0 Then
            MsgBox("ふりかな２にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, "'") <> 0 Or InStr(Lab_Ad1.Text, "’") <> 0 Then
            MsgBox("住所１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, "'") <> 0 Or InStr(Lab_Ad2.Text, "’") <> 0 Then
            MsgBox("住所２がにクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        'ダブルクオート
        If InStr(Lab_IdName1.Text, """") <> 0 Or InStr(Lab_IdName1.Text, ChrW(&H201D)) <> 0 Then
            ' ChrW(&H201D), the right double quotation mark, is tested alongside the ASCII double
            ' quote.
            MsgBox("おなまえ１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, """") <> 0 Or InStr(Lab_IdName2.Text, ChrW(&H201D)) <> 0 Then
            MsgBox("おなまえ２にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, """") <> 0 Or InStr(Lab_Namekana1.Text, ChrW(&H201D)) <> 0 Then
            MsgBox("ふりかな１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, """") <> 0 Or InStr(Lab_Namekana2.Text, ChrW(&H201D)) <> 0 Then
            MsgBox("ふりかな２にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, """") <> 0 Or InStr(Lab_Ad1.Text, ChrW(&H201D)) <> 0 Then
            MsgBox("住所１にクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, """") <> 0 Or InStr(Lab_Ad2.Text, ChrW(&H201D)) <> 0 Then
            MsgBox("住所２がにクォーテーションが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If


        ' Tilde group: the ASCII ~ and the full-width ～ are refused in the same six fields.
        If InStr(Lab_IdName1.Text, "~") <> 0 Or InStr(Lab_IdName1.Text, "～") <> 0 Then
            MsgBox("おなまえ１にチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_IdName2.Text, "~") <> 0 Or InStr(Lab_IdName2.Text, "～") <> 0 Then
            MsgBox("おなまえ２にチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana1.Text, "~") <> 0 Or InStr(Lab_Namekana1.Text, "～") <> 0 Then
            MsgBox("ふりかな１にチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Namekana2.Text, "~") <> 0 Or InStr(Lab_Namekana2.Text, "～") <> 0 Then
            MsgBox("ふりかな２にチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad1.Text, "~") <> 0 Or InStr(Lab_Ad1.Text, "～") <> 0 Then
            MsgBox("住所１にチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If
        If InStr(Lab_Ad2.Text, "~") <> 0 Or InStr(Lab_Ad2.Text, "～") <> 0 Then
            MsgBox("住所２がにチルダが入力されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "U_Point　ポイント管理システム")
            Exit Sub
        End If

        ' レコードセット作成
        rs = CreateObject("ADODB.Recordset")
        ' SQL文
        strSQL = "SELECT id,name1,name2,kana1,kana2,tel,post,adress1,adress2,mail,dm,mailmag,crateday" & _
            " FROM USER.TXT" & _
            " WHERE id='" & _
            Replace(Lab_IdNo2.Text, "'", "''") & "'"

        ' 接続ストリング
        strCnn = "Provider=MSDASQL;" & _
          "CursorLocation = adUseServer;" & _
          "Driver={Microsoft Text Driver (*.txt; *.csv)};" & _
          "DefaultDir=" & AppPath & "\Data\;"

        ' CSV・ファイル オープン
        rs.LockType = 3
        ' LockType 3 is adLockOptimistic, which lets the recordset accept AddNew and Update; the
        ' id is matched with its single quotes doubled inside the SQL literal.
        rs.Open(strSQL, strCnn)

        ' レコードが存在しない場合(IDが存在しない場合)
        If rs.EOF Then
            ' A new row is built from the labels; the two flags store the check boxes' Checked
            ' values, and crateday gets today's date as a four-digit year, then month and day,
            ' each two digits, joined by slashes.
            rs.AddNew()
            rs.Fields("ID").Value = Lab_IdNo2.Text
            rs.Fields("name1").Value = Lab_IdName1.Text
            rs.Fields("name2").Value = Lab_IdName2.Text
            rs.Fields("kana1").Value = Lab_Namekana1.Text
            rs.Fields("kana2").Value = Lab_Namekana2.Text
            rs.Fields("tel").Value = Lab_Tel2.Text
            rs.Fields("post").Value = Lab_Post2.Text
            rs.Fields("adress1").Value = Lab_Ad1.Text
            rs.Fields("adress2").Value = Lab_Ad2.Text
            rs.Fields("mail").Value = Lab_Mail2.Text
            rs.Fields("dm").Value = Lab_Dm2.Checked
            rs.Fields("mailmag").Value = Lab_Mailmag2.Checked
            rs.Fields("crateday").Value = Format(Now, "yyyy/MM/dd")


            ' Update writes the row into USER.TXT through the text driver, and Close releases the
            ' file before the form closes.
            rs.Update()
            rs.Close()


        Else

            ' The recordset is closed before the same file is opened with a StreamReader, so the
            ' driver no longer holds it.
            rs.Close()

            'カード情報を書き換える

            ' 読み込み

            Dim strData As String = ""
            ' enc is code page 932, Shift_JIS; the file is read in that encoding line by line.
            sr = New StreamReader(AppPath & "\Data\USER.TXT", enc)
            ' The txtLine text box serves as the buffer for the rewritten file, and it is cleared
            ' so that only this pass's lines are written.
            txtLine.Text = ""

            ' 最後まで読み込む
            strData = sr.ReadLine
            Do Until strData Is Nothing
                ' The first field is taken by splitting on commas and removing quotes, so a line
                ' starting with "0001", yields 0001, which must equal the id label exactly; every
                ' matching line, not just the first, is replaced.
                If Replace(Split(strData, ",")(0), """", "") = Lab_IdNo2.Text Then
                    ' The line whose first field, the id, is this card's is rebuilt from the form
                    ' with every field wrapped in double quotes, in the same column order as the
                    ' SELECT above, and the last field, the registration date, kept as it was.
                    strData = """" & Lab_IdNo2.Text & """,""" & Lab_IdName1.Text & """,""" & Lab_IdName2.Text & """,""" & Lab_Namekana1.Text & """,""" & Lab_Namekana2.Text & """,""" & Lab_Tel2.Text & """,""" & Lab_Post2.Text & """,""" & Lab_Ad1.Text & """,""" & Lab_Ad2.Text & """,""" & Lab_Mail2.Text & """,""" & Lab_Dm2.Checked & """,""" & Lab_Mailmag2.Checked & """," & Mid(strData, InStrRev(strData, ",") + 1)
                    ' The two flags land in the line as the text True or False, and the replaced
                    ' line keeps its position in the file.
                    txtLine.AppendText(strData & System.Environment.NewLine)
                Else
                    ' Lines for other ids are copied unchanged, each followed by a line break, so
                    ' the written file always ends with one.
                    txtLine.AppendText(strData & System.Environment.NewLine)
                End If

                ' The loop ends when ReadLine returns Nothing at the end of the file.
                strData = sr.ReadLine
            Loop

            ' ファイルを閉じる
            sr.Close()


            ' With append set to False the whole file is replaced by the buffer in the same
            ' encoding it was read in; the reader was closed first, so the file is not open twice.
            Dim hWrite As System.IO.StreamWriter
            hWrite = New System.IO.StreamWriter(AppPath & "\Data\USER.TXT", False, enc)
            hWrite.Write(txtLine.Text)
            hWrite.Close()

        End If

        ' Same closing steps as the close button, but without the slide animation, and the form
        ' only closes after a save succeeded.
        Form1.Timer1.Start()

        Form1.chk_Regist.Checked = False

        Close()

        ' Keeps the success path out of the error handler.
        Exit Sub


        ' ****************************************************************
        '   エラー発生時の処理 
        ' ****************************************************************
Err_Exit:
        ' Any error in the checks, the recordset or the file pass lands here, and since Close is
        ' never reached the form stays open with its entries intact.
        StrMsg = ""
        StrMsg = StrMsg & "処理中にエラーが発生しました。" & vbCrLf
        StrMsg = StrMsg & vbCrLf
        StrMsg = StrMsg & "エラー番号：" & Err.Number & vbCrLf
        StrMsg = StrMsg & "エラー詳細：" & Err.Description & vbCrLf
        MsgBox(StrMsg, MsgBoxStyle.Exclamation, "U_Point　ポイント管理システム")
        Exit Sub
    End Sub
End Class

' An on-screen keyboard form that stays topmost and avoids taking focus. It builds a 13 x 5 grid
' of key buttons from a key array and a nine-button mode row that rebuilds the grid with another
' key array. A click either sends a virtual key through SendKeys.SendInput or sends the first
' character of the button's Tag as WM_IME_CHAR to the focused control of the foreground window. A
' 100 ms timer records the foreground window, hands foreground back to it when this form gets it,
' and keeps this thread's input attached to that window's thread. WndProc and the non-selectable
' button classes keep clicks from activating the form.
Imports System.Runtime.InteropServices

Public Class Form1

    'WM_IME_CHARをインポート
    Const WM_IME_CHAR As Integer = &H286

    'イメージの読み込み
    Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
    ''' <summary>
    ''' The three bitmaps are loaded once at construction and shared by every button created later,
    ''' including each grid rebuild.
    ''' </summary>
    Dim bmp As New Bitmap(myAssembly.GetManifestResourceStream("U_KeyBoard.BtnImg.png"))
    Dim bmp2 As New Bitmap(myAssembly.GetManifestResourceStream("U_KeyBoard.BtnCtlImgMo.png"))
    Dim FrmImg As New Bitmap(myAssembly.GetManifestResourceStream("U_KeyBoard.Background.png"))

    '以前アクティブであったウィンドウ
    Dim OldWindowHandle As IntPtr

    ''' <summary>
    ''' Drives Timer1_Tick; Form1_Load sets it to 100 ms.
    ''' </summary>
    Private WithEvents Timer1 As New System.Windows.Forms.Timer

    ''' <summary>
    ''' GetFocus only sees the focus of the calling thread's input queue, which is why
    ''' GetFocusWindow attaches to the foreground thread before calling it.
    ''' </summary>
    Private Declare Function GetFocus Lib "user32" () As Integer
    ''' <summary>
    ''' The ANSI entry point matches the code-page value that Asc produces for wParam in
    ''' Button_Click.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    <DllImport("user32.dll", EntryPoint:="GetForegroundWindow")>
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="SetForegroundWindow")>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Returns the thread ID that owns the window and writes its process ID into lpdwProcessId.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="GetWindowThreadProcessId")>
    Private Shared Function GetWindowThreadProcessId(ByVal hwnd As IntPtr, ByRef lpdwProcessId As Integer) As Integer
    End Function

    ''' <summary>
    ''' Joining two threads' input makes focus and active-window state shared, so GetFocus can see
    ''' another thread's focus.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="AttachThreadInput")>
    Private Shared Function AttachThreadInput(ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Form_Load
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'レイアウトパネルをコントロールに対して中央に設定
        Me.TableLayoutPanel1.Dock = DockStyle.Fill

        'フォーム名の設定
        Me.Text = "U_KEYBORD Ver:100816"

        '一番手間に
        Me.TopMost = True

        '背景を設定
        Me.BackgroundImage = FrmImg

        'ボタン２での動的生成
        '配列の設定
        Dim BtnJP(8) As Button

        '変更ボタンのオブジェクトを設定
        Dim ChgKey As Key() = {
            New Key("全角" & vbCr & "ひらがな", "1"),
            New Key("全角" & vbCr & "カタカナ", "2"),
            New Key("全角" & vbCr & "英数小", "3"),
            New Key("全角" & vbCr & "英数大", "4"),
            New Key("半角" & vbCr & "カタカナ", "5"),
            New Key("半角" & vbCr & "英数小", "6"),
            New Key("半角" & vbCr & "英数大", "7"),
            New Key("無変換", SendKeys.wVk.VK_NONCONVERT),
            New Key("変換", SendKeys.wVk.VK_CONVERT)}

        'ボタンの設定
        For i As Integer = 0 To 8
            ' The array is typed Button but filled with ExButton2, so the cast in Button2_Click
            ' succeeds.
            BtnJP(i) = New ExButton2

            With BtnJP(i)
                'ボタンの表示設定
                'フォームサイズに合わせる
                .AutoSize = True

                'コントロールの縦横サイズに自動的に調節
                .Dock = System.Windows.Forms.DockStyle.Fill
                ' Zero margin lets the filled buttons tile their cells with no gaps.
                .Margin = New System.Windows.Forms.Padding(0)

                .Text = ChgKey(i).Text                              'テキストを設定
                ' The Tag is either a String "1" to "7" or a SendKeys.wVk value, and Button2_Click
                ' branches on its runtime type name.
                .Tag = ChgKey(i).ValKey                             'タグの設定
                .BackgroundImage = bmp2                             'ボタンイメージ
                .BackgroundImageLayout = ImageLayout.Stretch        'ボタンイメージ
                .ForeColor = Color.White                            '文字色

                '文字列のバイト数で処理変更
                If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(.Text) >= 2 Then
                    .Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
                Else
                    .Font = New System.Drawing.Font("MS UI Gothic", 24.0!)
                End If

                '文字列の位置
                .TextAlign = ContentAlignment.MiddleCenter
            End With

            'イベントハンドラの追加
            AddHandler BtnJP(i).Click, AddressOf Button2_Click
        Next

        '作成したボタンをレイアウトパネル２に設定
        TableLayoutPanel2.Controls.AddRange(BtnJP)

        'レイアウトパネルのカラムごとに幅を設定
        For i As Integer = 0 To 8
            ' Assigning through Item(i) needs the panel to already hold nine column styles, or the
            ' indexer throws.
            TableLayoutPanel2.ColumnStyles.Item(i) = New ColumnStyle(SizeType.Absolute, 70.0!)
        Next
        TableLayoutPanel2.RowStyles.Item(0) = New RowStyle(SizeType.Absolute, 50.0!)

        'タイマーの設定
        'タイマーの間隔
        Timer1.Interval = 100
        '有効にするかどうか
        Timer1.Enabled = True
        '日本語キーボードのレイアウトに設定を切り替える
        If Btn_Set(KeyJPH) = False Then
            Exit Sub
        End If

        'タイマーの使用
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' フォーカスを持っているコントロールを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFocusWindow() As Integer
        'GetForegroundWindowをコールし一番手前にあるWindowのWindowHandleを取得する
        Dim hWnd As IntPtr = GetForegroundWindow()

        Dim wid As Integer = 1
        ' wid receives the foreground window's process ID; its initial value is overwritten.
        Dim nowThread As Integer = GetWindowThreadProcessId(hWnd, wid)
        ' The OS thread ID of this form's thread, which runs this handler
        Dim myThread As Integer = GetWindowThreadProcessId(Me.Handle, 0)
        Dim r As Integer

        ' When the foreground window belongs to this thread, GetFocus already reads the right
        ' queue.
        If nowThread = myThread Then
            r = GetFocus()
        Else
            ' Attach only long enough to read the other thread's focus, then detach.
            AttachThreadInput(myThread, nowThread, True)
            r = GetFocus()
            AttachThreadInput(myThread, nowThread, False)
        End If

        ' Zero when the foreground thread has no focused window.
        Return r
    End Function

    ''' <summary>
    ''' ボタンのタグに記述されている値を送信する（変換がある）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Btn_Set attaches this handler only to ExButton instances, so the cast holds.
        Dim btn As ExButton = CType(sender, ExButton)
        ' The Tag must not be Nothing, since GetType is called on it.
        Select Case btn.Tag.GetType.Name
            Case GetType(SendKeys.wVk).Name
                'SendKeys.wVkに正規化
                SendKeys.SendInput(CType(btn.Tag, SendKeys.wVk))
            Case GetType(String).Name
                '空文字の場合は処理しない
                If CStr(btn.Tag) = "" Then
                    Exit Sub
                End If

                '押されたフォームを保持
                Dim FocusHand As Integer = GetFocusWindow()

                '改行を制御文字に置き換え
                Dim strtmp As String = Replace(CStr(btn.Tag), vbCrLf, Chr(1))
                '一文字づつ処理
                Dim Str As String = Replace(Mid(strtmp, 1, 1), Chr(1), vbCrLf)
                'wParamの値
                Dim wArg As Integer = Asc(Str)
                '選択されているフォームにメッセージを送信
                SendMessage(FocusHand, WM_IME_CHAR, wArg, 0)
        End Select
    End Sub

    ''' <summary>
    ''' ボタンのタグに記述させている値によって動作を変える
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim btn As ExButton2 = CType(sender, ExButton2)
        Select Case btn.Tag.GetType.Name
            Case GetType(SendKeys.wVk).Name
                ' SendInput feeds the virtual key to the system input stream, which goes to the
                ' foreground thread rather than to a window handle.
                SendKeys.SendInput(CType(btn.Tag, SendKeys.wVk))
            Case GetType(String).Name
                '文字列によって処理を変えてます
                Select Case CStr(btn.Tag)
                    Case "1"
                        If Btn_Set(KeyJPH) = False Then
                            Exit Sub
                        End If
                    Case "2"
                        If Btn_Set(KeyJPK) = False Then
                            Exit Sub
                        End If
                    Case "3"
                        If Btn_Set(KeyEnZenLow) = False Then
                            Exit Sub
                        End If
                    Case "4"
                        If Btn_Set(KeyEnZenUp) = False Then
                            Exit Sub
                        End If
                    Case "5"
                        If Btn_Set(KeyJPKHan) = False Then
                            Exit Sub
                        End If
                    Case "6"
                        If Btn_Set(KeyEnLow) = False Then
                            Exit Sub
                        End If
                    Case "7"
                        If Btn_Set(KeyEnUp) = False Then
                            Exit Sub
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' キー設定を変更
    ''' </summary>
    ''' <param name="StrKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Btn_Set(ByVal StrKey As Object()) As Boolean
        'キーボードボタンの作成
        Dim Btn(65) As Button

        ' The controls are copied out before Clear, because Clear removes them from the panel
        ' without disposing them.
        Dim OldBtn(TableLayoutPanel1.Controls.Count - 1) As Control
        TableLayoutPanel1.Controls.CopyTo(OldBtn, 0)
        TableLayoutPanel1.Controls.Clear()

        '前のボタンとそのフォントを破棄
        For Each Old As Control In OldBtn
            ' Each grid button is given its own new Font below, so it is released together with
            ' its button here.
            Old.Font.Dispose()
            Old.Dispose()
        Next

        ' StrKey must hold at least 65 entries (13 columns x 5 rows), or indexing throws. Entries
        ' are read late-bound through .Text and .ValKey.
        For i As Integer = 0 To 64

            ' ExButton is required because Button_Click casts its sender to that type.
            Btn(i) = New ExButton

            With Btn(i)
                'ボタンの表示設定
                'フォームサイズに合わせない
                .AutoSize = False
                'コントロールの縦横サイズに自動的に調節
                .Dock = System.Windows.Forms.DockStyle.Fill
                .Margin = New System.Windows.Forms.Padding(0)

                .Text = StrKey(i).Text       'テキストを設定
                .Tag = StrKey(i).ValKey      'タグの設定
                .BackgroundImage = bmp       'ボタンイメージ
                .ForeColor = Color.White     '文字色

                '文字列のバイト数で処理変更
                If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(.Text) > 2 Then
                    .Font = New System.Drawing.Font("MS UI Gothic", 12.0!)
                Else
                    .Font = New System.Drawing.Font("MS UI Gothic", 24.0!)
                End If


                '文字列の位置
                .TextAlign = ContentAlignment.MiddleCenter


            End With

            'イベントハンドラの追加
            AddHandler Btn(i).Click, AddressOf Button_Click

        Next

        '作成したボタンをレイアウトパネルに設定
        TableLayoutPanel1.Controls.AddRange(Btn)

        'レイアウトパネルのカラムごとに幅を設定
        For i As Integer = 0 To 12
            ' Thirteen 50 px columns and five 50 px rows make a 650 x 250 px grid, one cell per
            ' key.
            TableLayoutPanel1.ColumnStyles.Item(i) = New ColumnStyle(SizeType.Absolute, 50.0!)
        Next
        For i As Integer = 0 To 4
            TableLayoutPanel1.RowStyles.Item(i) = New RowStyle(SizeType.Absolute, 50.0!)
        Next

        Return True
    End Function

#Region "フォーカスを奪われないための処理"

    ''' <summary>
    ''' If this form becomes foreground, foreground is handed back to the last recorded window.
    ''' Otherwise the new foreground window is recorded and this thread's input is moved from the
    ''' last recorded window's thread to its thread.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'このフォームの衝突スレッドIDを取得する
        '他のプロセスへ衝突するため、このフォームがアクティブになる場合は必ず同期されます。
        '厄介なことに、このスレッドIDを変更すると、ALTキーを使ったメニューバー表示などの
        '副作用があります。Thread Hijacking I/O　という手法のため、悪用厳禁
        Static intAppID As Integer = GetWindowThreadProcessId(Me.Handle, 0)
        Dim intTargetID As Integer

        ' Read once per tick and compared against the window recorded on the previous tick.
        Dim ActiveWinHandle As IntPtr = GetForegroundWindow

        'アクティブになっているウィンドウが自己で、かつ以前アクティブであったウィンドウが
        'ゼロ（非アクティブ）では無いとき
        If ActiveWinHandle = Me.Handle AndAlso OldWindowHandle <> IntPtr.Zero Then
            'アクティブウィンドウを復元する
            SetForegroundWindow(OldWindowHandle)

            'アクティブになっているウィンドウが記録されているものと異なる場合
        ElseIf ActiveWinHandle <> OldWindowHandle Then
            '衝突先をアクティブになったウィンドウに切り替える
            AttachThreadInput(intAppID, GetWindowThreadProcessId(OldWindowHandle, 0), False)
            intTargetID = GetWindowThreadProcessId(ActiveWinHandle, 0)
            AttachThreadInput(intAppID, intTargetID, True)
            '記録を更新する
            OldWindowHandle = ActiveWinHandle
        Else
            '特に何もしない！
        End If
    End Sub

    ''' <summary>
    ''' キー入力時にアクティブにさせないため。
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Protected Overloads Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_MOUSEACTIVATE As Integer = &H21
        Const MA_NOACTIVATE As Integer = &H3

        ' Answering WM_MOUSEACTIVATE with MA_NOACTIVATE lets the click reach the button without
        ' activating this form.
        If m.Msg = WM_MOUSEACTIVATE Then
            m.Result = New IntPtr(MA_NOACTIVATE)
        Else
            MyBase.WndProc(m)
        End If
    End Sub

#End Region

End Class

#Region "フォーカスを奪わないButtonコントロール"
Public Class ExButton : Inherits System.Windows.Forms.Button
    Public Sub New()
        ' With Selectable off, a click does not move focus onto the button.
        Me.SetStyle(ControlStyles.Selectable, False)
    End Sub
End Class

''' <summary>
''' Same behaviour as ExButton, kept as a separate type so that Button2_Click's cast matches only
''' the mode buttons.
''' </summary>
Public Class ExButton2 : Inherits System.Windows.Forms.Button
    Public Sub New()
        Me.SetStyle(ControlStyles.Selectable, False)
    End Sub
End Class
#End Region

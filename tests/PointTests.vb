''' <summary>
''' U_Point's forms, reached as the program reaches them (My.Forms), with a card laid on the
''' reader stand-in through FELICALIB_CARD and the program's data files made in its folder.
''' </summary>
Public Class PointTests
    Implements IDisposable

    ''' <summary>
    ''' USER.TXT's first line; the Recordset finds columns by these names, ignoring case, so they
    ''' must match the program's queries.
    ''' </summary>
    Const Header As String = "id,name1,name2,kana1,kana2,tel,post,adress1,adress2,mail,dm,mailmag,crateday"
    ''' <summary>
    ''' Another customer with a different ID; tests that must write nothing expect the file to still
    ''' hold exactly Header and this line.
    ''' </summary>
    Const Other As String = """FEDCBA9876543210"",""佐藤"",""花子"",""さとう"",""はなこ"","""",""100-0001"",""東京都千代田区"",""千代田"","""",""False"",""False"",""2020/01/01"""

    ''' <summary>
    ''' The file's text is the card ID that the reader reports, found through FELICALIB_CARD.
    ''' </summary>
    Private ReadOnly card As String = Path.GetTempFileName()
    ''' <summary>
    ''' The program's data folder beside U_Point's assembly, where it reads USER.TXT and
    ''' KEN_ALL.CSV.
    ''' </summary>
    Private ReadOnly data As String = Path.Combine(Path.GetDirectoryName(GetType(U_Point.Form1).Assembly.Location), "Data")

    Public Sub New()
        File.WriteAllText(card, "0123456789ABCDEF")
        Environment.SetEnvironmentVariable("FELICALIB_CARD", card)
        Directory.CreateDirectory(data)
        ' Every test starts from the header plus Other, written in Shift_JIS as the Recordset
        ' reads it.
        WriteUsers(Header, Other)
        ' One postal row: code 1000001 with prefecture, city and town, which the address tests
        ' expect split as 東京都千代田区 and 千代田.
        File.WriteAllLines(Path.Combine(data, "KEN_ALL.CSV"), {"郵便番号,都道府県名,市区町村名,町域名", """1000001"",""東京都"",""千代田区"",""千代田"""}, ShiftJis)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing forms changes OpenForms, so its snapshot is taken first.
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            form.Close()
        Next
        ' Leftover osk and keyboard processes are killed so later tests that wait for exactly one,
        ' or none, count only their own.
        For Each started As Process In Process.GetProcessesByName("osk").Concat(Keyboards())
            started.Kill()
        Next
        File.Delete(card)
    End Sub

    Private Shared ReadOnly Property ShiftJis As Text.Encoding
        Get
            Return Text.Encoding.GetEncoding(932)
        End Get
    End Property

    Private Sub WriteUsers(ParamArray lines As String())
        File.WriteAllLines(Path.Combine(data, "USER.TXT"), lines, ShiftJis)
    End Sub

    Private Function Users() As String()
        Return File.ReadAllLines(Path.Combine(data, "USER.TXT"), ShiftJis)
    End Function

    ''' <summary>
    ''' The My.Forms default instance, the same Form1 the program's other forms reach and hand back
    ''' to.
    ''' </summary>
    Private Shared Function ShowMain() As Form
        Dim main As Form = PointForm("Form1")
        main.Show()
        Return main
    End Function

    ''' <summary>
    ''' Form1 with registration mode on; a tick reads the card and opens Form2.
    ''' </summary>
    Private Function ScanCard() As U_Point.Form2
        Dim main As Form = ShowMain()
        Find(Of CheckBox)(main, "chk_Regist").Checked = True
        ' A tick reads the card only while chk_Regist is checked; without it no Form2 opens.
        Tick(main)
        Return CType(PointForm("Form2"), U_Point.Form2)
    End Function

    ''' <summary>
    ''' Values that pass every check on Form2; each test changes them from here.
    ''' </summary>
    Private Shared Sub Fill(ByVal form As U_Point.Form2)
        form.Lab_IdName1.Text = "山田"
        form.Lab_IdName2.Text = "太郎"
        form.Lab_Namekana1.Text = "やまだ"
        form.Lab_Namekana2.Text = "たろう"
        form.Lab_Tel2.Text = "0312345678"
        form.Lab_Post2.Text = "100-0001"
        form.Lab_Ad1.Text = "東京都千代田区"
        form.Lab_Ad2.Text = "千代田"
        form.Lab_Mail2.Text = "taro@example.jp"
        form.Lab_Dm2.Checked = True
    End Sub

    ''' <summary>
    ''' The line expected for Fill's values: every field quoted, DM True, mail magazine False
    ''' because Fill leaves it unset.
    ''' </summary>
    Private Function Registered(ByVal crateday As String) As String
        Return """0123456789ABCDEF"",""山田"",""太郎"",""やまだ"",""たろう"",""0312345678"",""100-0001"",""東京都千代田区"",""千代田"",""taro@example.jp"",""True"",""False"",""" & crateday & """"
    End Function

    ''' <summary>
    ''' Clicks the form's button; returns the message it showed, or Nothing.
    ''' </summary>
    Private Shared Function Press(ByVal form As Form, ByVal button As String) As String
        ' The click runs inside MessageOf, so a message box it shows is closed and its text
        ' returned.
        Return MessageOf(AddressOf Find(Of Button)(form, button).PerformClick)
    End Function

    ''' <summary>
    ''' Under Mono a keyboard started by U_Point is a mono process running U_KeyBoard.exe.
    ''' </summary>
    Private Shared Function Keyboards() As Process()
        ' Matched by command line, read from /proc, so this lookup works only where /proc exists.
        Return Process.GetProcesses().Where(Function(p) CommandLine(p).Contains("U_KeyBoard.exe")).ToArray()
    End Function

    Private Shared Function CommandLine(ByVal p As Process) As String
        Try
            ' Arguments in cmdline end with NUL; each NUL becomes a space, which is why the path
            ' checked below ends in a space.
            Return File.ReadAllText("/proc/" & p.Id & "/cmdline").Replace(ChrW(0), " ")
        Catch ex As IOException
            ' A process that exits between listing and reading has no cmdline left to read.
            Return ""
        End Try
    End Function

    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        ' Polls every 50 ms for up to 5 seconds; the last check after the loop still counts a
        ' condition that turns true at the deadline.
        Dim deadline As Date = Now.AddSeconds(5)
        Do Until condition() OrElse Now > deadline
            Threading.Thread.Sleep(50)
        Loop
        Return condition()
    End Function

    Private Function OpenScanPrompt() As Form
        ' The current directory becomes the folder holding Data before Button1 opens the prompt.
        Directory.SetCurrentDirectory(Path.GetDirectoryName(data))
        Find(Of Button)(ShowMain(), "Button1").PerformClick()
        Dim prompt As Form = PointForm("Form6")
        ' Pic_Btng takes its click through OnClick, as a mouse click does, since PerformClick is
        ' not used here.
        Click(Find(Of Control)(prompt, "Pic_Btng"))
        Assert.True(WaitFor(Function() Process.GetProcessesByName("osk").Length = 1))
        Return prompt
    End Function

    ''' <summary>
    ''' After saving or going back: Form2 closed, registration mode off, and Form1's timer running
    ''' again.
    ''' </summary>
    Private Sub AssertHandedBack()
        Dim main As Form = PointForm("Form1")
        Assert.False(IsOpen(Of U_Point.Form2)())
        Assert.False(Find(Of CheckBox)(main, "chk_Regist").Checked)
        Assert.True(TimerOf(main).Enabled)
    End Sub

    <Fact>
    Public Sub CardOpensForm2OnlyInRegistrationMode()
        Tick(ShowMain())
        Assert.False(IsOpen(Of U_Point.Form2)())

        Dim form As U_Point.Form2 = ScanCard()
        Assert.True(IsOpen(Of U_Point.Form2)())
        Assert.Equal("0123456789ABCDEF", form.Lab_IdNo2.Text)
    End Sub

    <Fact>
    Public Sub NewCardIsRegisteredAndHandedBack()
        ' With only the header, the card is new: its line is appended with today's date as
        ' yyyy/MM/dd.
        WriteUsers(Header)
        Dim form As U_Point.Form2 = ScanCard()
        Fill(form)
        Assert.Null(Press(form, "Button1"))
        Assert.Equal({Header, Registered(Format(Now, "yyyy/MM/dd"))}, Users)
        AssertHandedBack()
    End Sub

    <Fact>
    Public Sub RegisteredCardIsRewrittenAndOthersStay()
        ' Another customer's mail holds this card's ID: only the line with the ID itself changes.
        Dim mailHoldsId As String = Other.Replace(""""",""False""", """0123456789ABCDEF@example.jp"",""False""")
        ' The card's existing line keeps its date 2019/05/05 while every other field takes Fill's
        ' values.
        WriteUsers(Header, """0123456789ABCDEF"",""旧"",""名"",""きゅう"",""めい"","""","""","""","""","""",""False"",""False"",""2019/05/05""", mailHoldsId)
        Dim form As U_Point.Form2 = ScanCard()
        Fill(form)
        Assert.Null(Press(form, "Button1"))
        Assert.Equal({Header, Registered("2019/05/05"), mailHoldsId}, Users)
        AssertHandedBack()
    End Sub

    <Fact>
    Public Sub ChecksShowTheirMessageAndWriteNothing()
        Dim form As U_Point.Form2 = ScanCard()
        ' Each change breaks one field; Fill runs before each change, so only that field fails on
        ' the press.
        Dim cases As New Dictionary(Of Action, String) From {
            {Sub() form.Lab_IdName1.Text = " ", "おなまえ１が未入力です"},
            {Sub() form.Lab_IdName2.Text = "太,郎", "おなまえ２にカンマが入力されています"},
            {Sub() form.Lab_Namekana1.Text = "や．まだ", "ふりかな１にピリオドが入力されています"},
            {Sub() form.Lab_Namekana2.Text = "た:ろう", "ふりかな２にコロンが入力されています"},
            {Sub() form.Lab_Ad1.Text = "東京都；", "住所１にセミコロンが入力されています"},
            {Sub() form.Lab_IdName1.Text = "山'田", "おなまえ１にクォーテーションが入力されています"},
            {Sub() form.Lab_IdName2.Text = "太""郎", "おなまえ２にクォーテーションが入力されています"},
            {Sub() form.Lab_Ad1.Text = "東京都～", "住所１にチルダが入力されています"},
            {Sub() form.Lab_Ad2.Text = "1-2~3", "住所２がにチルダが入力されています"}}
        For Each check As KeyValuePair(Of Action, String) In cases
            Fill(form)
            check.Key.Invoke()
            Assert.Equal(check.Value, Press(form, "Button1"))
        Next
        ' No failed check wrote a line, and Form2 stays open for correction.
        Assert.Equal({Header, Other}, Users)
        Assert.True(IsOpen(Of U_Point.Form2)())
    End Sub

    <Fact>
    Public Sub CardNotScannedShowsItsMessage()
        ' Form2 opened without a scan has no card ID, so saving stops at its message.
        Dim form As U_Point.Form2 = CType(PointForm("Form2"), U_Point.Form2)
        form.Show()
        Fill(form)
        Assert.StartsWith("カード情報が読み込まれていません。", Press(form, "Button1"))
        Assert.Equal({Header, Other}, Users)
    End Sub

    <Fact>
    Public Sub PostalCodeFillsAddress()
        Dim form As U_Point.Form2 = ScanCard()
        ' With and without the hyphen, the code finds the row 1000001.
        For Each code As String In {"100-0001", "1000001"}
            form.Lab_Ad1.Text = ""
            form.Lab_Ad2.Text = ""
            form.Lab_Post2.Text = code
            Assert.Null(Press(form, "Button2"))
            Assert.Equal("東京都千代田区", form.Lab_Ad1.Text)
            Assert.Equal("千代田", form.Lab_Ad2.Text)
        Next
    End Sub

    <Fact>
    Public Sub UnknownOrEmptyPostalCodeLeavesAddress()
        Dim form As U_Point.Form2 = ScanCard()
        form.Lab_Ad1.Text = "大阪府"
        form.Lab_Ad2.Text = "北区"
        ' An unknown code and an empty one both show no message and leave the address as typed.
        For Each code As String In {"999-9999", ""}
            form.Lab_Post2.Text = code
            Assert.Null(Press(form, "Button2"))
            Assert.Equal("大阪府", form.Lab_Ad1.Text)
            Assert.Equal("北区", form.Lab_Ad2.Text)
        Next
    End Sub

    <Fact>
    Public Sub BackHandsBackWithoutWriting()
        Dim form As U_Point.Form2 = ScanCard()
        Fill(form)
        Press(form, "Btn_close")
        Assert.Equal({Header, Other}, Users)
        AssertHandedBack()
    End Sub

    <Fact>
    Public Sub NameFieldStartsKeyboardFromTheProgramFolder()
        Dim form As U_Point.Form2 = ScanCard()
        ' OnMouseClick is protected, so a left click on the name field is sent through reflection.
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.Lab_IdName1, {New MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)})
        Assert.True(WaitFor(Function() Keyboards().Length = 1))
        ' The keyboard is started from the program folder joined with a backslash.
        Assert.EndsWith(Path.GetDirectoryName(data) & "\U_KeyBoard.exe ", CommandLine(Keyboards()(0)))
    End Sub

    <Fact>
    Public Sub PictureStartsOskAndBackClosesItWithThePrompt()
        Dim prompt As Form = OpenScanPrompt()
        Find(Of Button)(prompt, "Btn_close").PerformClick()
        Assert.True(WaitFor(Function() Process.GetProcessesByName("osk").Length = 0))
        Assert.False(IsOpen(Of U_Point.Form6)())
        Assert.True(IsOpen(Of U_Point.Form1)())
    End Sub

    <Fact>
    Public Sub OkWithAnotherCodeClosesOskAndThePromptStays()
        Dim prompt As Form = OpenScanPrompt()
        Dim code As TextBox = Find(Of TextBox)(prompt, "TextBox1")
        ' The code typed at the prompt is masked with asterisks.
        Assert.Equal("*"c, code.PasswordChar)
        code.Text = "guest"
        Find(Of Button)(prompt, "Button1").PerformClick()
        Assert.True(WaitFor(Function() Process.GetProcessesByName("osk").Length = 0))
        Assert.True(IsOpen(Of U_Point.Form6)())
    End Sub

End Class

''' <summary>
''' U_KeyBoard's Form1, shown as the program shows it, driven through its keys, its timer and its
''' window procedure; what the focused window receives is read from the user32 stand-in's log.
''' </summary>
Public Class KeyBoardTests
    Implements IDisposable

    <DllImport("user32.dll")>
    Private Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll")>
    Private Shared Function GetWindowThreadProcessId(ByVal hWnd As IntPtr, ByVal processId As IntPtr) As Integer
    End Function

    <DllImport("user32.dll")>
    Private Shared Function AttachThreadInput(ByVal idAttach As Integer, ByVal idAttachTo As Integer, ByVal fAttach As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' Each test instance gets its own empty temporary file, so Received starts as an empty array
    ''' and holds only what that test sent, one line per message or call.
    ''' </summary>
    Private ReadOnly log As String = Path.GetTempFileName()
    Private ReadOnly form As New U_KeyBoard.Form1

    Public Sub New()
        ' The variable is set before Show, so anything sent while the form loads is already
        ' written to this test's log.
        Environment.SetEnvironmentVariable("USER32_LOG", log)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The keyboard's timer is not the form's component: it would tick on after the form.
        TimerOf(form).Dispose()
        ' Its attachment to the foreground thread outlives the form: undone, so each test's keys
        ' attach for themselves.
        AttachThreadInput(GetWindowThreadProcessId(form.Handle, IntPtr.Zero), GetWindowThreadProcessId(GetForegroundWindow(), IntPtr.Zero), False)
        ' Close comes after the AttachThreadInput call above, which still reads form.Handle.
        form.Close()
        File.Delete(log)
    End Sub

    ''' <summary>
    ''' Letter keys in the panel's control order; the indices used by the tests (0, 11, 13, 20, 21)
    ''' count in that order.
    ''' </summary>
    Private Function Keys() As Control.ControlCollection
        Return Find(Of Control)(form, "TableLayoutPanel1").Controls
    End Function

    Private Function ModeKeys() As Control.ControlCollection
        Return Find(Of Control)(form, "TableLayoutPanel2").Controls
    End Function

    Private Function Received() As String()
        Return File.ReadAllLines(log)
    End Function

    <Fact>
    Public Sub LoadsHiraganaKeysAndModeKeys()
        ' A key shows its Text and sends its Tag; 65 letter keys and 9 mode keys make up the
        ' board.
        Assert.Equal(65, Keys.Count)
        Assert.Equal("あ", Keys(0).Text)
        Assert.Equal("あ", Keys(0).Tag)
        Assert.Equal(9, ModeKeys.Count)
        Assert.Equal("り", Keys(21).Text)
        Assert.Equal("", Keys(22).Text)
        ' A letter key sends its character to the focused window as one WM_IME_CHAR line.
        Click(Keys(21))
        Assert.Equal({"WM_IME_CHAR り"}, Received)
    End Sub

    <Fact>
    Public Sub LetterKeyTypesItsCharacter()
        Click(Keys(0))
        Assert.Equal({"WM_IME_CHAR あ"}, Received)
    End Sub

    <Fact>
    Public Sub BlankKeySendsNothing()
        ' Clicking key 20 writes no line at all, so the log stays empty.
        Click(Keys(20))
        Assert.Empty(Received)
    End Sub

    <Fact>
    Public Sub KeysOfOtherLayoutsTypeThemselves()
        ' Modes and letters are paired by index: mode key 1 then key 0 gives ア, mode 4 then key 0
        ' gives ｱ, mode 2 then key 13 gives ａ, and mode 5 then key 13 gives a, logged in that
        ' order.
        Dim modes As Integer() = {1, 4, 2, 5}
        Dim letters As Integer() = {0, 0, 13, 13}
        For i As Integer = 0 To 3
            Click(ModeKeys(modes(i)))
            Click(Keys(letters(i)))
        Next
        Assert.Equal({"WM_IME_CHAR ア", "WM_IME_CHAR ｱ", "WM_IME_CHAR ａ", "WM_IME_CHAR a"}, Received)
    End Sub

    <Fact>
    Public Sub ControlAndConversionKeysPressAndRelease()
        ' These keys send no character: each one logs a press and then a release through
        ' SendInput.
        Click(Keys(11))
        Click(ModeKeys(7))
        Assert.Equal({"SendInput 0x2e down", "SendInput 0x2e up", "SendInput 0x1d down", "SendInput 0x1d up"}, Received)
    End Sub

    <Fact>
    Public Sub ModeKeysRebuildKeysFromTheirTables()
        ' names(mode) is the MdlPub table for mode key number mode; its entries are read
        ' late-bound, with Text compared to the key's Text and ValKey to its Tag.
        Dim tables As Type = GetType(U_KeyBoard.Form1).Assembly.GetType("U_KeyBoard.MdlPub")
        Dim names As String() = {"KeyJPH", "KeyJPK", "KeyEnZenLow", "KeyEnZenUp", "KeyJPKHan", "KeyEnLow", "KeyEnUp"}
        For mode As Integer = 0 To 6
            Dim old As Control = Keys(0)
            Click(ModeKeys(mode))
            ' The old key is disposed, so a mode key replaces all 65 keys rather than relabelling
            ' them.
            Assert.True(old.IsDisposed)
            Dim table As Object() = CType(tables.GetField(names(mode)).GetValue(Nothing), Object())
            Assert.Equal(65, Keys.Count)
            For i As Integer = 0 To 64
                Assert.Equal(table(i).Text, Keys(i).Text)
                Assert.Equal(table(i).ValKey, Keys(i).Tag)
            Next
        Next
    End Sub

    <Fact>
    Public Sub MouseActivateIsAnsweredWithNoActivate()
        Dim args As Object() = {Message.Create(form.Handle, &H21, IntPtr.Zero, IntPtr.Zero)}
        ' WndProc is protected and takes its Message ByRef, so reflection writes the answered
        ' Message back into args(0), which is read below.
        GetType(U_KeyBoard.Form1).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
        Assert.Equal(New IntPtr(3), CType(args(0), Message).Result)
    End Sub

    <Fact>
    Public Sub TimerHandsForegroundBackToTheRecordedWindow()
        ' The first tick, with another window in front, records that handle; after the form takes
        ' the foreground, the second tick hands it back, so the last logged call names the
        ' recorded handle.
        SetForegroundWindow(New IntPtr(&H20020))
        Tick(form)
        SetForegroundWindow(form.Handle)
        Tick(form)
        Assert.Equal("SetForegroundWindow 0x20020", Received.Last)
    End Sub

End Class

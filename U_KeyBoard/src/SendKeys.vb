''' <summary>
''' 仮想キーを押して離す（user32のSendInput）。U_KeyBoard内ではSystem.Windows.Forms.SendKeysより優先される。
''' </summary>
Public Class SendKeys

    ''' <summary>
    ''' 表とForm1が使う仮想キーコード（Windowsの仮想キーコード一覧の値）
    ''' </summary>
    Public Enum wVk As UShort
        VK_BACK = &H8
        VK_RETURN = &HD
        VK_ESCAPE = &H1B
        ''' <summary>
        ''' Form1's 変換 and 無変換 mode keys pass these two codes to SendInput.
        ''' </summary>
        VK_CONVERT = &H1C
        VK_NONCONVERT = &H1D
        VK_SPACE = &H20
        VK_END = &H23
        VK_HOME = &H24
        VK_LEFT = &H25
        VK_UP = &H26
        VK_RIGHT = &H27
        VK_DOWN = &H28
        VK_DELETE = &H2E
        VK_MULTIPLY = &H6A
        VK_ADD = &H6B
        VK_SUBTRACT = &H6D
        VK_DECIMAL = &H6E
        VK_OEM_2 = &HBF
        VK_OEM_3 = &HC0
        VK_OEM_4 = &HDB
        VK_OEM_5 = &HDC
        VK_OEM_6 = &HDD
    End Enum

    ''' <summary>
    ''' Type 1 tells SendInput to read the union as a keyboard input.
    ''' </summary>
    Const INPUT_KEYBOARD As Integer = 1
    Const KEYEVENTF_KEYUP As Integer = &H2

    ''' <summary>
    ''' WindowsのINPUT（キーボード入力）。Sequentialなのでkiはポインタ境界に置かれる。
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure INPUT
        Public type As Integer
        Public ki As KEYBDINPUT
    End Structure

    ''' <summary>
    ''' 末尾の二つのIntegerは、INPUTの共用体で最大のMOUSEINPUTの大きさに合わせるための詰め物。
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Private Structure KEYBDINPUT
        ''' <summary>
        ''' wScan stays 0, so the key is identified by wVk alone, and time 0 lets the system stamp
        ''' the event itself.
        ''' </summary>
        Public wVk As UShort
        Public wScan As UShort
        Public dwFlags As Integer
        Public time As Integer
        Public dwExtraInfo As IntPtr
        Public padding1 As Integer
        Public padding2 As Integer
    End Structure

    <DllImport("user32.dll", EntryPoint:="SendInput")>
    Private Shared Function SendInputApi(ByVal nInputs As Integer, ByVal pInputs() As INPUT, ByVal cbSize As Integer) As Integer
    End Function

    ''' <summary>
    ''' キーを押して離す
    ''' </summary>
    ''' <param name="key">仮想キー</param>
    Public Shared Sub SendInput(ByVal key As wVk)
        ' Entry 0 is the press, left with flags 0, and entry 1 is the release of the same key, so
        ' each call sends one complete keystroke.
        Dim inputs(1) As INPUT
        For i As Integer = 0 To 1
            inputs(i).type = INPUT_KEYBOARD
            inputs(i).ki.wVk = key
        Next
        inputs(1).ki.dwFlags = KEYEVENTF_KEYUP
        ' cbSize is the size of one INPUT, not of the array; the padding in KEYBDINPUT makes it
        ' match the native size, without which SendInput rejects the call and sends nothing.
        SendInputApi(2, inputs, Marshal.SizeOf(GetType(INPUT)))
    End Sub

End Class

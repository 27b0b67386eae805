''' <summary>
''' A small panel for the on-screen keyboard. One button starts the system keyboard. The close
''' button asks every open keyboard window to close, then slides this form out to the left. A masked
''' text box lets a matching entry end the whole program.
''' </summary>
Public Class Form6

    Public Sub Btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_close.Click

        Dim p As Process
        For Each p In Process.GetProcessesByName("osk")
            p.CloseMainWindow()
        Next
        ' AW_HIDE Or AW_SLIDE Or AW_HOR_NEGATIVE makes a 200 ms right-to-left slide-out, and it
        ' runs before Close.
        AnimateWindow(Me.Handle, 200, AnimateWindowFlags.AW_HIDE Or AnimateWindowFlags.AW_SLIDE Or AnimateWindowFlags.AW_HOR_NEGATIVE)

        Me.Close()

    End Sub


    Private Sub Pic_Btng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pic_Btng.Click

        System.Diagnostics.Process.Start("osk.exe")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim pp As Process
        Dim AdminChk As Boolean = False

        ' Only an exact, case-sensitive match sets the flag, and the keyboard windows are closed
        ' either way.
        If TextBox1.Text = "kanrig" Then
            AdminChk = True
        End If

        For Each pp In Process.GetProcessesByName("osk")
            pp.CloseMainWindow()
        Next

        ' End stops the whole application at once, not just this form.
        If AdminChk = True Then
            End
        End If

    End Sub

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        TextBox1.PasswordChar = "*"

    End Sub
End Class

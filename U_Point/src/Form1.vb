''' <summary>
''' Main window: polls the card reader; in registration mode a scanned card opens Form2 with its ID.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = AppTitle

        ' リーダーを開く
        pasorip = pasori_open("")
        pasori_init(pasorip)

        Timer1.Start()

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        pasori_close(pasorip)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' With chk_Regist clear a card does nothing: Form2 restarts the timer when it hands back.
        If Polling(SystemCode.Any) And chk_Regist.Checked Then
            Timer1.Stop()
            Form2.Lab_IdNo2.Text = BitConverter.ToString(IDm()).Replace("-", "")
            Form2.Show()
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Form6.Show()

    End Sub
End Class

''' <summary>
''' U_KeyBoard's Form1, shown as the program shows it, driven through its keys.
''' </summary>
Public Class KeyBoardTests

    <Fact>
    Public Sub LoadsHiraganaKeysAndModeKeys()
        Using form As New U_KeyBoard.Form1
            form.Show()
            Dim keys As Control.ControlCollection = form.Controls.Find("TableLayoutPanel1", True)(0).Controls
            Assert.Equal(65, keys.Count)
            Assert.Equal("あ", keys(0).Text)
            Assert.Equal("あ", keys(0).Tag)
            Assert.Equal(9, form.Controls.Find("TableLayoutPanel2", True)(0).Controls.Count)
        End Using
    End Sub

End Class

''' <summary>
''' U_Point's forms, reached as the program reaches them (My.Forms), with a card laid on the
''' reader stand-in through FELICALIB_CARD.
''' </summary>
Public Class PointTests
    Implements IDisposable

    Private ReadOnly card As String = Path.GetTempFileName()

    Public Sub New()
        File.WriteAllText(card, "0123456789ABCDEF")
        Environment.SetEnvironmentVariable("FELICALIB_CARD", card)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            form.Close()
        Next
        File.Delete(card)
    End Sub

    <Fact>
    Public Sub CardOpensForm2OnlyInRegistrationMode()
        Dim main As Form = PointForm("Form1")
        main.Show()
        Tick(main)
        Assert.False(IsOpen(Of U_Point.Form2)())

        Find(Of CheckBox)(main, "chk_Regist").Checked = True
        Tick(main)
        Assert.True(IsOpen(Of U_Point.Form2)())
        Assert.Equal("0123456789ABCDEF", CType(PointForm("Form2"), U_Point.Form2).Lab_IdNo2.Text)
    End Sub

End Class

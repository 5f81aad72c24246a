Public Class StartTests
    <Fact>
    Public Sub MainWindowOpens()
        Dim form As frm_Main = Ui.Main()
        Assert.Equal("Birthdays", form.cmdBirthdays.Text)
    End Sub
End Class

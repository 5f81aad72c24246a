''' <summary>The start, and the language and database rules it rests on.</summary>
Public Class StartTests
    <Fact>
    Public Sub FirstRunMakesTheDatabaseAndShowsTheOverviewOnce()
        ' Ui.Main records these values on its first call in a run, whichever test makes that call.
        Dim form As frm_Main = Ui.Main()
        Assert.True(Ui.StartMadeDatabase)
        Assert.True(IO.File.Exists(IO.Path.Combine(Ui.Folder, "dbMyBirthdays.cdb")))
        Assert.Equal({"frm_Overview"}, Ui.StartSeen)
        Assert.Equal("Contacts", form.cmdContacts.Text)
        Assert.Equal("File", form.sysMenuFile.Text)
        Assert.Equal(Color.LightGray, form.cmdContacts.BackColor)
        Assert.Equal(Color.AliceBlue, form.advL_Birthdays.BackColor)
    End Sub

    <Fact>
    Public Sub LaterRunOpensTheExistingDatabase()
        Ui.Reset()
        Dim id As String = Ui.AddContact("Kept", New Date(1970, 1, 2))
        ' Clearing the flag and building a new handler opens the existing file rather than
        ' creating one. The connection is closed at the end.
        mod_Main.swFirstRun = False
        Dim later As New int_pW_DatabaseHandling
        Assert.False(mod_Main.swFirstRun)
        Assert.Equal(ConnectionState.Open, later.conDatabase.State)
        Dim rows As New DataSet
        Call New InTheHand.Data.Adoce.AdoceDataAdapter("SELECT * FROM tblContacts", later.conDatabase).Fill(rows, "tblContacts")
        Assert.Equal(id, rows.Tables(0).Rows(0)("fldContID"))
        later.conDatabase.Close()
    End Sub

    <Fact>
    Public Sub UnknownTextIdReadsAsPositionError()
        Ui.Main()
        ' Any id with no text returns this fixed marker instead of failing.
        Assert.Equal("***ERR POS***", mod_Main.int_pW_LanguageText.getMessage("NoSuchText"))
        Assert.Equal("This copy is not registered." & vbNewLine & "Enter your licence key.", mod_Main.int_pW_LanguageText.getMessage("lbl_FillLicense"))
    End Sub
End Class

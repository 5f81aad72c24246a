''' <summary>The import from Pocket Outlook and the appointment search after it.</summary>
Public Class ImportTests
    ''' <summary>
    ''' Row 1 of the File menu list is the contact import. While the import panel is shown, the
    ''' control panel is disabled.
    ''' </summary>
    Private Shared Sub OpenImport(ByVal form As frm_Main)
        form.sysMenuFile.PerformClick()
        Ui.Click(form.advL_MenuSys, 1, 0)
        Assert.True(form.pnlImport.Visible)
        Assert.False(form.pnlControl.Enabled)
    End Sub

    <Fact>
    Public Sub ImportAddsAndUpdatesContactsThenContinueLinksTheirAppointments()
        ' The device holds three contacts and one appointment. The appointment's date matches both
        ' the second contact's anniversary and the third contact's birthday.
        Dim form As frm_Main = Ui.Reset("<Contact ItemId=""1"" FirstName=""Anna"" LastName=""Berg"" FileAs=""Berg, Anna"" Birthday=""1980-05-03"" />" &
                                        "<Contact ItemId=""2"" FirstName=""Carl"" LastName=""Dahl"" FileAs=""Dahl, Carl"" Anniversary=""2005-06-18"" />" &
                                        "<Appointment ItemId=""3"" Subject=""Wedding day"" Start=""2005-06-18T08:00:00"" />" &
                                        "<Contact ItemId=""4"" FirstName=""Eva"" LastName=""Ek"" FileAs=""Ek, Eva"" Birthday=""2005-06-18"" />")
        ' This contact already has ItemId 1. The import updates this row in place, keeping its id,
        ' and adds the other two contacts.
        Dim known As String = Ui.AddContact("Old", New Date(1970, 1, 1), outlookId:="1")
        form.LoadData()
        OpenImport(form)
        form.cmdImpStart.PerformClick()
        Assert.Equal("3 contacts imported.", form.lbl_Descr_Contactimport.Text)
        Assert.True(form.cmdConfirmImport.Visible)
        Dim contacts As DataTable = Ui.Sql("SELECT * FROM tblContacts ORDER BY fldOID")
        Assert.Equal({known, "Berg, Anna", "1"}, {contacts.Rows(0)("fldContID"), contacts.Rows(0)("fldFileAs"), contacts.Rows(0)("fldOID")})
        Assert.Equal(New Date(1980, 5, 3), contacts.Rows(0)("fldBirthday"))
        Assert.Equal("Dahl, Carl", contacts.Rows(1)("fldFileAs"))
        Assert.Equal("Berg, Anna", CType(form.clsPO.LoadOneItem(PimType.Contact, "1"), InTheHand.WindowsMobile.PocketOutlook.Contact).FileAs)
        ' Confirming and starting again runs the second stage, which links appointments to
        ' contacts by date and then closes the panel.
        form.cmdConfirmImport.PerformClick()
        form.cmdImpStart.PerformClick()
        Assert.False(form.pnlImport.Visible)
        Assert.True(form.pnlControl.Enabled)
        Dim link As DataRow = Ui.Sql("SELECT * FROM tblAppointments").Rows(0)
        ' The appointment is stored with its device ItemId and subject, and is linked to the
        ' contact whose anniversary matches its date.
        Assert.Equal({"3", "Wedding day", CStr(contacts.Rows(1)("fldContID"))}, {link("fldAppOID"), link("fldText"), link("fldContID")})
        Dim carl As DataRow = Ui.Sql("SELECT * FROM tblContacts WHERE fldOID = '2'").Rows(0)
        Assert.Equal(link("fldEventID"), carl("fldAnniAppID"))
        Assert.Equal(True, carl("fldReminderSet"))
        ' Eva's birthday falls on the same day, and the link stays Carl's.
        Assert.Equal("", Ui.Sql("SELECT fldBDayAppID FROM tblContacts WHERE fldOID = '4'").Rows(0)(0).ToString())
        ' A contact with no linked appointment keeps its reminder flag false.
        Assert.Equal(False, Ui.Sql("SELECT fldReminderSet FROM tblContacts WHERE fldOID = '1'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub CancelClosesTheImportAndNoContactsIsSaid()
        Dim form As frm_Main = Ui.Reset()
        OpenImport(form)
        ' Cancel restores the window before anything is imported.
        form.cmdImpCancel.PerformClick()
        Assert.False(form.pnlImport.Visible)
        Assert.True(form.pnlControl.Enabled)
        OpenImport(form)
        ' With an empty device file, the start button only reports that there is nothing to
        ' import, closes the panel and re-enables the main menu.
        Assert.Equal({"There are no contacts in Pocket Outlook."}, Ui.Answer(Sub() form.cmdImpStart.PerformClick()))
        Assert.False(form.pnlImport.Visible)
        Assert.True(form.menuMain.MenuItems(0).Enabled)
    End Sub

    <Fact>
    Public Sub NoAppointmentsIsSaid()
        Dim form As frm_Main = Ui.Reset("<Contact ItemId=""1"" LastName=""Berg"" FileAs=""Berg, Anna"" Birthday=""1980-05-03"" />")
        OpenImport(form)
        form.cmdImpStart.PerformClick()
        form.cmdConfirmImport.PerformClick()
        ' The second stage finds no appointments, reports it and closes the panel. The contact
        ' imported in the first stage stays.
        Assert.Equal({"There are no appointments in Pocket Outlook."}, Ui.Answer(Sub() form.cmdImpStart.PerformClick()))
        Assert.False(form.pnlImport.Visible)
        Assert.Single(form.dset.Tables("tblContacts").Rows)
    End Sub
End Class

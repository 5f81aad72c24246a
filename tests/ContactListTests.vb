''' <summary>The contact list, its sort keys, a contact's details and deleting it.</summary>
Public Class ContactListTests
    Private Shared Function Names(ByVal form As frm_Main) As String()
        Return form.advL_Birthdays.DataRows.Select(Function(row) CStr(row(0))).ToArray()
    End Function

    <Fact>
    Public Sub ListShowsIconsAndEachSortButtonToggles()
        Dim form As frm_Main = Ui.Reset()
        Dim adam As String = Ui.AddContact("Adam", New Date(1990, 1, 1))
        Dim berta As String = Ui.AddContact("Berta", New Date(1980, 1, 1), New Date(2000, 1, 1), True)
        Dim cesar As String = Ui.AddContact("Cesar", Nothing, New Date(2010, 1, 1))
        form.LoadData()
        form.cmdContacts.PerformClick()
        ' A list row reads name|birthday|anniversary|reminder|id: 1 or 2 marks a date that is set
        ' and -1 one that is not. The reminder cell is 0 only for Berta, the one added with a
        ' reminder.
        Assert.Equal({"Adam, Max|1|-1|-1|" & adam, "Berta, Max|1|2|0|" & berta, "Cesar, Max|-1|2|-1|" & cesar}, Ui.Rows(form.advL_Birthdays))
        ' The list starts in A to Z order, so the first ABC press reverses it.
        form.cmdSortByABC.PerformClick()
        Assert.Equal({"Cesar, Max", "Berta, Max", "Adam, Max"}, Names(form))
        ' Each sort button reverses its own order on a second press. By birthday, Cesar, who has
        ' none, comes last in the first order.
        form.cmdSortByBirthDSet.PerformClick()
        Assert.Equal({"Adam, Max", "Berta, Max", "Cesar, Max"}, Names(form))
        form.cmdSortByBirthDSet.PerformClick()
        Assert.Equal({"Cesar, Max", "Berta, Max", "Adam, Max"}, Names(form))
        form.cmdSortByAnniDSet.PerformClick()
        Assert.Equal({"Cesar, Max", "Berta, Max", "Adam, Max"}, Names(form))
        form.cmdSortByAnniDSet.PerformClick()
        Assert.Equal({"Adam, Max", "Berta, Max", "Cesar, Max"}, Names(form))
        form.cmdSortByABC.PerformClick()
        ' After the other sort keys, pressing ABC again gives the ascending key.
        Assert.Equal("ABC_ASC", form.swCurrSort)
    End Sub

    <Fact>
    Public Sub ClickExpandsOneContactAtATime()
        Dim form As frm_Main = Ui.Reset()
        Dim adam As String = Ui.AddContact("Adam", New Date(1990, 1, 1))
        Dim berta As String = Ui.AddContact("Berta", Nothing, New Date(2000, 6, 18), True)
        ' Berta gets two appointment rows, counted as "2 Reminders" when her row is expanded.
        Ui.Sql("INSERT INTO tblAppointments VALUES ('e1', '7', @0, 'One', 1), ('e2', '8', @0, 'Two', 1)", berta)
        form.LoadData()
        form.cmdContacts.PerformClick()
        Ui.Click(form.advL_Birthdays, 0, 0)
        Assert.Equal("Adam, Max|Birthday|1/1/1990|Anniversary|none|0 Reminders|" & adam & "||15|16", Ui.Rows(form.advL_Birthdays)(0))
        Ui.Click(form.advL_Birthdays, 1, 0)
        ' Expanding Berta returns Adam to a plain list row, so only one contact is open at a time.
        Assert.Equal({"Adam, Max|1|-1|-1|" & adam, "Berta, Max|Birthday|none|Anniversary|6/18/2000|2 Reminders|" & berta & "||15|16"}, Ui.Rows(form.advL_Birthdays))
        ' A second click on Berta moves the row to template 3. Clicks on cells 2 and 10 then leave
        ' it there, with swCurrIdxAdvCont at -1.
        Ui.Click(form.advL_Birthdays, 1, 0)
        Assert.Equal(3, form.advL_Birthdays.DataRows(1).TemplateIndex)
        Ui.Click(form.advL_Birthdays, 1, 2)
        Ui.Click(form.advL_Birthdays, 1, 10)
        Assert.Equal(3, form.advL_Birthdays.DataRows(1).TemplateIndex)
        Assert.Equal(-1, form.swCurrIdxAdvCont)
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheContactFromPocketOutlookWithItsRemindersAndCancelKeepsIt()
        ' The store holds the contact (ItemId 1), Gone's two appointments (2 and 3) and Other's
        ' appointment 4.
        Dim form As frm_Main = Ui.Reset("<Contact ItemId=""1"" LastName=""Gone"" /><Appointment ItemId=""2"" Subject=""A"" /><Appointment ItemId=""3"" Subject=""B"" /><Appointment ItemId=""4"" Subject=""Other"" />")
        Dim gone As String = Ui.AddContact("Gone", New Date(1990, 1, 1), reminderSet:=True, outlookId:="1")
        Dim other As String = Ui.AddContact("Other", New Date(1991, 1, 1), reminderSet:=True)
        Ui.Sql("INSERT INTO tblAppointments VALUES ('e1', '2', @0, 'A', 1), ('e2', '3', @0, 'B', 1), ('e3', '4', @1, 'Other', 1)", gone, other)
        form.LoadData()
        form.cmdContacts.PerformClick()
        Ui.Click(form.advL_Birthdays, 0, 0)
        ' Cell 9 of the expanded row opens the delete panel. Both options are enabled because Gone
        ' has an Outlook id and appointments.
        Ui.Click(form.advL_Birthdays, 0, 9)
        Assert.True(form.pnlDelCont.Visible)
        Assert.True(form.chBxDelFromOutlook.Enabled)
        Assert.True(form.chBxDelReminders.Enabled)
        form.cmdDelContCancel.PerformClick()
        Assert.False(form.pnlDelCont.Visible)
        Assert.Equal(2, Ui.Sql("SELECT * FROM tblContacts").Rows.Count)
        Ui.Click(form.advL_Birthdays, 0, 9)
        form.chBxDelFromOutlook.Checked = True
        form.chBxDelReminders.Checked = True
        ' With both options checked, the contact, its rows e1 and e2 and items 1 to 3 all go,
        ' leaving Other and its item 4.
        form.cmdDelContSubmit.PerformClick()
        Assert.False(form.pnlDelCont.Visible)
        Assert.Equal({other}, Ui.Sql("SELECT fldContID FROM tblContacts").Rows.Cast(Of DataRow).Select(Function(row) CStr(row(0))))
        Assert.Equal({"e3"}, Ui.Sql("SELECT fldEventID FROM tblAppointments").Rows.Cast(Of DataRow).Select(Function(row) CStr(row(0))))
        Assert.Equal({"4"}, Ui.PocketOutlookFile().Elements().Select(Function(item) item.Attribute("ItemId").Value))
        Assert.Equal({"Other, Max"}, Names(form))
    End Sub

    <Fact>
    Public Sub DeleteOffersOnlyWhatTheContactHas()
        Dim form As frm_Main = Ui.Reset()
        Ui.AddContact("Plain", New Date(1990, 1, 1))
        form.LoadData()
        form.cmdContacts.PerformClick()
        Ui.Click(form.advL_Birthdays, 0, 0)
        Ui.Click(form.advL_Birthdays, 0, 9)
        ' Plain has no Outlook id and no appointments, so both options are off, yet Submit still
        ' deletes the contact.
        Assert.False(form.chBxDelFromOutlook.Enabled)
        Assert.False(form.chBxDelReminders.Enabled)
        form.cmdDelContSubmit.PerformClick()
        Assert.Empty(Ui.Sql("SELECT * FROM tblContacts").Rows)
    End Sub
End Class

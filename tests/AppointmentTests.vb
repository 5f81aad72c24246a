''' <summary>A contact's appointments and the appointment editor.</summary>
Public Class AppointmentTests
    ''' <summary>
    ''' ReminderMinutesBeforeStart 10080 is 7 × 1440, seven days, which is the "7 days before"
    ''' checked in the expanded row; the 08:00 start gives its "at 8:00 AM" ending.
    ''' </summary>
    Private Const Device As String = "<Appointment ItemId=""5"" Subject=""Birthday of Appo, Max"" Start=""2026-12-20T08:00:00"" End=""2026-12-20T08:00:00"" AllDayEvent=""true"" Recurrence=""Yearly"" ReminderSet=""true"" ReminderMinutesBeforeStart=""10080"" />"

    Private Shared Function Setup(ByRef id As String) As frm_Main
        Dim form As frm_Main = Ui.Reset(Device)
        id = Ui.AddContact("Appo", New Date(1980, 12, 20), reminderSet:=True)
        ' Row e1 points at item 5 of Device, while e2 points at item 9, which the store lacks.
        Ui.Sql("INSERT INTO tblAppointments VALUES ('e1', '5', @0, 'Birthday of Appo, Max', 1), ('e2', '9', @0, 'Old', 1)", id)
        form.LoadData()
        Return form
    End Function

    <Fact>
    Public Sub AppointmentsExpandAndOneGoneFromPocketOutlookOrDeletedIsRemoved()
        Dim id As String = Nothing
        Dim form As frm_Main = Setup(id)
        Dim listed As List(Of String) = Nothing
        Dim expanded As Resco.Controls.Row = Nothing
        Dim seen As List(Of String) = Ui.Edit(form, Sub(editor)
                                                        listed = Ui.Rows(editor.advContApp)
                                                        Ui.Click(editor.advContApp, 0, 1)
                                                        expanded = editor.advContApp.DataRows(0)
                                                        ' Touching the row of item 9 brings the removal
                                                        ' message listed in seen and leaves only item 5's
                                                        ' row.
                                                        Ui.Click(editor.advContApp, 1, 0)
                                                        Assert.Equal({"Birthday of Appo, Max|5"}, Ui.Rows(editor.advContApp))
                                                        Ui.Click(editor.advContApp, 0, 0)
                                                        ' Column 3 of the expanded row asks "Delete this
                                                        ' appointment?", and after that question the list is
                                                        ' empty.
                                                        Ui.Click(editor.advContApp, 0, 3)
                                                        Assert.Empty(editor.advContApp.DataRows)
                                                    End Sub, "OK", "Yes")
        ' Both rows are listed before any click, each as subject|item id.
        Assert.Equal({"Birthday of Appo, Max|5", "Old|9"}, listed)
        ' Template 1 is the expanded layout, whose cells 4, 6 and 8 hold the date, the time and
        ' the reminder text.
        Assert.Equal(1, expanded.TemplateIndex)
        Assert.Equal("All day 20. December", expanded(4))
        Assert.Equal("7 days before", expanded(8))
        Assert.EndsWith("at 8:00 AM", CStr(expanded(6)))
        Assert.Equal({"frm_EditCont", "This appointment is no longer in Pocket Outlook and has been removed.", "Delete this appointment?"}, seen)
        Assert.Empty(Ui.Sql("SELECT * FROM tblAppointments").Rows)
        ' With its last appointment gone, the contact's reminder flag, set true in Setup, is
        ' false, and item 5 is gone from the store as well.
        Assert.Equal(False, Ui.Sql("SELECT fldReminderSet FROM tblContacts").Rows(0)(0))
        Assert.Empty(Ui.PocketOutlookFile().Elements())
    End Sub

    <Fact>
    Public Sub BirthdayButtonPrefillsAYearlyAllDayAppointment()
        Dim id As String = Nothing
        Dim form As frm_Main = Setup(id)
        Dim subject As String = Nothing
        Dim yearly As Boolean
        Dim rows As List(Of String) = Nothing
        Ui.Edit(form, Sub(editor)
                          ' The birthday button opens an appointment editor already filled, and
                          ' the second lambda checks its subject and that yearly and all-day are
                          ' both ticked.
                          editor.cmdAddBDayApp.PerformClick()
                          rows = Ui.Rows(editor.advContApp)
                      End Sub,
                New Action(Of Form)(Sub(app)
                                        subject = CType(app, frm_EditApp).txtSubject.Text
                                        yearly = CType(app, frm_EditApp).rdioYearly.Checked AndAlso CType(app, frm_EditApp).chbxAllDayEvent.Checked
                                    End Sub))
        Assert.Equal("Birthday of Appo, Max", subject)
        Assert.True(yearly)
        ' Update appends a new item at the end of the store, so Last is the one just made. It
        ' starts on the birthday, 1980-12-20 at 08:00, and its id is the one the editor row shows.
        Dim made As XElement = Ui.PocketOutlookFile().Elements().Last()
        Assert.Equal("1980-12-20T08:00:00", made.Attribute("Start").Value)
        Assert.Equal("Yearly", made.Attribute("Recurrence").Value)
        Assert.Contains("Birthday of Appo, Max|" & made.Attribute("ItemId").Value, rows)
    End Sub

    <Fact>
    Public Sub EditorRefusesAnEmptySubjectWarnsOfAnEndBeforeTheStartAndSaves()
        Dim form As frm_Main = Ui.Reset()
        Ui.AddContact("Appo", New Date(1980, 12, 20))
        form.LoadData()
        Dim empty As List(Of String) = Nothing
        Dim backwards As List(Of String) = Nothing
        Dim endHour As String = Nothing
        ' The click at row -1 opens frm_EditApp, the second entry of seen.
        Dim seen As List(Of String) = Ui.Edit(form, Sub(editor) Ui.Click(editor.advContApp, -1, 1),
                New Action(Of Form)(
                    Sub(window)
                        Dim app As frm_EditApp = CType(window, frm_EditApp)
                        app.txtSubject.Text = ""
                        ' With the subject empty, closing shows only the save failure.
                        empty = Ui.Answer(Sub() app.Close())
                        app.txtSubject.Text = "Dinner"
                        app.dtAppStartDate.Value = New Date(2027, 3, 10)
                        app.dtAppEndDate.Value = New Date(2027, 3, 10)
                        app.txtSTHour.Text = "10"
                        app.txtSTMin.Text = "00"
                        app.lblST_TT.Text = "AM"
                        ' A 9:00 AM end lies before the 10:00 AM start, so closing warns and moves
                        ' the end to one hour after the start, 11 as read back in endHour. The
                        ' save failure still follows it.
                        app.txtETHour.Text = "9"
                        app.txtETMin.Text = "00"
                        app.lblET_TT.Text = "AM"
                        backwards = Ui.Answer(Sub() app.Close())
                        endHour = app.txtETHour.Text
                        app.chBxReminder.Checked = True
                        ' Index 2 with the number 2 gives 2880 minutes, 2 × 1440, so this index is
                        ' the day unit.
                        app.cBxTimeSpanType.SelectedIndex = 2
                        app.txtTimeSpanInt.Text = "2"
                        ' Yearly is saved without an end date, hence NoEndDate true in the stored
                        ' item.
                        app.rdioYearly.Checked = True
                    End Sub))
        Assert.Equal({"frm_EditCont", "frm_EditApp"}, seen)
        Assert.Equal({"The data could not be saved. Fill in the fields marked with *."}, empty)
        Assert.Equal({"The end lies before the start.", "The data could not be saved. Fill in the fields marked with *."}, backwards)
        Assert.Equal("11", endHour)
        Dim made As XElement = Ui.PocketOutlookFile().Elements().Last()
        Assert.Equal("Dinner", made.Attribute("Subject").Value)
        Assert.Equal("2027-03-10T10:00:00", made.Attribute("Start").Value)
        Assert.Equal("2027-03-10T11:00:00", made.Attribute("End").Value)
        Assert.Equal("2880", made.Attribute("ReminderMinutesBeforeStart").Value)
        Assert.Equal("Yearly", made.Attribute("Recurrence").Value)
        Assert.Equal("true", made.Attribute("NoEndDate").Value)
        ' fldAppOID of the new database row holds the store's ItemId, which links the row to the
        ' item.
        Assert.Equal(made.Attribute("ItemId").Value, Ui.Sql("SELECT fldAppOID FROM tblAppointments WHERE fldText = 'Dinner'").Rows(0)(0))
        Assert.Equal(True, Ui.Sql("SELECT fldReminderSet FROM tblContacts").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub OpenInPocketOutlookSavesFirstEditingUpdatesAndCancelDiscards()
        Dim id As String = Nothing
        Dim form As frm_Main = Setup(id)
        ' The store is rewritten so that item 5 has a 2160-minute reminder, which editing must
        ' keep.
        IO.File.WriteAllText(IO.Path.Combine(Ui.Folder, "PocketOutlook.xml"), "<PocketOutlook>" & Device.Replace("10080", "2160") & "</PocketOutlook>")
        Dim loaded As String = Nothing
        Dim seen As List(Of String) = Ui.Edit(form, Sub(editor)
                                                        ' Two new appointments are started, then item 5 is
                                                        ' expanded (column 1) and opened (column 2). The
                                                        ' third lambda reads item 5's subject, as loaded
                                                        ' shows.
                                                        editor.cmdNewApp.PerformClick()
                                                        editor.cmdNewApp.PerformClick()
                                                        Ui.Click(editor.advContApp, 0, 1)
                                                        Ui.Click(editor.advContApp, 0, 2)
                                                    End Sub,
                New Action(Of Form)(Sub(app)
                                        CType(app, frm_EditApp).txtSubject.Text = "Call"
                                        ' Opening the appointment in Pocket Outlook first asks to
                                        ' save it. After the Yes the appointment is stored as
                                        ' Call, and the "Form" entry of seen follows.
                                        CType(app, frm_EditApp).cmdOpenApp.PerformClick()
                                    End Sub), "Yes", Nothing,
                New Action(Of Form)(Sub(app)
                                        CType(app, frm_EditApp).txtSubject.Text = "Never"
                                        ' Cancel discards Never, so no item with that subject
                                        ' reaches the store.
                                        Ui.Raise(app, "menIt_Cancel_Click")
                                    End Sub),
                New Action(Of Form)(Sub(app)
                                        loaded = CType(app, frm_EditApp).txtSubject.Text
                                        CType(app, frm_EditApp).txtSubject.Text = "Call back"
                                    End Sub))
        Assert.Equal({"frm_EditCont", "frm_EditApp", "The appointment is saved first. Go on?", "Form", "frm_EditApp", "frm_EditApp"}, seen)
        Assert.Equal("Birthday of Appo, Max", loaded)
        Dim subjects As String() = Ui.PocketOutlookFile().Elements().Select(Function(item) item.Attribute("Subject").Value).ToArray()
        ' Item 5 keeps first place because Update replaces a found item where it stands, while
        ' Call was appended.
        Assert.Equal({"Call back", "Call"}, subjects)
        Assert.Equal("Call back", Ui.Sql("SELECT fldText FROM tblAppointments WHERE fldAppOID = '5'").Rows(0)(0))
        ' The reminder of one day and twelve hours and the endless yearly series are kept.
        Dim edited As XElement = Ui.PocketOutlookFile().Elements().First()
        Assert.Equal({"2160", "true"}, {edited.Attribute("ReminderMinutesBeforeStart").Value, edited.Attribute("NoEndDate").Value})
    End Sub
End Class

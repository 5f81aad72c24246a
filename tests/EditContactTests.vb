''' <summary>A new contact with its default appointments, and editing a contact.</summary>
Public Class EditContactTests
    ''' <summary>
    ''' Single() fails unless exactly one editor is open after the click. Reset disposes every other
    ''' form first, so the only editor is the one this click opened.
    ''' </summary>
    Private Shared Function NewContact(ByVal form As frm_Main) As frm_EditCont
        form.cmdAddContMenu.PerformClick()
        Return Application.OpenForms.OfType(Of frm_EditCont)().Single()
    End Function

    ''' <summary>Picks a birthday as the user does: the text box opens the picker, a click elsewhere writes it back.</summary>
    Private Shared Sub PickBirthday(ByVal editor As frm_EditCont, ByVal day As Date)
        ' Raise finds the private handler by reflection. Because this handler takes parameters, it
        ' gets the form as sender and EventArgs.Empty, and then DoEvents lets the picker show.
        Ui.Raise(editor, "txtBirthday_GotFocus")
        Assert.True(editor.dtPickerBirth.Visible)
        editor.dtPickerBirth.Value = day
        ' Without this step the chosen date is never written into txtBirthday, and the caller's
        ' check of the text would fail.
        Ui.Raise(editor, "FuncSetPickerInvisible")
    End Sub

    <Fact>
    Public Sub NewContactIsSavedToPocketOutlookWithItsYearlyDefaultAppointments()
        ' Reset empties both tables and writes an empty Pocket Outlook file. Row 0 and every XML
        ' element read below can therefore only come from this contact.
        Dim form As frm_Main = Ui.Reset()
        Dim editor As frm_EditCont = NewContact(form)
        editor.txtLastName.Text = "Neu"
        editor.txtFirstName.Text = "Nora"
        PickBirthday(editor, New Date(1985, 12, 20))
        Assert.Equal("12/20/1985", editor.txtBirthday.Text)
        Assert.True(editor.chkBirth.Checked)
        ' The anniversary is set on the picker alone, without the write-back step. The device file
        ' is still expected to carry an anniversary appointment for it.
        Ui.Raise(editor, "txtAnniversary_GotFocus")
        editor.dtPickerAnni.Value = New Date(2010, 7, 1)
        editor.chkOutlook.Checked = True
        ' Closing a new contact does not close the editor. It shows the default-appointment panel,
        ' and only cmdDefAppSubmit saves and disposes it.
        editor.Close()
        Assert.True(editor.pnlDefApp.Visible)
        Assert.True(editor.chBxDefAppBirthday.Enabled)
        Assert.True(editor.chBxDefAppAnniversary.Enabled)
        editor.chBxDefAppBirthday.Checked = True
        editor.chBxDefAppAnniversary.Checked = True
        editor.cmdDefAppSubmit.PerformClick()
        Assert.True(editor.IsDisposed)

        ' Sql opens the database file on its own SQLite connection, so this reads what was written
        ' to disk and not the form's data set.
        Dim saved As DataRow = Ui.Sql("SELECT * FROM tblContacts").Rows(0)
        Assert.Equal("Neu, Nora", saved("fldFileAs"))
        Assert.Equal(New Date(1985, 12, 20), saved("fldBirthday"))
        Assert.Equal(True, saved("fldReminderSet"))
        Dim appointment As DataRow = Ui.Sql("SELECT * FROM tblAppointments WHERE fldText LIKE 'Birthday%'").Rows(0)
        Assert.Equal(saved("fldContID"), appointment("fldContID"))
        ' The program writes the device file, and the checks read it back as XML.
        Dim device As XElement = Ui.PocketOutlookFile()
        Assert.Equal(saved("fldOID"), device.Element("Contact").Attribute("ItemId").Value)
        Assert.Equal("1985-12-20T00:00:00", device.Element("Contact").Attribute("Birthday").Value)
        ' Element returns the first Appointment, which is the birthday one; Last() below is the
        ' anniversary. The checks depend on this order in the file.
        Dim reminder As XElement = device.Element("Appointment")
        Assert.Equal(appointment("fldAppOID"), reminder.Attribute("ItemId").Value)
        Assert.Equal("Birthday of Neu, Nora", reminder.Attribute("Subject").Value)
        ' Both appointments start at 08:00 on the date itself. 10080 minutes is 7 × 24 × 60, a
        ' reminder one week ahead.
        Assert.Equal("1985-12-20T08:00:00", reminder.Attribute("Start").Value)
        Assert.Equal("Yearly", reminder.Attribute("Recurrence").Value)
        Assert.Equal("10080", reminder.Attribute("ReminderMinutesBeforeStart").Value)
        Dim anniversary As XElement = device.Elements("Appointment").Last()
        Assert.Equal({"Anniversary of Neu, Nora", "2010-07-01T08:00:00", "true"}, {anniversary.Attribute("Subject").Value, anniversary.Attribute("Start").Value, anniversary.Attribute("NoEndDate").Value})
        ' The contact links to its appointments through fldEventID: the birthday row's value goes
        ' into fldBDayAppID and the anniversary row's into fldAnniAppID.
        Assert.Equal({appointment("fldEventID"), Ui.Sql("SELECT fldEventID FROM tblAppointments WHERE fldText LIKE 'Anniversary%'").Rows(0)(0)}, {saved("fldBDayAppID"), saved("fldAnniAppID")})

        ' The saved contact must be the one row drawn with template 4, and the form's current
        ' index must point at it; Single fails if no row or several rows use that template.
        Assert.Equal(form.swCurrIdxAdvCont, form.advL_Birthdays.DataRows.IndexOf(form.advL_Birthdays.DataRows.Single(Function(row) row.TemplateIndex = 4)))
        Assert.Equal("Neu, Nora", form.advL_Birthdays.DataRows(form.swCurrIdxAdvCont)(0))
    End Sub

    <Fact>
    Public Sub ContactWithoutNamesIsRefusedAndTheEditorStaysOpen()
        Dim form As frm_Main = Ui.Reset()
        Dim editor As frm_EditCont = NewContact(form)
        PickBirthday(editor, New Date(1985, 12, 20))
        editor.txtFirstName.Text = "Nora"
        editor.Close()
        ' No reply is queued, so Answer presses the message box's first button and returns only
        ' its text.
        Dim seen As List(Of String) = Ui.Answer(Sub() editor.cmdDefAppSubmit.PerformClick())
        Assert.Equal({"The data could not be saved. Fill in the fields marked with *."}, seen)
        Assert.True(editor.Visible)
        Assert.Empty(Ui.Sql("SELECT * FROM tblContacts").Rows)
        ' The cancel handler disposes the editor without saving, so the tables stay empty.
        Ui.Raise(editor, "menIt_Cancel_Click")
        Assert.True(editor.IsDisposed)
    End Sub

    <Fact>
    Public Sub DefaultAppointmentPanelCancelKeepsTheEditorOpen()
        Dim form As frm_Main = Ui.Reset()
        Dim editor As frm_EditCont = NewContact(form)
        editor.txtLastName.Text = "Neu"
        editor.txtFirstName.Text = "Nora"
        PickBirthday(editor, New Date(1985, 12, 20))
        editor.Close()
        editor.chBxDefAppBirthday.Checked = True
        ' Cancel on the panel hides it and clears its check box, but leaves the editor open for
        ' further changes.
        editor.cmdDefAppCancel.PerformClick()
        Assert.False(editor.pnlDefApp.Visible)
        Assert.False(editor.chBxDefAppBirthday.Checked)
        Assert.True(editor.Visible)
        Ui.Raise(editor, "menIt_Cancel_Click")
        Assert.Empty(Ui.Sql("SELECT * FROM tblContacts").Rows)
    End Sub

    <Fact>
    Public Sub ChangedNamesAndDatesAreSavedOnClosingAndCancelDiscardsThem()
        Dim form As frm_Main = Ui.Reset()
        ' AddContact always stores the first name "Max", so the stored FileAs is "Alt, Max".
        Dim id As String = Ui.AddContact("Alt", New Date(1970, 5, 3), New Date(1999, 9, 9))
        ' LoadData reloads the form's data set so that the new row appears in the list that Edit
        ' clicks.
        form.LoadData()
        ' Edit runs the work inside the editor; Answer then closes the editor only if it is still
        ' visible. That close is the saving path, and the cancel below disposes the editor first,
        ' so no close follows.
        Ui.Edit(form, Sub(editor)
                       editor.txtLastName.Text = "Gone"
                       Ui.Raise(editor, "menIt_Cancel_Click")
                   End Sub)
        Assert.Equal("Alt", Ui.Sql("SELECT fldLastName FROM tblContacts").Rows(0)(0))
        ' This time nothing cancels, so Answer's closing of the editor saves the changes.
        Ui.Edit(form, Sub(editor)
                       Assert.Equal("5/3/1970", editor.txtBirthday.Text)
                       editor.txtLastName.Text = "Neuer"
                       ' Unchecking the anniversary box stores DBNull rather than keeping the old
                       ' date.
                       editor.chkAnni.Checked = False
                   End Sub)
        Dim saved As DataRow = Ui.Sql("SELECT * FROM tblContacts").Rows(0)
        Assert.Equal("Neuer, Max", saved("fldFileAs"))
        Assert.Equal(New Date(1970, 5, 3), saved("fldBirthday"))
        Assert.IsType(Of DBNull)(saved("fldAnniversary"))
        ' The form's own data set must match the database after the save, looked up by the id
        ' AddContact returned.
        Assert.Equal("Neuer, Max", form.dset.Tables("tblContacts").Select("fldContID = '" & id & "'")(0)("fldFileAs"))
    End Sub

    <Fact>
    Public Sub OpenInPocketOutlookCreatesTheContactAfterAskingAndShowsIt()
        Dim form As frm_Main = Ui.Reset()
        Ui.AddContact("Link", New Date(1970, 5, 3))
        form.LoadData()
        ' The queue holds the editor's work first and then "Yes", so the editor window takes the
        ' work and the question raised inside it takes "Yes".
        Dim seen As List(Of String) = Ui.Edit(form, Sub(editor)
                                                     ' The open button stays disabled until the contact
                                                     ' is marked for Pocket Outlook.
                                                     Assert.False(editor.cmdOpenInOutlook.Enabled)
                                                     editor.chkOutlook.Checked = True
                                                     editor.cmdOpenInOutlook.PerformClick()
                                                 End Sub, "Yes")
        ' The order is the editor, then the question, then a window of type Form shown after
        ' creation, which Answer closes because no reply is left.
        Assert.Equal({"frm_EditCont", "The contact is not in Pocket Outlook yet. Create it?", "Form"}, seen)
        Dim device As XElement = Ui.PocketOutlookFile().Element("Contact")
        Assert.Equal("Link, Max", device.Attribute("FileAs").Value)
        ' The new Pocket Outlook item's ItemId becomes the contact's fldOID.
        Assert.Equal(device.Attribute("ItemId").Value, Ui.Sql("SELECT fldOID FROM tblContacts").Rows(0)(0))
        seen = Ui.Edit(form, Sub(editor)
                              ' Once the contact is linked, the check box is locked. Opening then
                              ' asks nothing, and by the time the editor closes, the device holds
                              ' the new first name.
                              Assert.False(editor.chkOutlook.Enabled)
                              editor.txtFirstName.Text = "Mara"
                              editor.cmdOpenInOutlook.PerformClick()
                          End Sub)
        Assert.Equal({"frm_EditCont", "Form"}, seen)
        Assert.Equal("Link, Mara", Ui.PocketOutlookFile().Element("Contact").Attribute("FileAs").Value)
    End Sub

    <Fact>
    Public Sub ContactGoneFromPocketOutlookIsCreatedAgainAfterAsking()
        Dim form As frm_Main = Ui.Reset()
        ' The empty device file has no item "42", so opening raises the "no longer" question
        ' instead of the "not yet" one.
        Ui.AddContact("Lost", New Date(1970, 5, 3), outlookId:="42")
        form.LoadData()
        Dim seen As List(Of String) = Ui.Edit(form, Sub(editor) editor.cmdOpenInOutlook.PerformClick(), "Yes")
        ' Index 1, because the editor's type name is always recorded before the question.
        Assert.Equal("The contact is no longer in Pocket Outlook. Create it again?", seen(1))
        ' The item was recreated, so this second open needs no reply.
        seen = Ui.Edit(form, Sub(editor) editor.cmdOpenInOutlook.PerformClick())
        Assert.Equal("Lost, Max", Ui.PocketOutlookFile().Element("Contact").Attribute("FileAs").Value)
    End Sub
End Class

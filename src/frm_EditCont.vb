' Edits one contact held in frmMain's shared dataset: last and first name, an optional birthday
' and anniversary, an optional linked Pocket Outlook contact, and the Outlook appointments
' recorded for it in tblAppointments. Edit_Contact either fills the form from the dataset or
' blanks it, depending on frmMain.swEditCont. SaveCont writes the form to Outlook, to the database
' through Recordsets and to the dataset, then switches a new contact into edit mode. Each date is
' a text box that swaps with a date picker while it is being edited, and every caller of SaveCont
' first copies an open picker back into its text. Closing the form saves it; for a new dated
' contact it first offers default yearly appointments through pnlDefApp, while the appointment
' list expands rows from Outlook and opens frm_EditApp, coordinating through frmMain's sw fields.
Imports InTheHand.WindowsMobile.PocketOutlook
Imports InTheHand.AdoceNet
Public Class frm_EditCont
    ''' <summary>
    ''' Set only by the Cancel menu item. When it is True, the Closing handler skips the picker
    ''' fold-back, the default-appointment panel and the save, so the form closes without writing
    ''' anything.
    ''' </summary>
    Private swAbort As Boolean = False
    ''' <summary>
    ''' Becomes True only through the OK button of the default-appointment panel. While it is False,
    ''' closing a new contact that has a birthday or anniversary is cancelled so the panel can be
    ''' shown. Once it is True, the next close saves and may create the default yearly appointments.
    ''' </summary>
    Private swMakeDefault As Boolean = False

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside the quoted literals of the
    ''' DataTable.Select filters and the Recordset SQL text below. For example, an id containing O'B
    ''' becomes O''B, which the parser reads back as one quote.
    ''' </summary>
    Private Function SqlEscape(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Applies frmMain's colours and image lists to the appointment list templates, panels, text
    ''' boxes and buttons, and fills the captions from int_pW_LanguageText. LoadAppointments uses
    ''' template 0 for collapsed appointment rows, ShowDetailsAppointment uses template 1 for
    ''' expanded rows, and the header row uses template 2. The image indexes set on their cells
    ''' refer to imgLst_Settings and imgLst_Buttons.
    ''' </summary>
    Private Sub frm_EditCont_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.advContApp.Templates.Item(0).BackColor = frmMain.wkTableBackColor
        Me.advContApp.Templates.Item(1).BackColor = frmMain.wkTableSelectedColor
        Me.advContApp.Templates.Item(1).CellTemplates.Item(9).BackColor = frmMain.wkTableSelectedColor
        CType(Me.advContApp.Templates.Item(1).CellTemplates.Item(2), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Settings
        CType(Me.advContApp.Templates.Item(1).CellTemplates.Item(3), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Settings
        CType(Me.advContApp.Templates.Item(1).CellTemplates.Item(5), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Settings
        CType(Me.advContApp.Templates.Item(0).CellTemplates.Item(2), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Settings
        CType(Me.advContApp.Templates.Item(1).CellTemplates.Item(10), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Settings
        CType(Me.advContApp.Templates.Item(0).CellTemplates.Item(2), Resco.Controls.ImageCell).ImageIndex = 9
        CType(Me.advContApp.Templates.Item(1).CellTemplates.Item(10), Resco.Controls.ImageCell).ImageIndex = 10
        Me.pnlDefAppInt.BackColor = frmMain.wkBackColor
        Me.cmdDefAppSubmit.BackColor = frmMain.wkButtonColor
        Me.cmdDefAppCancel.BackColor = frmMain.wkButtonColor
        Me.cmdDefAppSubmit.Text = int_pW_LanguageText.getMessage("cmd_OK")
        Me.cmdDefAppCancel.Text = int_pW_LanguageText.getMessage("cmd_Cancel")
        Me.lblMakeDefApp.Text = int_pW_LanguageText.getMessage("msgQ_MakeDefaultApp")
        Me.chBxDefAppBirthday.Text = int_pW_LanguageText.getMessage("chbx_DefaultBirthday")
        Me.chBxDefAppAnniversary.Text = int_pW_LanguageText.getMessage("chbx_DefaultAnniversary")
        Me.pnlEditCont.BackColor = frmMain.wkBackColor
        Me.pnlFields.BackColor = frmMain.wkBackColor
        Me.advContApp.BackColor = frmMain.wkTableBackColor
        Me.dtPickerAnni.CalendarMonthBackground = frmMain.wkMenuColor
        Me.dtPickerAnni.BackColor = frmMain.wkTableBackColor
        Me.dtPickerBirth.CalendarMonthBackground = frmMain.wkMenuColor
        Me.dtPickerBirth.BackColor = frmMain.wkTableBackColor
        Me.txtAnniversary.BackColor = frmMain.wkBackColor
        Me.txtAnniversary.BorderShadowColor = frmMain.wkBackColor
        Me.txtBirthday.BackColor = frmMain.wkBackColor
        Me.txtBirthday.BorderShadowColor = frmMain.wkBackColor
        Me.txtFirstName.BackColor = frmMain.wkBackColor
        Me.txtFirstName.BorderShadowColor = frmMain.wkBackColor
        Me.txtLastName.BackColor = frmMain.wkBackColor
        Me.txtLastName.BorderShadowColor = frmMain.wkBackColor
        Me.cmdOpenInOutlook.BackColor = frmMain.wkButtonColor
        Me.cmdNewApp.BackColor = frmMain.wkButtonColor
        Me.cmdAddAnniApp.BackColor = frmMain.wkButtonColor
        Me.cmdAddBDayApp.BackColor = frmMain.wkButtonColor
        Me.cmdOpenInOutlook.Image = frmMain.imgLst_Buttons.Images.Item(10)
        Me.cmdAddBDayApp.Image = frmMain.imgLst_Areas.Images.Item(4)
        Me.cmdAddAnniApp.Image = frmMain.imgLst_Areas.Images.Item(4)
        Me.cmdNewApp.Image = frmMain.imgLst_Buttons.Images.Item(18)
        Me.lblEditContacts.Text = int_pW_LanguageText.getMessage("lbl_EditContacts")
        Me.lblFirstName.Text = int_pW_LanguageText.getMessage("FirstName") & "*"
        Me.lblLastName.Text = int_pW_LanguageText.getMessage("LastName") & "*"
        Me.lblBirthday.Text = int_pW_LanguageText.getMessage("Birthday")
        Me.lblAnniversary.Text = int_pW_LanguageText.getMessage("Anniversary")
        Me.lblIntoOutlook.Text = int_pW_LanguageText.getMessage("SaveToOutlook")
        Me.cmdOpenInOutlook.Text = int_pW_LanguageText.getMessage("EditInOutlook")
        Me.dtPickerAnni.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Custom
        ' Both pickers show the current culture's short date pattern. Format(..., "Short Date")
        ' and ToShortDateString produce the same pattern when a picked date is written back to its
        ' text box, so the text that CDate later parses matches what the picker showed.
        Me.dtPickerAnni.CustomFormat = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
        Me.dtPickerBirth.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtPickerBirth.CustomFormat = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
        Me.menuCancel.MenuItems.Item(0).Text = int_pW_LanguageText.getMessage("cmd_Cancel")
        ' Puts the normal cursor back once the form's colours and texts are set.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' In edit mode Edit_Contact fills the fields. Only a blank new contact puts the caret
        ' straight into the last name box.
        If Not frmMain.swEditCont Then
            Me.txtLastName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Clicking into the birthday text swaps it for the birthday picker. An open anniversary picker
    ''' is closed first: its value goes into the anniversary text and chkAnni is checked and
    ''' enabled, so at most one picker is shown at a time.
    ''' </summary>
    Private Sub txtBirthday_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBirthday.GotFocus
        'AnnivDatepicker schlißt wieder
        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Visible = True
            Me.txtAnniversary.Text = Me.dtPickerAnni.Value.ToShortDateString
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.dtPickerAnni.Visible = False
        End If
        'Datepicker setzen
        Try
            ' CDate parses with the current culture. If the text holds the localised noData
            ' message or anything else that is not a date, it throws and the picker starts at
            ' today instead; a fresh contact, for example, opens the picker on the current date.
            Me.dtPickerBirth.Value = CDate(Me.txtBirthday.Text)
        Catch ex As Exception
            Me.dtPickerBirth.Value = Date.Today
        End Try
        'Textfeld sperren
        Me.txtBirthday.Visible = False
        ' The picker takes the text box's place. The date is copied back into the text only when
        ' another control closes the picker: FuncSetPickerInvisible, the buttons, a header tap or
        ' closing the form.
        Me.dtPickerBirth.Visible = True
    End Sub

    ''' <summary>
    ''' Mirrors the birthday handler. It closes an open birthday picker into its text box, then
    ''' opens the anniversary picker at the date in the text, or at today when the text does not
    ''' parse.
    ''' </summary>
    Private Sub txtAnniversary_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnniversary.GotFocus

        'BdayDatepicker schlißt wieder
        If Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Visible = True
            Me.txtBirthday.Text = Me.dtPickerBirth.Value.ToShortDateString
            Me.chkBirth.Enabled = True
            Me.chkBirth.Checked = True
            Me.dtPickerBirth.Visible = False
        End If
        'Datepicker setzen
        Try
            Me.dtPickerAnni.Value = CDate(Me.txtAnniversary.Text)
        Catch ex As Exception
            Me.dtPickerAnni.Value = Date.Today
        End Try
        'Textfeld sperren
        Me.txtAnniversary.Visible = False
        Me.dtPickerAnni.Visible = True
    End Sub

    ''' <summary>
    ''' Undoes the white highlight that FuncSetPickerInvisible gives a name box when it receives
    ''' focus.
    ''' </summary>
    Private Sub txtFirstName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.LostFocus
        Me.txtFirstName.BackColor = frmMain.wkBackColor
    End Sub

    ''' <summary>
    ''' Same reset for the last name box.
    ''' </summary>
    Private Sub txtLastName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.LostFocus
        Me.txtLastName.BackColor = frmMain.wkBackColor
    End Sub

    ''' <summary>
    ''' Shared handler for clicks and focus on the labels, name boxes, panel and appointment list.
    ''' It closes whichever picker is open, writes its value as a short date into the matching text
    ''' box and checks and enables its checkbox. Me.Focus then moves focus away from the hidden
    ''' picker. Only one branch runs, which suffices because the two GotFocus handlers close one
    ''' picker before opening the other.
    ''' </summary>
    Private Sub FuncSetPickerInvisible(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFirstName.Click, _
                                                                                                      txtFirstName.GotFocus, _
                                                                                                      lblLastName.Click, _
                                                                                                      txtLastName.GotFocus, _
                                                                                                      lblBirthday.Click, _
                                                                                                      lblAnniversary.Click, _
                                                                                                      advContApp.Click, _
                                                                                                      pnlEditCont.Click, _
                                                                                                      advContApp.GotFocus

        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.txtAnniversary.Visible = True
            Me.dtPickerAnni.Visible = False
            Me.Focus()
        ElseIf Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
            Me.chkBirth.Checked = True
            Me.chkBirth.Enabled = True
            Me.txtBirthday.Visible = True
            Me.dtPickerBirth.Visible = False
            Me.Focus()
        End If
        ' Among these senders only the name boxes are MwTextBox. They turn white while focused,
        ' and the soft input panel is switched on for typing.
        If TypeOf sender Is Mooseworks.MwTextBox Then
            CType(sender, Mooseworks.MwTextBox).BackColor = Color.White
            If Not Me.SIP.Enabled Then
                Me.SIP.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the anniversary: the text shows the noData message, the picker is hidden
    ''' and the box is disabled. The box is enabled again only when a picker value is copied back,
    ''' so it cannot be checked while no date is present. Checking it does nothing here.
    ''' </summary>
    Private Sub chkAnni_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAnni.CheckStateChanged
        If Not Me.chkAnni.Checked Then
            Me.txtAnniversary.Text = int_pW_LanguageText.getMessage("noData")
            Me.dtPickerAnni.Visible = False
            Me.txtAnniversary.Visible = True
            Me.chkAnni.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same rule for the birthday. An unchecked box means no birthday, and SaveCont then stores
    ''' DBNull and an empty birthday appointment id.
    ''' </summary>
    Private Sub chkBirth_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBirth.CheckStateChanged
        If Not Me.chkBirth.Checked Then
            Me.txtBirthday.Text = int_pW_LanguageText.getMessage("noData")
            Me.dtPickerBirth.Visible = False
            Me.txtBirthday.Visible = True
            Me.chkBirth.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The Outlook button can be used only while the contact is marked for Outlook.
    ''' </summary>
    Private Sub chkOutlook_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOutlook.CheckStateChanged
        If Me.chkOutlook.Checked Then
            Me.cmdOpenInOutlook.Enabled = True
        Else
            Me.cmdOpenInOutlook.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Saves the contact and opens it in the Outlook contact dialog. An open picker is folded back
    ''' first so SaveCont reads the chosen date. chkOutlook.Text holds the Outlook item id of the
    ''' linked contact as a numeric string, or is empty while none is linked.
    ''' </summary>
    Private Sub cmdOpenInOutlook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenInOutlook.Click
        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.txtAnniversary.Visible = True
            Me.dtPickerAnni.Visible = False
            Me.Focus()
        ElseIf Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
            Me.chkBirth.Checked = True
            Me.chkBirth.Enabled = True
            Me.txtBirthday.Visible = True
            Me.dtPickerBirth.Visible = False
            Me.Focus()
        End If
        ' Linked case: SaveCont also writes the names and dates into the existing Outlook contact,
        ' and the same id is then loaded and shown.
        If Not Me.chkOutlook.Text = "" Then
            Try
                If SaveCont() Then
                    Dim tempcont As Contact = PimItem.FromItemId(New ItemId(CInt(Me.chkOutlook.Text)))
                    tempcont.ShowDialog()
                    Me.BringToFront()
                Else
                    MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Catch ex As Exception
                ' Reached when the stored id no longer loads. Yes keeps the box checked with an
                ' empty id, so the next SaveCont creates a fresh Outlook contact; No unlinks it.
                ' Either choice is stored by the next save.
                If System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_NoContact"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    Me.chkOutlook.Checked = True
                    Me.chkOutlook.Text = ""
                Else
                    Me.chkOutlook.Checked = False
                    Me.chkOutlook.Text = ""
                End If
            End Try
        Else
            ' Unlinked case: this code enables the button only while chkOutlook is checked. After
            ' confirmation, SaveCont therefore creates a new Outlook contact and puts its id into
            ' chkOutlook.Text, which is read back right away.
            If System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_CreateContact"), int_pW_LanguageText.getMessage("msgCapt_CreateContact"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                If SaveCont() Then
                    Dim tempcont As Contact = PimItem.FromItemId(New ItemId(CInt(Me.chkOutlook.Text)))
                    tempcont.ShowDialog()
                    Me.BringToFront()
                Else
                    MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Public entry point; the caller sets frmMain.swEditCont first. In edit mode it reads the
    ''' contact with id ContID from the dataset's tblContacts, fills names, dates and the Outlook
    ''' link, and loads the contact's appointments. It takes the first match, and an unknown id
    ''' fails on the empty result. Otherwise it blanks every field for a new contact. The form also
    ''' calls it after appointment dialogs and deletions, which replaces unsaved field edits with
    ''' the stored values.
    ''' </summary>
    Public Sub Edit_Contact(ByVal ContID As String)
        ' The edit panel is placed at the top left and brought in front of the other panels.
        Me.pnlEditCont.Location = New Point(0, 0)
        Me.pnlEditCont.BringToFront()
        If frmMain.swEditCont Then
            Dim tempFoundRows As Data.DataRow()
            tempFoundRows = frmMain.dset.Tables("tblContacts").Select("fldContID = '" & SqlEscape(ContID) & "'")
            Dim tempRow As Data.DataRow
            tempRow = tempFoundRows(0)
            Me.txtLastName.Text = CStr(tempRow.Item("fldLastName"))
            Me.txtFirstName.Text = CStr(tempRow.Item("fldFirstName"))
            ' The Text properties of chkBirth and chkAnni carry the ids of the birthday and
            ' anniversary appointments (fldBDayAppID, fldAnniAppID) rather than captions; SaveCont
            ' writes them back.
            Me.chkBirth.Text = tempRow.Item("fldBDayAppID").ToString()
            Me.chkAnni.Text = tempRow.Item("fldAnniAppID").ToString()
            ' A missing date arrives either as DBNull or as DateTime.MinValue. Both show noData
            ' with the box unchecked and disabled. Only a real date sets the picker; otherwise the
            ' GotFocus handler later falls back to today.
            If TypeOf (tempRow.Item("fldBirthday")) Is DBNull Then
                Me.chkBirth.Checked = False
                Me.chkBirth.Enabled = False
                Me.txtBirthday.Text = int_pW_LanguageText.getMessage("noData")
            ElseIf tempRow.Item("fldBirthday") = DateTime.MinValue Then
                Me.chkBirth.Checked = False
                Me.chkBirth.Enabled = False
                Me.txtBirthday.Text = int_pW_LanguageText.getMessage("noData")
            Else
                Me.chkBirth.Checked = True
                Me.chkBirth.Enabled = True
                Me.dtPickerBirth.Value = CDate(tempRow.Item("fldBirthday"))
                Me.txtBirthday.Text = Format(tempRow.Item("fldBirthday"), "Short Date")
            End If
            If TypeOf (tempRow.Item("fldAnniversary")) Is DBNull Then
                Me.chkAnni.Checked = False
                Me.chkAnni.Enabled = False
                Me.txtAnniversary.Text = int_pW_LanguageText.getMessage("noData")
            ElseIf tempRow.Item("fldAnniversary") = DateTime.MinValue Then
                Me.chkAnni.Checked = False
                Me.chkAnni.Enabled = False
                Me.txtAnniversary.Text = int_pW_LanguageText.getMessage("noData")
            Else
                Me.chkAnni.Checked = True
                Me.chkAnni.Enabled = True
                Me.dtPickerAnni.Value = CDate(tempRow.Item("fldAnniversary"))
                Me.txtAnniversary.Text = Format(tempRow.Item("fldAnniversary"), "Short Date")
            End If
            ' An empty fldOID means the contact is not linked to Outlook. For a linked contact,
            ' chkOutlook is disabled so the link cannot be removed here, and the id stays in
            ' chkOutlook.Text for SaveCont and the Outlook button.
            If tempRow.Item("fldOID") = "" Then
                Me.chkOutlook.Checked = False
                Me.chkOutlook.Text = ""
                Me.cmdOpenInOutlook.Enabled = False
            Else
                Me.chkOutlook.Checked = True
                Me.chkOutlook.Text = CType(tempRow.Item("fldOID"), String)
                Me.chkOutlook.Enabled = False
                Me.cmdOpenInOutlook.Enabled = True
            End If
            ' swCurrContID is the id that later saves, appointment dialogs and deletes in this
            ' form work on.
            frmMain.swCurrContID = ContID
            LoadAppointments(CType(tempRow.Item("fldContID"), String))
        Else
            ' New contact: ids and dates are cleared, chkOutlook stays enabled so the user can
            ' choose to create an Outlook contact, and the appointment list is emptied.
            Me.txtLastName.Text = ""
            Me.txtFirstName.Text = ""
            Me.chkBirth.Text = ""
            Me.chkAnni.Text = ""
            Me.txtBirthday.Text = int_pW_LanguageText.getMessage("noData")
            Me.chkBirth.Checked = False
            Me.chkBirth.Enabled = False
            Me.txtAnniversary.Text = int_pW_LanguageText.getMessage("noData")
            Me.chkAnni.Checked = False
            Me.chkAnni.Enabled = False
            Me.chkOutlook.Checked = False
            Me.chkOutlook.Enabled = True
            Me.chkOutlook.Text = ""
            Me.cmdOpenInOutlook.Enabled = False
            Me.advContApp.DataRows.Clear()
            ' Both current ids are cleared; SaveCont assigns a new contact id when the contact is
            ' first stored.
            frmMain.swCurrAppID = ""
            frmMain.swCurrContID = ""
            Me.advContApp.DataRows.Clear()
            ' Builds the same header as LoadAppointments, so even an empty list shows the header
            ' whose cell 1 opens a new appointment in advContApp_CellClick.
            Me.advContApp.Templates.Item(2).BackColor = frmMain.wkMenuColor
            CType(Me.advContApp.Templates.Item(2).CellTemplates.Item(1), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
            CType(Me.advContApp.Templates.Item(2).CellTemplates.Item(1), Resco.Controls.ImageCell).ImageIndex = 18
            Dim HeaderText As IList = New ArrayList
            HeaderText.Insert(0, int_pW_LanguageText.getMessage("gpxAppointments"))
            Dim tempHeaderRow As New Resco.Controls.HeaderRow(2, HeaderText)
            Me.advContApp.HeaderRow = tempHeaderRow
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the appointment list for one contact from the dataset's tblAppointments. Each match
    ''' becomes a collapsed template-0 row with fldText in cell 0 and the Outlook item id in cell 1;
    ''' advContApp_CellClick passes that id on to ShowDetailsAppointment.
    ''' </summary>
    Private Sub LoadAppointments(ByVal ContID As String)
        Dim foundrows As Data.DataRow()
        foundrows = frmMain.dset.Tables("tblAppointments").Select("fldContID = '" & SqlEscape(ContID) & "'")
        ' GetUpperBound(0) of an empty result is -1, so the loop below adds no rows. With three
        ' matches it is 2, and the loop runs for 0, 1 and 2.
        Dim iMax As Integer = foundrows.GetUpperBound(0)
        Me.advContApp.DataRows.Clear()
        Me.advContApp.Templates.Item(2).BackColor = frmMain.wkMenuColor
        CType(Me.advContApp.Templates.Item(2).CellTemplates.Item(1), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
        CType(Me.advContApp.Templates.Item(2).CellTemplates.Item(1), Resco.Controls.ImageCell).ImageIndex = 18
        Dim HeaderText As IList = New ArrayList
        HeaderText.Insert(0, int_pW_LanguageText.getMessage("gpxAppointments"))
        Dim tempHeaderRow As New Resco.Controls.HeaderRow(2, HeaderText)
        Me.advContApp.HeaderRow = tempHeaderRow
        ' All rebuilt rows are collapsed, so no row is marked as the expanded one.
        frmMain.swCurrIdxAdvApp = -1
        Dim newAdvRow As Resco.Controls.Row
        For i As Integer = 0 To iMax
            newAdvRow = New Resco.Controls.Row(0, 0, 2)
            newAdvRow.Item(0) = foundrows(i).Item("fldText").ToString()
            newAdvRow.Item(1) = foundrows(i).Item("fldAppOID").ToString()
            Me.advContApp.DataRows.Add(newAdvRow)
        Next
    End Sub

    ''' <summary>
    ''' Stores the form in Outlook (when chkOutlook is checked), in the database through a Recordset
    ''' and in the shared dataset, and returns True on success. Both names are required: an empty
    ''' first or last name returns False before anything is written. Errors caught by the outer Try
    ''' blocks show their message and return False, so callers only report the failure. A successful
    ''' save of a new contact switches the form to edit mode, so later calls update that same
    ''' record.
    ''' </summary>
    Private Function SaveCont() As Boolean
        If Me.txtFirstName.Text = "" Then
            SaveCont = False
            Exit Function
        ElseIf Me.txtLastName.Text = "" Then
            SaveCont = False
            Exit Function
        Else
            ' Edit mode updates the record whose id is in frmMain.swCurrContID.
            If frmMain.swEditCont Then
                'Kontakt in Outlook eintragen
                Try
                    ' Outlook is written before the database, so the item id of a newly created
                    ' Outlook contact is already in chkOutlook.Text when fldOID is stored.
                    If Me.chkOutlook.Checked Then
                        ' No id yet: a new Outlook contact is created with FileAs in the form
                        ' "Last, First", and a date is set only when its box is checked.
                        If Me.chkOutlook.Text = "" Then
                            'Kontakt eintragen
                            Dim tempcont As Contact = frmMain.clsPO.PO.Contacts.Items.AddNew
                            tempcont.LastName = Me.txtLastName.Text
                            tempcont.FirstName = Me.txtFirstName.Text
                            tempcont.FileAs = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                            If Me.chkBirth.Checked Then
                                tempcont.Birthday = CDate(Me.txtBirthday.Text)
                            End If
                            If Me.chkAnni.Checked Then
                                tempcont.Anniversary = CDate(Me.txtAnniversary.Text)
                            End If
                            tempcont.Update()
                            Me.chkOutlook.Text = tempcont.ItemId.ToString
                        Else
                            ' An id exists: that Outlook contact is loaded by its numeric id and
                            ' overwritten. Dates whose boxes are unchecked are written as
                            ' Date.MinValue, the same value Edit_Contact reads as no date.
                            Try
                                Dim tempcont As Contact = PimItem.FromItemId(New ItemId(CInt(Me.chkOutlook.Text)))
                                tempcont.LastName = Me.txtLastName.Text
                                tempcont.FirstName = Me.txtFirstName.Text
                                tempcont.FileAs = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                                If Me.chkBirth.Checked Then
                                    tempcont.Birthday = CDate(Me.txtBirthday.Text)
                                Else
                                    tempcont.Birthday = Date.MinValue
                                End If
                                If Me.chkAnni.Checked Then
                                    tempcont.Anniversary = CDate(Me.txtAnniversary.Text)
                                Else
                                    tempcont.Anniversary = Date.MinValue
                                End If
                                tempcont.Update()
                            Catch ex As Exception
                                ' Any failure loading or updating the linked contact lands here.
                                ' Yes creates a replacement Outlook contact and stores its id; No
                                ' unlinks the contact, so fldOID is saved empty.
                                If System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgQ_NoContact"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                                    Dim tempcont As Contact = frmMain.clsPO.PO.Contacts.Items.AddNew
                                    tempcont.LastName = Me.txtLastName.Text
                                    tempcont.FirstName = Me.txtFirstName.Text
                                    tempcont.FileAs = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                                    If Me.chkBirth.Checked Then
                                        tempcont.Birthday = CDate(Me.txtBirthday.Text)
                                    End If
                                    If Me.chkAnni.Checked Then
                                        tempcont.Anniversary = CDate(Me.txtAnniversary.Text)
                                    End If
                                    tempcont.Update()
                                    Me.chkOutlook.Text = tempcont.ItemId.ToString
                                Else
                                    Me.chkOutlook.Checked = False
                                    Me.chkOutlook.Text = ""
                                End If
                            End Try
                        End If
                    End If
                    ' Database Datensatz updaten/eintragen
                    frmMain.dset.AcceptChanges()
                    ' The contact's database row is opened with an optimistic lock and overwritten
                    ' field by field. The same values are then copied into the dataset row, so
                    ' both hold the same contact data.
                    Dim rs As Recordset
                    rs = New Recordset
                    Dim strSQL As String
                    strSQL = "SELECT * FROM tblContacts WHERE fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'"
                    With rs
                        .Open(strSQL, intConDatabase, LockType.Optimistic)
                        .MoveFirst()
                        ' fldFileAs uses the same "Last, First" form as the Outlook FileAs; last
                        ' name Smith and first name Anna give "Smith, Anna".
                        .Fields("fldFileAs").Value = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                        .Fields("fldLastName").Value = Me.txtLastName.Text
                        .Fields("fldFirstName").Value = Me.txtFirstName.Text
                        ' A checked date stores the date text and the appointment id from
                        ' chkBirth.Text. An unchecked one stores DBNull and an empty id, so the
                        ' contact no longer refers to a birthday appointment.
                        If Me.chkBirth.Checked Then
                            .Fields("fldBDayAppID").Value = Me.chkBirth.Text
                            .Fields("fldBirthday").Value = Me.txtBirthday.Text
                        Else
                            .Fields("fldBirthday").Value = DBNull.Value
                            .Fields("fldBDayAppID").Value = ""
                        End If
                        If Me.chkAnni.Checked Then
                            .Fields("fldAnniAppID").Value = Me.chkAnni.Text
                            .Fields("fldAnniversary").Value = Me.txtAnniversary.Text
                        Else
                            .Fields("fldAnniversary").Value = DBNull.Value
                            .Fields("fldAnniAppID").Value = ""
                        End If
                        ' chkOutlook.Text is empty when the contact is not linked, so fldOID holds
                        ' an empty string, which Edit_Contact reads as unlinked.
                        .Fields("fldOID").Value = chkOutlook.Text
                        ' fldReminderSet follows the appointment list: one shown appointment gives
                        ' True, an empty list gives False.
                        If Me.advContApp.DataRows.Count > 0 Then
                            .Fields("fldReminderSet").Value = True
                        Else
                            .Fields("fldReminderSet").Value = False
                        End If
                        .Update()
                    End With
                    rs.Close()
                    ' Dataset aktualisieren
                    Dim tempFoundRow As Data.DataRow
                    ' The dataset copy is found by the same id; index 0 takes the first match.
                    tempFoundRow = frmMain.dset.Tables("tblContacts").Select("fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'")(0)
                    tempFoundRow.Item("fldFileAs") = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                    tempFoundRow.Item("fldLastName") = Me.txtLastName.Text
                    tempFoundRow.Item("fldFirstName") = Me.txtFirstName.Text
                    If Me.chkBirth.Checked Then
                        tempFoundRow.Item("fldBirthday") = Me.txtBirthday.Text
                    Else
                        tempFoundRow.Item("fldBirthday") = DBNull.Value
                    End If
                    If Me.chkAnni.Checked Then
                        tempFoundRow.Item("fldAnniversary") = Me.txtAnniversary.Text
                    Else
                        tempFoundRow.Item("fldAnniversary") = DBNull.Value
                    End If
                    tempFoundRow.Item("fldOID") = Me.chkOutlook.Text
                    If Me.advContApp.DataRows.Count > 0 Then
                        tempFoundRow.Item("fldReminderSet") = True
                    Else
                        tempFoundRow.Item("fldReminderSet") = False
                    End If
                    frmMain.dset.AcceptChanges()
                    ' Passes the dataset's tblContacts to the shared adapter frmMain.daaAll.
                    frmMain.daaAll.Update(frmMain.dset, "tblContacts")
                    SaveCont = True
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                    SaveCont = False
                End Try
            Else
                'Kontakt in Outlook eintragen
                Try
                    ' New mode: an Outlook contact is created only when chkOutlook is checked, and
                    ' its id goes into chkOutlook.Text for fldOID below.
                    If Me.chkOutlook.Checked Then
                        Dim tempcont As Contact = frmMain.clsPO.PO.Contacts.Items.AddNew
                        tempcont.LastName = Me.txtLastName.Text
                        tempcont.FirstName = Me.txtFirstName.Text
                        tempcont.FileAs = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                        If Me.chkBirth.Checked Then
                            tempcont.Birthday = CDate(Me.txtBirthday.Text)
                        End If
                        If Me.chkAnni.Checked Then
                            tempcont.Anniversary = CDate(Me.txtAnniversary.Text)
                        End If
                        tempcont.Update()
                        Me.chkOutlook.Text = tempcont.ItemId.ToString
                    End If
                    ' Database Datensatz eintragen
                    frmMain.dset.AcceptChanges()
                    Dim rs As Recordset
                    Dim strSQL As String
                    rs = New Recordset
                    strSQL = "SELECT * FROM tblContacts WHERE fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'"
                    ' A fresh GUID string from DBaseHandling becomes the new contact id in both
                    ' the database and the dataset.
                    Dim strCurrContID As String = DBaseHandling.GetGuid()
                    With rs
                        .Open(strSQL, intConDatabase, LockType.Optimistic)
                        ' AddNew appends a row through the Recordset. Dates are written only when
                        ' checked, and the appointment id fields are left unset because a new
                        ' contact has no appointments yet.
                        .AddNew()
                        .Fields("fldFileAs").Value = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                        .Fields("fldLastName").Value = Me.txtLastName.Text
                        .Fields("fldFirstName").Value = Me.txtFirstName.Text
                        If Me.chkBirth.Checked Then
                            .Fields("fldBirthday").Value = Me.txtBirthday.Text
                        End If
                        If Me.chkAnni.Checked Then
                            .Fields("fldAnniversary").Value = Me.txtAnniversary.Text
                        End If
                        .Fields("fldContID").Value = strCurrContID
                        .Fields("fldOID").Value = Me.chkOutlook.Text
                        If Me.advContApp.DataRows.Count > 0 Then
                            .Fields("fldReminderSet").Value = True
                        Else
                            .Fields("fldReminderSet").Value = False
                        End If
                        .Update()
                    End With
                    rs.Close()
                    ' Dataset updaten
                    Dim tempNewRow As Data.DataRow = frmMain.dset.Tables("tblContacts").NewRow
                    tempNewRow.Item("fldFileAs") = Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                    tempNewRow.Item("fldLastName") = Me.txtLastName.Text
                    tempNewRow.Item("fldFirstName") = Me.txtFirstName.Text
                    If Me.chkBirth.Checked Then
                        tempNewRow.Item("fldBirthday") = Me.txtBirthday.Text
                    End If
                    If Me.chkAnni.Checked Then
                        tempNewRow.Item("fldAnniversary") = Me.txtAnniversary.Text
                    End If
                    tempNewRow.Item("fldContID") = strCurrContID
                    tempNewRow.Item("fldOID") = Me.chkOutlook.Text
                    If Me.advContApp.DataRows.Count > 0 Then
                        tempNewRow.Item("fldReminderSet") = True
                    Else
                        tempNewRow.Item("fldReminderSet") = False
                    End If
                    frmMain.dset.Tables("tblContacts").Rows.Add(tempNewRow)
                    frmMain.dset.AcceptChanges()
                    frmMain.daaAll.Update(frmMain.dset, "tblContacts")
                    SaveCont = True
                    ' Switches the form to edit mode with the new id. Edit_Contact, the
                    ' appointment dialogs and any further SaveCont now work on this record instead
                    ' of inserting another one.
                    frmMain.swEditCont = True
                    frmMain.swCurrContID = strCurrContID
                Catch ex As Exception
                    System.Windows.Forms.MessageBox.Show(ex.Message)
                    SaveCont = False
                End Try
            End If
        End If
    End Function
    ''' <summary>
    ''' Hides the soft input panel and sets swAbort so the Closing handler closes without saving.
    ''' </summary>
    Private Sub menIt_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menIt_Cancel.Click
        If Me.SIP.Enabled Then
            Me.SIP.Enabled = False
        End If
        Me.swAbort = True
        frmMain.BringToFront()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves when the form closes, unless swAbort is set. An open picker is folded back first so
    ''' its date is saved. For a new contact with a birthday or anniversary, the first close attempt
    ''' is stopped and pnlDefApp is shown; its OK button sets swMakeDefault and closes again, which
    ''' then reaches the save. A failed save cancels the close and keeps the form open.
    ''' </summary>
    Private Sub frm_EditCont_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not Me.swAbort Then
            If Me.dtPickerAnni.Visible Then
                Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
                Me.chkAnni.Checked = True
                Me.chkAnni.Enabled = True
                Me.txtAnniversary.Visible = True
                Me.dtPickerAnni.Visible = False
                Me.Focus()
            ElseIf Me.dtPickerBirth.Visible Then
                Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
                Me.chkBirth.Checked = True
                Me.chkBirth.Enabled = True
                Me.txtBirthday.Visible = True
                Me.dtPickerBirth.Visible = False
                Me.Focus()
            End If
            '
            ' Uebertrag naechste Termin
            If Not frmMain.swEditCont AndAlso (Me.chkAnni.Checked = True Or Me.chkBirth.Checked = True) AndAlso swMakeDefault = False Then
                If Me.chkAnni.Checked = True Then
                    ' Only dates that are set can be offered as default appointments.
                    Me.chBxDefAppAnniversary.Enabled = True
                Else
                    Me.chBxDefAppAnniversary.Enabled = False
                End If
                If Me.chkBirth.Checked = True Then
                    Me.chBxDefAppBirthday.Enabled = True
                Else
                    Me.chBxDefAppBirthday.Enabled = False
                End If
                If Me.SIP.Enabled Then
                    Me.SIP.Enabled = False
                End If
                ' A form taller than wide places the panel near the top left; otherwise it sits at
                ' the top, further right. A form 240 wide and 320 high uses (9, 35); one 320 wide
                ' and 240 high uses (50, 1).
                If Me.Height > Me.Width Then
                    Me.pnlDefApp.Location = New Point(9, 35)
                Else
                    Me.pnlDefApp.Location = New Point(50, 1)
                End If
                Me.pnlDefApp.Visible = True
                Me.pnlDefApp.BringToFront()
                ' Cancelling keeps the form open while the panel waits for an answer.
                e.Cancel = True
                Exit Sub
            Else
                If (SaveCont()) Then
                    ' After the first save the form is in edit mode and swCurrContID holds the new
                    ' id. If the panel was confirmed with at least one box ticked, the default
                    ' appointments are created for that id.
                    If Me.swMakeDefault AndAlso (Me.chBxDefAppAnniversary.Checked Or Me.chBxDefAppBirthday.Checked) Then
                        ' Edit_Contact reloads the appointment IDs from the new row, which has
                        ' none yet, so it runs before the new IDs are put into chkBirth and chkAnni.
                        Edit_Contact(frmMain.swCurrContID)
                        ' Each Make function creates the yearly Outlook appointment and its
                        ' tblAppointments row and returns the new event id, which goes into the
                        ' checkbox Text. The picker values they read were set by Edit_Contact from
                        ' the stored dates.
                        If Me.chBxDefAppBirthday.Checked Then
                            Me.chkBirth.Text = MakeDefaultAppBDay(frmMain.swCurrContID)
                        End If
                        If Me.chBxDefAppAnniversary.Checked Then
                            Me.chkAnni.Text = MakeDefaultAppAnni(frmMain.swCurrContID)
                        End If
                        ' Reloading the list makes its row count non-zero, so the second SaveCont
                        ' stores fldReminderSet True together with the new ids in chkBirth.Text
                        ' and chkAnni.Text.
                        LoadAppointments(frmMain.swCurrContID)
                        SaveCont()
                    End If
                    ' Presses the main form's contacts button, then looks for the saved contact in
                    ' advL_Birthdays by the id in cell 4 and passes its index to
                    ' frmMain.ShowDetails. The loop stops at the first match and does nothing when
                    ' there is none.
                    frmMain.cmdContacts.PerformClick()
                    Dim cCurrentDataRow As Resco.Controls.Row
                    For Each cCurrentDataRow In frmMain.advL_Birthdays.DataRows
                        If cCurrentDataRow.Item(4) = frmMain.swCurrContID Then
                            frmMain.swCurrIdxAdvCont = frmMain.advL_Birthdays.DataRows.IndexOf(cCurrentDataRow)
                            frmMain.ShowDetails(True, frmMain.swCurrIdxAdvCont, frmMain.swCurrContID)
                            Exit For
                        End If
                    Next
                    If Me.SIP.Enabled Then
                        Me.SIP.Enabled = False
                    End If
                Else
                    ' The save failed, for example because a name is empty. The message is shown
                    ' and the close is cancelled so the user can correct the fields.
                    System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    e.Cancel = True
                End If
            End If
        End If
        ' The soft input panel is switched off on every path, including cancelled closes.
        If Me.SIP.Enabled Then
            Me.SIP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles taps in the appointment list by row template. Tapping a collapsed row (template 0)
    ''' expands it and collapses the previously expanded one. Tapping an expanded row (template 1)
    ''' collapses, edits or deletes it, and the header (template 2) adds an appointment.
    ''' frmMain.swCurrIdxAdvApp holds the index of the expanded row, or -1, and frmMain.swCurrAppID
    ''' holds its Outlook id.
    ''' </summary>
    Private Sub advContApp_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles advContApp.CellClick, _
                                                                                                              advContApp.HeaderClick
        If e.DataRow.TemplateIndex = 0 Then
            ' The previously expanded row is collapsed first, using the Outlook id that
            ' ShowDetailsAppointment stored in its cell 7, so only one row is expanded at a time.
            If Not frmMain.swCurrIdxAdvApp = -1 Then
                ShowDetailsAppointment(False, frmMain.swCurrIdxAdvApp, CType(Me.advContApp.DataRows.Item(frmMain.swCurrIdxAdvApp).Item(7), String))
            End If
            ' Expanding fails when the Outlook appointment is gone. ShowDetailsAppointment has
            ' then already removed the record and rebuilt the list, so nothing is selected.
            If ShowDetailsAppointment(True, e.RowIndex, CType(e.DataRow.Item(1), String)) Then
                e.DataRow.Selected = True
                frmMain.swCurrIdxAdvApp = e.RowIndex
                frmMain.swCurrAppID = CType(e.DataRow.Item(1), String)
            Else
                frmMain.swCurrIdxAdvApp = -1
                frmMain.swCurrAppID = ""
            End If
        ElseIf e.DataRow.TemplateIndex = 1 Then
            ' Cells 1 and 10 collapse the row back to its short form and clear the selection.
            If e.CellIndex = 1 Then
                ShowDetailsAppointment(False, frmMain.swCurrIdxAdvApp, CType(Me.advContApp.DataRows.Item(frmMain.swCurrIdxAdvApp).Item(7), String))
                frmMain.swCurrIdxAdvApp = -1
                frmMain.swCurrAppID = ""
            ElseIf e.CellIndex = 10 Then
                ShowDetailsAppointment(False, frmMain.swCurrIdxAdvApp, CType(Me.advContApp.DataRows.Item(frmMain.swCurrIdxAdvApp).Item(7), String))
                frmMain.swCurrIdxAdvApp = -1
                frmMain.swCurrAppID = ""
            ElseIf e.CellIndex = 2 Then
                'Reminder editieren
                frmMain.swEditApp = True
                ' Cell 2 opens frm_EditApp with swEditApp True. Edit_Contact then reloads the form
                ' and list, which also resets the expanded index through LoadAppointments.
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim tempEditApp As New frm_EditApp
                tempEditApp.ShowDialog()
                Edit_Contact(frmMain.swCurrContID)
                frmMain.swEditApp = False
                Me.BringToFront()
            ElseIf e.CellIndex = 3 Then
                'Reminder loeschen
                With int_pW_LanguageText
                    ' Cell 3 deletes the selected appointment after confirmation, using the id
                    ' saved when the row was expanded; Edit_Contact then rebuilds the list without
                    ' it.
                    If System.Windows.Forms.MessageBox.Show(.getMessage("msgQ_DelAppointment"), .getMessage("msgCapt_Delete"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        DeleteAppointment(frmMain.swCurrAppID, frmMain.swCurrContID)
                        Edit_Contact(frmMain.swCurrContID)
                        frmMain.swCurrIdxAdvApp = -1
                    End If
                End With

            Else
                'Reminder editieren
                frmMain.swEditApp = True
                ' Any other cell of an expanded row also opens the appointment for editing.
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim tempEditApp As New frm_EditApp
                tempEditApp.ShowDialog()
                Edit_Contact(frmMain.swCurrContID)
                frmMain.swEditApp = False
                Me.BringToFront()

            End If
        ElseIf e.DataRow.TemplateIndex = 2 Then
            ' Header cell 1 adds an appointment. The steps match cmdNewApp_Click, which stands in
            ' for the hidden header in landscape. An open picker is closed first so SaveCont reads
            ' its date.
            If e.CellIndex = 1 Then
                If Me.dtPickerAnni.Visible Then
                    Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
                    Me.chkAnni.Checked = True
                    Me.chkAnni.Enabled = True
                    Me.txtAnniversary.Visible = True
                    Me.dtPickerAnni.Visible = False
                    Me.Focus()
                ElseIf Me.dtPickerBirth.Visible Then
                    Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
                    Me.chkBirth.Checked = True
                    Me.chkBirth.Enabled = True
                    Me.txtBirthday.Visible = True
                    Me.dtPickerBirth.Visible = False
                    Me.Focus()
                End If
                'Neuen app anlegen
                If frmMain.swEditCont = False Then
                    'neuen Kontakt in DB eintragen
                    If SaveCont() Then
                        ' A new contact is stored before frm_EditApp opens; SaveCont sets
                        ' swEditCont and swCurrContID for it. frmMain.swFirstApp records whether
                        ' the contact had no appointments yet; an empty list gives True.
                        If Me.advContApp.DataRows.Count = 0 Then
                            frmMain.swFirstApp = True
                        Else
                            frmMain.swFirstApp = False
                        End If
                        frmMain.swEditCont = True
                        frmMain.swEditApp = False
                        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                        Dim tempEditApp As New frm_EditApp
                        ' The form is reloaded only when the dialog returns OK.
                        If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            Edit_Contact(frmMain.swCurrContID)
                        End If
                        frmMain.swEditApp = False
                        Me.BringToFront()
                    Else
                        System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    ' Existing contact: no save runs first, so unsaved field changes are not
                    ' stored before the dialog opens.
                    If Me.advContApp.DataRows.Count = 0 Then
                        frmMain.swFirstApp = True
                    Else
                        frmMain.swFirstApp = False
                    End If
                    frmMain.swEditApp = False
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Dim tempEditApp As New frm_EditApp
                    If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Edit_Contact(frmMain.swCurrContID)
                    End If
                    frmMain.swEditApp = False
                    Me.BringToFront()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list row at CurrRowIndex with an expanded (template 1) or collapsed (template
    ''' 0) row built from the Outlook appointment with id AppOID, and returns True. If that
    ''' appointment cannot be loaded, its record is removed from the dataset and the database
    ''' instead, the list is rebuilt and False is returned.
    ''' </summary>
    Private Function ShowDetailsAppointment(ByVal Expand As Boolean, ByVal CurrRowIndex As Integer, ByVal AppOID As String) As Boolean

        Dim tempAppo As Appointment
        ' The id is stored as a decimal string and converted back with CInt, so a non-numeric id
        ' ends up in the same Catch as a missing appointment.
        Try
            tempAppo = PimItem.FromItemId(New ItemId(CInt(AppOID)))
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_NoAppointment"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            'appointment aus DB löschen
            Dim tempFoundRow As Data.DataRow
            ' Delete followed by AcceptChanges removes the row from the dataset table at once, so
            ' the count of remaining appointments below no longer includes it.
            tempFoundRow = frmMain.dset.Tables("tblAppointments").Select("fldAppOID = '" & SqlEscape(AppOID) & "'")(0)
            tempFoundRow.Delete()
            frmMain.dset.AcceptChanges()

            'Aus Datenbank kicken
            Dim strSQL As String
            Dim rs As Recordset
            ' The same appointment is removed from the database; MoveFirst positions on the
            ' matching row before Delete.
            strSQL = "SELECT * FROM tblAppointments WHERE fldAppOID = '" & SqlEscape(AppOID) & "'"

            rs = New Recordset
            With rs
                .Open(strSQL, intConDatabase, LockType.Optimistic)
                .MoveFirst()
                .Delete()
            End With
            rs.Close()

            Dim foundrows As Data.DataRow()
            ' With no appointment left for the contact, fldReminderSet is set False in both the
            ' database and the dataset. This matches SaveCont, which stores True only while the
            ' list has rows.
            foundrows = frmMain.dset.Tables("tblAppointments").Select("fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'")
            If foundrows.Length = 0 Then
                strSQL = "SELECT * FROM tblContacts WHERE fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'"

                rs = New Recordset
                With rs
                    .Open(strSQL, intConDatabase, LockType.Optimistic)
                    .MoveFirst()
                    .Fields("fldReminderSet").Value = False
                    .Update()
                End With
                rs.Close()

                tempFoundRow = frmMain.dset.Tables("tblContacts").Select("fldContID = '" & SqlEscape(frmMain.swCurrContID) & "'")(0)
                tempFoundRow.Item("fldReminderSet") = False
                frmMain.dset.AcceptChanges()

            End If

            ' The list is rebuilt without the removed appointment and no row counts as expanded;
            ' the caller treats False as nothing selected.
            LoadAppointments(frmMain.swCurrContID)
            frmMain.swCurrIdxAdvApp = -1
            Return False
        End Try

        If Expand Then
            ' Expanded row layout: cell 1 subject; cells 2, 3 and 5 image indexes; cell 4 the date
            ' text; cell 6 the next reminder time; cell 8 the reminder lead time; cell 7 the
            ' Outlook id used to collapse the row again; cell 9 left empty. Cells 2 and 3 are the
            ' edit and delete targets in advContApp_CellClick.
            Dim tempAdvRow As New Resco.Controls.Row(1, 1, 10)
            tempAdvRow.Item(1) = tempAppo.Subject
            tempAdvRow.Item(2) = 5
            tempAdvRow.Item(3) = 6
            ' All-day events show the localised AllDay text and the start as day number and full
            ' month name. Timed events show the culture's month-and-day pattern followed by the
            ' start and end times.
            If tempAppo.AllDayEvent Then
                tempAdvRow.Item(4) = int_pW_LanguageText.getMessage("AllDay") & " " & Format(tempAppo.Start, "dd. MMMM")
            Else
                tempAdvRow.Item(4) = Format(tempAppo.Start, "M") & " " & Format(tempAppo.Start, "Short Time") & "-" & Format(tempAppo.End, "Short Time")
            End If
            tempAdvRow.Item(5) = 7
            If tempAppo.ReminderSet Then
                ' ReminderMinutesBeforeStart becomes a TimeSpan, and the reminder time is the
                ' start minus that span.
                Dim tempRemdrTimeSpan As TimeSpan = TimeSpan.FromMinutes(tempAppo.ReminderMinutesBeforeStart)
                Dim RemindDate As DateTime
                RemindDate = tempAppo.Start()
                RemindDate = RemindDate.Subtract(tempRemdrTimeSpan)
                ' The reminder is moved into the current year and, if that moment has already
                ' passed, into the next one, so a yearly appointment shows its coming reminder. A
                ' start at 08:00 with a 90-minute lead gives 06:30 on that day this year, or next
                ' year if already past. Through AddYears, a leap day becomes the 28th in a
                ' non-leap year.
                RemindDate = RemindDate.AddYears(Now.Year - RemindDate.Year)
                If RemindDate > Now Then
                    tempAdvRow.Item(6) = Format(RemindDate, "Short Date") & " " & int_pW_LanguageText.getMessage("HourAt") & " " & Format(RemindDate, "Short Time")
                Else
                    RemindDate = RemindDate.AddYears(1)
                    tempAdvRow.Item(6) = Format(RemindDate, "Short Date") & " " & int_pW_LanguageText.getMessage("HourAt") & " " & Format(RemindDate, "Short Time")
                End If
                ' Builds the lead text from the non-zero parts of the span. 10080 minutes is 7
                ' days and gives "7 Days Before" in the current language. 90 minutes gives " 1
                ' Hours 30 Minutes Before" with a leading space, because only the days part is
                ' added without one.
                Dim temprem As String = ""
                If Not tempRemdrTimeSpan.Days = 0 Then
                    temprem &= CStr(tempRemdrTimeSpan.Days) & " " & int_pW_LanguageText.getMessage("Days")
                End If
                If Not tempRemdrTimeSpan.Hours = 0 Then
                    temprem &= " " & CStr(tempRemdrTimeSpan.Hours) & " " & int_pW_LanguageText.getMessage("Hours")
                End If
                If Not tempRemdrTimeSpan.Minutes = 0 Then
                    temprem &= " " & CStr(tempRemdrTimeSpan.Minutes) & " " & int_pW_LanguageText.getMessage("Minutes")
                End If
                temprem &= " " & int_pW_LanguageText.getMessage("Before")
                tempAdvRow.Item(8) = temprem
                tempAdvRow.Item(9) = ""
            Else
                ' Without a reminder, only cell 6 is filled, with the localised NoReminder text.
                tempAdvRow.Item(6) = int_pW_LanguageText.getMessage("NoReminder")
            End If
            tempAdvRow.Item(7) = tempAppo.ItemId.ToString
            ' RemoveAt followed by Insert at the same index swaps the row in place, and
            ' EnsureVisible scrolls to it.
            Me.advContApp.DataRows.RemoveAt(CurrRowIndex)
            Me.advContApp.DataRows.Insert(CurrRowIndex, tempAdvRow)
            Me.advContApp.EnsureVisible(CurrRowIndex)
        Else
            ' The collapsed row has the same two cells as those built by LoadAppointments, with
            ' the Outlook subject in place of the stored fldText.
            Dim tempAdvRow As New Resco.Controls.Row(0, 0, 2)
            tempAdvRow.Item(0) = tempAppo.Subject
            tempAdvRow.Item(1) = tempAppo.ItemId.ToString
            Me.advContApp.DataRows.RemoveAt(CurrRowIndex)
            Me.advContApp.DataRows.Insert(CurrRowIndex, tempAdvRow)
            Me.advContApp.EnsureVisible(CurrRowIndex)
        End If
        Return True
    End Function

    Private Sub cmdAddApp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Removes an appointment from the dataset, the database and Outlook, and clears the contact's
    ''' fldReminderSet when it was the last one. It returns True once it gets through, and errors
    ''' propagate to the caller. Outlook is handled last, so if the id cannot be loaded, the local
    ''' records have already been deleted.
    ''' </summary>
    Private Function DeleteAppointment(ByVal AppID As String, ByVal currCont As String) As Boolean
        'AppID in dataset suchen und aus DB Kicken
        Dim tempFoundRow As Data.DataRow
        ' Index 0 takes the first dataset row with this Outlook id. AcceptChanges right after
        ' Delete removes it from the table, so the count below excludes it.
        tempFoundRow = frmMain.dset.Tables("tblAppointments").Select("fldAppOID = '" & SqlEscape(AppID) & "'")(0)
        tempFoundRow.Delete()
        frmMain.dset.AcceptChanges()
        'Aus Datenbank kicken
        Dim strSQL As String
        strSQL = "SELECT * FROM tblAppointments WHERE fldAppOID = '" & SqlEscape(AppID) & "'"
        Dim rs As Recordset
        rs = New Recordset
        With rs
            .Open(strSQL, intConDatabase, LockType.Optimistic)
            .MoveFirst()
            .Delete()
        End With
        rs.Close()
        'Reminder-Setting checken
        Dim foundrows As Data.DataRow()
        ' With no appointment left for currCont, fldReminderSet is set False in the database and
        ' the dataset, the same rule SaveCont applies.
        foundrows = frmMain.dset.Tables("tblAppointments").Select("fldContID = '" & SqlEscape(currCont) & "'")
        If foundrows.Length = 0 Then
            strSQL = "SELECT * FROM tblContacts WHERE fldContID = '" & SqlEscape(currCont) & "'"
            rs = New Recordset
            With rs
                .Open(strSQL, intConDatabase, LockType.Optimistic)
                .MoveFirst()
                .Fields("fldReminderSet").Value = False
                .Update()
            End With
            rs.Close()

            tempFoundRow = frmMain.dset.Tables("tblContacts").Select("fldContID = '" & SqlEscape(currCont) & "'")(0)
            tempFoundRow.Item("fldReminderSet") = False
            frmMain.dset.AcceptChanges()

        End If
        ' The Outlook item is loaded from the numeric id string and deleted.
        Dim tempAppo As Appointment
        tempAppo = PimItem.FromItemId(New ItemId(CInt(AppID)))
        tempAppo.Delete()
        Return True
    End Function

    ''' <summary>
    ''' Creates a birthday appointment through frm_EditApp. The dialog is pre-filled with the
    ''' txt_BirthdayOf text plus "Last, First" as subject, the birthday picker's value as start and
    ''' one hour later as end. Nothing happens while the birthday box is unchecked. An open picker
    ''' is folded back first so the date is current.
    ''' </summary>
    Private Sub cmdAddBDayApp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddBDayApp.Click
        'Bday Datepicker schlißt wieder
        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.txtAnniversary.Visible = True
            Me.dtPickerAnni.Visible = False
            Me.Focus()
        ElseIf Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
            Me.chkBirth.Checked = True
            Me.chkBirth.Enabled = True
            Me.txtBirthday.Visible = True
            Me.dtPickerBirth.Visible = False
            Me.Focus()
        End If
        If Me.chkBirth.Checked Then
            'Neuen app anlegen
            If frmMain.swEditCont = False Then
                'neuen Kontakt in DB eintragen
                If SaveCont() Then
                    ' A new contact is saved first, as in the header handler, and on OK
                    ' Edit_Contact reloads the form and list.
                    If Me.advContApp.DataRows.Count = 0 Then
                        frmMain.swFirstApp = True
                    Else
                        frmMain.swFirstApp = False
                    End If
                    frmMain.swEditCont = True
                    frmMain.swEditApp = False
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Dim tempEditApp As New frm_EditApp
                    tempEditApp.tempSubjString = int_pW_LanguageText.getMessage("txt_BirthdayOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                    ' A picker value without a time of day gives a start at 00:00 and an end at
                    ' 01:00 on that date.
                    tempEditApp.currStartTime = Me.dtPickerBirth.Value
                    tempEditApp.currEndTime = Me.dtPickerBirth.Value.AddHours(1)
                    If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Edit_Contact(frmMain.swCurrContID)
                    End If
                    frmMain.swEditApp = False
                    Me.BringToFront()
                Else
                    System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                If Me.advContApp.DataRows.Count = 0 Then
                    frmMain.swFirstApp = True
                Else
                    frmMain.swFirstApp = False
                End If
                frmMain.swEditApp = False
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim tempEditApp As New frm_EditApp
                tempEditApp.tempSubjString = int_pW_LanguageText.getMessage("txt_BirthdayOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                tempEditApp.currStartTime = Me.dtPickerBirth.Value
                tempEditApp.currEndTime = Me.dtPickerBirth.Value.AddHours(1)
                If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Edit_Contact(frmMain.swCurrContID)
                End If
                frmMain.swEditApp = False
                Me.BringToFront()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same flow for the anniversary, using the anniversary picker and the txt_AnniversaryOf
    ''' subject. Nothing happens while chkAnni is unchecked.
    ''' </summary>
    Private Sub cmdAddAnniApp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddAnniApp.Click

        'Anniv Datepicker schlißt wieder
        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.txtAnniversary.Visible = True
            Me.dtPickerAnni.Visible = False
            Me.Focus()
        ElseIf Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
            Me.chkBirth.Checked = True
            Me.chkBirth.Enabled = True
            Me.txtBirthday.Visible = True
            Me.dtPickerBirth.Visible = False
            Me.Focus()
        End If
        'Neuen app anlegen
        If Me.chkAnni.Checked Then
            If frmMain.swEditCont = False Then
                'neuen Kontakt in DB eintragen
                If SaveCont() Then
                    If Me.advContApp.DataRows.Count = 0 Then
                        frmMain.swFirstApp = True
                    Else
                        frmMain.swFirstApp = False
                    End If
                    frmMain.swEditCont = True
                    frmMain.swEditApp = False
                    System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                    Dim tempEditApp As New frm_EditApp
                    tempEditApp.tempSubjString = int_pW_LanguageText.getMessage("txt_AnniversaryOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                    tempEditApp.currStartTime = Me.dtPickerAnni.Value
                    tempEditApp.currEndTime = Me.dtPickerAnni.Value.AddHours(1)
                    If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ' On OK only the appointment list is rebuilt, unlike the birthday handler,
                        ' so the fields keep what the user typed.
                        LoadAppointments(frmMain.swCurrContID)
                    End If
                    frmMain.swEditApp = False
                    Me.BringToFront()
                Else
                    System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                End If
            Else
                If Me.advContApp.DataRows.Count = 0 Then
                    frmMain.swFirstApp = True
                Else
                    frmMain.swFirstApp = False
                End If
                frmMain.swEditApp = False
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim tempEditApp As New frm_EditApp
                tempEditApp.tempSubjString = int_pW_LanguageText.getMessage("txt_AnniversaryOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
                tempEditApp.currStartTime = Me.dtPickerAnni.Value
                tempEditApp.currEndTime = Me.dtPickerAnni.Value.AddHours(1)
                If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    LoadAppointments(frmMain.swCurrContID)
                End If
                frmMain.swEditApp = False
                Me.BringToFront()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Capitalises the last name as it is typed. A lone first letter becomes upper case, and once
    ''' the text is longer than three characters, a letter typed right after a space or hyphen is
    ''' upper-cased. "van d" becomes "van D" and "Mey-s" becomes "Mey-S". Texts of two or three
    ''' characters are not checked, so "a b" stays as it is.
    ''' </summary>
    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        If Me.txtLastName.Text.Length = 1 Then
            Me.txtLastName.Text = Me.txtLastName.Text.ToUpper
            ' Replacing Text moves the caret, so it is put back at the end for further typing.
            Me.txtLastName.SelectionStart = Me.txtLastName.Text.Length
        ElseIf Me.txtLastName.Text.Length > 3 Then
            Dim tmpString As String = Me.txtLastName.Text
            ' The second-to-last character is the one before the letter just typed. Only the last
            ' character is changed, so earlier parts of pasted text are not capitalised.
            Dim tmpChar As String = tmpString.Substring(tmpString.Length - 2, 1)
            If tmpChar = " " Then
                tmpString = tmpString.Substring(0, tmpString.Length - 1) & tmpString.Substring(tmpString.Length - 1, 1).ToUpper
                Me.txtLastName.Text = tmpString
                Me.txtLastName.SelectionStart = Me.txtLastName.Text.Length
            ElseIf tmpChar = "-" Then
                tmpString = tmpString.Substring(0, tmpString.Length - 1) & tmpString.Substring(tmpString.Length - 1, 1).ToUpper
                Me.txtLastName.Text = tmpString
                Me.txtLastName.SelectionStart = Me.txtLastName.Text.Length
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same capitalisation rule for the first name. Typing "anna-m" ends as "Anna-M": the first
    ''' letter is raised at length 1 and the m at length 6.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        If Me.txtFirstName.Text.Length = 1 Then
            Me.txtFirstName.Text = Me.txtFirstName.Text.ToUpper
            Me.txtFirstName.SelectionStart = Me.txtFirstName.Text.Length
        ElseIf Me.txtFirstName.Text.Length > 3 Then
            Dim tmpString As String = Me.txtFirstName.Text
            Dim tmpChar As String = tmpString.Substring(tmpString.Length - 2, 1)
            If tmpChar = " " Then
                tmpString = tmpString.Substring(0, tmpString.Length - 1) & tmpString.Substring(tmpString.Length - 1, 1).ToUpper
                Me.txtFirstName.Text = tmpString
                Me.txtFirstName.SelectionStart = Me.txtFirstName.Text.Length
            ElseIf tmpChar = "-" Then
                tmpString = tmpString.Substring(0, tmpString.Length - 1) & tmpString.Substring(tmpString.Length - 1, 1).ToUpper
                Me.txtFirstName.Text = tmpString
                Me.txtFirstName.SelectionStart = Me.txtFirstName.Text.Length
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates a yearly, all-day Outlook appointment on the birthday picker's date with a 7-day
    ''' reminder. It then records it in tblAppointments, in the database and the dataset, with a new
    ''' GUID event id, fldAppOID holding the Outlook item id and fldDefApp True. The event id is
    ''' returned and also put into chkBirth.Text.
    ''' </summary>
    Private Function MakeDefaultAppBDay(ByVal ContID As String) As String

        Dim tempAppBDay As Appointment
        ' AddNew on the Appointments collection of frmMain.clsPO.PO gives the item that Update
        ' later stores in Outlook.
        tempAppBDay = frmMain.clsPO.PO.Appointments.Items.AddNew()
        tempAppBDay.RecurrencePattern.RecurrenceType = RecurrenceType.Yearly
        tempAppBDay.Subject = int_pW_LanguageText.getMessage("txt_BirthdayOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
        tempAppBDay.Location = ""
        tempAppBDay.AllDayEvent = True
        ' Start and end are the picker's date at 08:00. The pattern starts there, has no end date
        ' and repeats on the same month and day; a picker date on the 14th of month 5 gives
        ' MonthOfYear 5 and DayOfMonth 14.
        Dim tempDate As DateTime = New DateTime(Me.dtPickerBirth.Value.Year, Me.dtPickerBirth.Value.Month, Me.dtPickerBirth.Value.Day, 8, 0, 0)
        tempAppBDay.Start = tempDate
        tempAppBDay.End = tempDate
        tempAppBDay.RecurrencePattern.PatternStartDate = tempDate
        tempAppBDay.RecurrencePattern.NoEndDate = True
        tempAppBDay.RecurrencePattern.PatternStartTime = tempDate
        tempAppBDay.RecurrencePattern.MonthOfYear = CType(tempDate.Month, Month)
        tempAppBDay.RecurrencePattern.DayOfMonth = tempDate.Day
        tempAppBDay.ReminderSet = True
        tempAppBDay.ReminderDialog = True
        tempAppBDay.ReminderSoundFile = ""
        ' 7 days are 7 × 24 × 60 = 10080 minutes before the start.
        tempAppBDay.ReminderMinutesBeforeStart = CInt((New TimeSpan(7, 0, 0, 0)).TotalMinutes)
        tempAppBDay.BusyStatus = BusyStatus.Busy
        tempAppBDay.Sensitivity = Sensitivity.Normal
        tempAppBDay.Categories = ""
        tempAppBDay.Update()
        ' Update has already run at this point, so the item id written to fldAppOID below is read
        ' from the stored appointment.
        Dim EventId As String = DBaseHandling.GetGuid()
        Dim tempNewRow As Data.DataRow = frmMain.dset.Tables("tblAppointments").NewRow
        Dim strSQL As String
        Dim rs As Recordset
        strSQL = "SELECT * FROM tblAppointments"
        rs = New Recordset
        With rs
            ' The Recordset is opened on the whole table and used only to append one row with
            ' AddNew.
            .Open(strSQL, intConDatabase, LockType.Optimistic)
            .AddNew()
            .Fields("fldEventID").Value = EventId
            .Fields("fldContID").Value = ContID
            .Fields("fldText").Value = tempAppBDay.Subject
            .Fields("fldAppOID").Value = tempAppBDay.ItemId.ToString
            .Fields("fldDefApp").Value = True
            .Update()
        End With
        rs.Close()

        tempNewRow.Item("fldEventID") = EventId
        tempNewRow.Item("fldContID") = ContID
        tempNewRow.Item("fldText") = tempAppBDay.Subject
        tempNewRow.Item("fldAppOID") = tempAppBDay.ItemId.ToString
        tempNewRow.Item("fldDefApp") = True
        ' The same values go into the dataset, so LoadAppointments, which the Closing handler
        ' calls next, lists the appointment.
        frmMain.dset.Tables("tblAppointments").Rows.Add(tempNewRow)

        Me.chkBirth.Text = EventId
        Return EventId
    End Function

    ''' <summary>
    ''' Same default appointment for the anniversary picker's date with the txt_AnniversaryOf
    ''' subject. Here the Appointment is created with New instead of through the Outlook collection,
    ''' and PatternEndDate is also set.
    ''' </summary>
    Private Function MakeDefaultAppAnni(ByVal ContID As String) As String
        Dim tempAppAnni As New Appointment
        Dim tempRecurr As Recurrence
        tempRecurr = tempAppAnni.RecurrencePattern
        tempRecurr.RecurrenceType = RecurrenceType.Yearly
        With frmMain.clsPO
            tempAppAnni.Subject = int_pW_LanguageText.getMessage("txt_AnniversaryOf") & Me.txtLastName.Text & ", " & Me.txtFirstName.Text
            tempAppAnni.Location = ""
            tempAppAnni.AllDayEvent = True
            Dim tempDate As DateTime = New DateTime(Me.dtPickerAnni.Value.Year, Me.dtPickerAnni.Value.Month, Me.dtPickerAnni.Value.Day, 8, 0, 0)
            tempAppAnni.Start = tempDate
            tempAppAnni.End = tempDate
            tempRecurr.PatternStartDate = tempDate
            tempRecurr.PatternEndDate = tempDate
            ' Set after the end date, which would otherwise end the series.
            tempRecurr.NoEndDate = True
            tempRecurr.MonthOfYear = CType(tempDate.Month, Month)
            tempRecurr.DayOfMonth = tempDate.Day
            tempAppAnni.ReminderSet = True
            tempAppAnni.ReminderDialog = True
            tempAppAnni.ReminderSoundFile = ""
            tempAppAnni.ReminderMinutesBeforeStart = CInt((New TimeSpan(7, 0, 0, 0)).TotalMinutes)
            tempAppAnni.BusyStatus = BusyStatus.Busy
            tempAppAnni.Sensitivity = Sensitivity.Normal
            tempAppAnni.Categories = ""
        End With
        Dim EventId As String = DBaseHandling.GetGuid()
        ' Update and the database and dataset writes run in one Try. Any error there is caught and
        ' ignored, and the generated event id is returned either way, while chkAnni.Text is set
        ' only when all of them succeeded.
        Try
            tempAppAnni.Update()

            Dim tempNewRow As Data.DataRow = frmMain.dset.Tables("tblAppointments").NewRow
            Dim strSQL As String
            Dim rs As Recordset

            strSQL = "SELECT * FROM tblAppointments"
            rs = New Recordset
            With rs
                .Open(strSQL, intConDatabase, LockType.Optimistic)
                .AddNew()
                .Fields("fldEventID").Value = EventId
                .Fields("fldContID").Value = ContID
                .Fields("fldText").Value = tempAppAnni.Subject
                .Fields("fldAppOID").Value = tempAppAnni.ItemId.ToString
                .Fields("fldDefApp").Value = True
                .Update()
            End With
            rs.Close()

            tempNewRow.Item("fldEventID") = EventId
            tempNewRow.Item("fldContID") = ContID
            tempNewRow.Item("fldText") = tempAppAnni.Subject
            tempNewRow.Item("fldAppOID") = tempAppAnni.ItemId.ToString
            tempNewRow.Item("fldDefApp") = True
            frmMain.dset.Tables("tblAppointments").Rows.Add(tempNewRow)

            Me.chkAnni.Text = EventId
        Catch ex As Exception

        End Try

        Return EventId
    End Function
    ''' <summary>
    ''' Hides the panel and unticks both choices. swMakeDefault stays False, so closing again shows
    ''' the panel again.
    ''' </summary>
    Private Sub cmdDefAppCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefAppCancel.Click
        Me.pnlDefApp.Visible = False
        Me.chBxDefAppAnniversary.Checked = False
        Me.chBxDefAppBirthday.Checked = False
    End Sub

    ''' <summary>
    ''' Marks the panel as answered and closes again; the Closing handler now saves and creates the
    ''' ticked default appointments.
    ''' </summary>
    Private Sub cmdDefAppSubmit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDefAppSubmit.Click
        Me.swMakeDefault = True
        Me.pnlDefApp.Visible = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Lays out the form by its height-to-width ratio. Above 0.75 and below 1 gives a 227-wide
    ''' panel, and 1 or above a 240-wide portrait layout. 0.75 and below gives a 320x188 landscape
    ''' layout: the Outlook controls move to the right, the list is shorter and has no header, and
    ''' cmdNewApp is shown. Heights over widths of 320/240, 240/240 and 240/320 give 1.33 and 1
    ''' (both portrait) and exactly 0.75 (landscape).
    ''' </summary>
    Private Sub frm_EditCont_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        'Panel ein-/ausblenden
        If (Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1 Then
            Me.pnlEditCont.Size = New Size(227, 270)
            Me.lblIntoOutlook.Size = New Size(100, 16)
            Me.lblIntoOutlook.Location = New Point(8, 126)
            Me.chkOutlook.Location = New Point(112, 127)
            Me.cmdOpenInOutlook.Location = New Point(150, 118)
            Me.pnlFields.Location = New Point(112, 24)
            Me.advContApp.Size = New Size(227, 118)
            Me.advContApp.Location = New Point(0, 152)
            Me.cmdNewApp.Visible = False
            Me.advContApp.ShowHeader = True
        ElseIf (Me.Height / Me.Width) >= 1 Then
            Me.pnlEditCont.Size = New Size(240, 270)
            Me.lblIntoOutlook.Size = New Size(100, 16)
            Me.lblIntoOutlook.Location = New Point(8, 126)
            Me.chkOutlook.Location = New Point(112, 127)
            Me.cmdOpenInOutlook.Location = New Point(163, 118)
            Me.pnlFields.Location = New Point(112, 24)
            Me.advContApp.Size = New Size(240, 118)
            Me.advContApp.Location = New Point(0, 152)
            Me.cmdNewApp.Visible = False
            Me.advContApp.ShowHeader = True
        Else
            Me.pnlEditCont.Size = New Size(320, 188)
            Me.lblIntoOutlook.Size = New Size(72, 32)
            Me.lblIntoOutlook.Location = New Point(244, 24)
            Me.chkOutlook.Location = New Point(244, 56)
            Me.cmdOpenInOutlook.Location = New Point(244, 84)
            Me.pnlFields.Location = New Point(112, 24)
            Me.advContApp.Size = New Size(240, 72)
            Me.advContApp.Location = New Point(0, 116)
            ' In landscape the header row with the new-appointment cell is hidden, so cmdNewApp
            ' offers the same action.
            Me.cmdNewApp.Visible = True
            Me.advContApp.ShowHeader = False
        End If
    End Sub

    ''' <summary>
    ''' Adds an appointment with the same steps as the header cell in advContApp_CellClick. It folds
    ''' back an open picker and saves a new contact first. It then sets swFirstApp from whether the
    ''' list is empty, opens frm_EditApp and reloads with Edit_Contact on OK.
    ''' </summary>
    Private Sub cmdNewApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewApp.Click
        If Me.dtPickerAnni.Visible Then
            Me.txtAnniversary.Text = Format(Me.dtPickerAnni.Value, "Short Date")
            Me.chkAnni.Checked = True
            Me.chkAnni.Enabled = True
            Me.txtAnniversary.Visible = True
            Me.dtPickerAnni.Visible = False
            Me.Focus()
        ElseIf Me.dtPickerBirth.Visible Then
            Me.txtBirthday.Text = Format(Me.dtPickerBirth.Value, "Short Date")
            Me.chkBirth.Checked = True
            Me.chkBirth.Enabled = True
            Me.txtBirthday.Visible = True
            Me.dtPickerBirth.Visible = False
            Me.Focus()
        End If
        'Neuen app anlegen
        If frmMain.swEditCont = False Then
            'neuen Kontakt in DB eintragen
            If SaveCont() Then
                If Me.advContApp.DataRows.Count = 0 Then
                    frmMain.swFirstApp = True
                Else
                    frmMain.swFirstApp = False
                End If
                frmMain.swEditCont = True
                frmMain.swEditApp = False
                System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
                Dim tempEditApp As New frm_EditApp
                If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Edit_Contact(frmMain.swCurrContID)
                End If
                frmMain.swEditApp = False
                Me.BringToFront()
            Else
                System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_SaveData"), int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
            End If
        Else
            If Me.advContApp.DataRows.Count = 0 Then
                frmMain.swFirstApp = True
            Else
                frmMain.swFirstApp = False
            End If
            frmMain.swEditApp = False
            System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            Dim tempEditApp As New frm_EditApp
            If tempEditApp.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Edit_Contact(frmMain.swCurrContID)
            End If
            frmMain.swEditApp = False
            Me.BringToFront()
        End If
    End Sub

End Class

' Edits one appointment in the PocketOutlook store and keeps a matching row in the tblAppointments
' table and in frmMain's DataSet. Load either reads an existing item through EditApp (when
' frmMain.swEditApp is set) or starts a new one from currStartTime, currEndTime and
' tempSubjString, which the caller may set before showing the form. Date pickers and combo boxes
' sit over read-only placeholder text boxes, and most click and focus handlers call
' SwitchInvisible to close whichever is open. SwitchInvisible also rebuilds currStartTime,
' currEndTime and currReminderSpan from the controls through GetStartTime and GetEndTime. Closing
' the form by any route except Cancel runs SwitchInvisible and then SaveAppointment, and a failed
' save keeps the form open.
Option Explicit On

Imports InTheHand.AdoceNet
Imports InTheHand.WindowsMobile
Imports InTheHand.WindowsMobile.PocketOutlook

''' <summary>
''' The form holds its working values in the fields below and reads and writes frmMain's swEditApp,
''' swCurrAppID, swCurrContID, swFirstApp, clsPO and dset, so those must be set up before the form
''' is shown.
''' </summary>
Public Class frm_EditApp
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " PublicVariables "

    ''' <summary>
    ''' Start of the appointment. For a new item a caller may preset it before Load; after that
    ''' GetStartTime rebuilds it from the date picker and the time boxes.
    ''' </summary>
    Public currStartTime As Date = Date.Now()
    ''' <summary>
    ''' End of the appointment, one hour after creation by default. It is rebuilt by GetEndTime in
    ''' the same places as currStartTime.
    ''' </summary>
    Public currEndTime As Date = Date.Now.AddHours(1)
    ''' <summary>
    ''' Reminder lead time. SwitchInvisible computes it from the number and unit fields only while
    ''' the reminder box is checked, and SaveAppointment turns it into whole minutes.
    ''' </summary>
    Dim currReminderSpan As TimeSpan
    ''' <summary>
    ''' Text box whose text timerSelect_Tick selects. It must be set before the timer is enabled,
    ''' and it must be an MwTextBox because the tick casts it to one.
    ''' </summary>
    Dim swActTextbox As Windows.Forms.Control
    Dim swLoaded As Boolean = False
    ''' <summary>
    ''' True when the loaded appointment was recurring. rdioNone_Click checks it before resetting
    ''' the hour boxes.
    ''' </summary>
    Dim swGotPattern As Boolean = False
    ''' <summary>
    ''' Set only by the Cancel menu item, so the Closing handler can tell a cancel from any other
    ''' close and skip saving.
    ''' </summary>
    Dim swAbort As Boolean = False
    ''' <summary>
    ''' Subject preset for a new appointment. When it is not empty, Load defaults the new item to a
    ''' yearly all-day event instead of a timed one.
    ''' </summary>
    Public tempSubjString As String = ""

#End Region

#Region " Ereignisse "

    '\\ Formular wird geladen
    Private Sub frm_EditApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions come from the language table by key. The "*" on the subject label marks the one
        ' field SaveAppointment refuses to leave empty.
        With mod_Main.int_pW_LanguageText
            lblEditApp.Text = .getMessage("lbl_EditApp")
            lblSubject.Text = .getMessage("lbl_Subject") & "*"
            lblAlldayEvent.Text = .getMessage("lbl_AllDayEvent")
            lblStart.Text = .getMessage("lbl_Start")
            lblEnds.Text = .getMessage("lbl_Ends")
            lblRecurrence.Text = .getMessage("lbl_Recurrence")
            rdioYearly.Text = .getMessage("lbl_Yearly")
            rdioNone.Text = .getMessage("lbl_None")
            lblReminder.Text = .getMessage("lbl_Reminder")
            menIt_Cancel.Text = .getMessage("cmd_Cancel")
            lblOpenInOutlook.Text = .getMessage("lbl_OpenAppInOutlook")
            cmdOpenApp.Text = .getMessage("cmd_Open")
            ' The units are added in the order minutes, hours, days, and the indices 0, 1 and 2
            ' are what FillcBxTimeSpanInt, SwitchInvisible and EditApp test for.
            cBxTimeSpanType.Items.Add(.getMessage("lst_Minutes"))
            cBxTimeSpanType.Items.Add(.getMessage("lst_Hours"))
            cBxTimeSpanType.Items.Add(.getMessage("lst_Days"))
            ' Setting index 0 raises SelectedIndexChanged, which fills cbxTimeSpanInt with the
            ' minutes list.
            cBxTimeSpanType.SelectedIndex = 0
            ' The number list is filled by then, so index 3 selects "15". Its SelectedIndexChanged
            ' copies that into txtTimeSpanInt, making the default reminder 15 minutes.
            cbxTimeSpanInt.SelectedIndex = 3
        End With
        With frmMain
            pnlEditApp.BackColor = frmMain.wkBackColor
            txtEndDate.BackColor = .wkBackColor
            txtSTHour.BackColor = .wkBackColor
            txtSTHour.TextAlign = ContentAlignment.TopRight
            txtST_Dev.BackColor = .wkBackColor
            txtSTMin.BackColor = .wkBackColor
            lblST_TT.BackColor = .wkBackColor
            txtETHour.BackColor = .wkBackColor
            txtETHour.TextAlign = ContentAlignment.TopRight
            txtET_Dev.BackColor = .wkBackColor
            txtETMin.BackColor = .wkBackColor
            lblET_TT.BackColor = .wkBackColor
            txtStartDate.BackColor = .wkBackColor
            txtSubject.BackColor = .wkBackColor
            txtTimeSpanInt.BackColor = .wkBackColor
            txtTimeSpanType.BackColor = .wkBackColor
            chbxAllDayEvent.BackColor = .wkBackColor
            cmdOpenApp.BackColor = .wkButtonColor
            cmdOpenApp.Image = .imgLst_Buttons.Images(2)
            cmdOpenApp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
            ' The pickers show only the culture's short date, the same text that ToShortDateString
            ' puts into the placeholder boxes that replace them.
            dtAppStartDate.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Custom
            dtAppStartDate.CustomFormat = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
            dtAppEndDate.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Custom
            dtAppEndDate.CustomFormat = System.Globalization.DateTimeFormatInfo.CurrentInfo.ShortDatePattern
        End With

        ' Editing reads everything from the stored item. A new item is built from the public
        ' start, end and subject fields instead.
        If frmMain.swEditApp = True Then
            EditApp(frmMain.swCurrAppID)
        Else
            ' The pickers take the full date and time, while the placeholder boxes show only the
            ' date part.
            dtAppStartDate.Value = currStartTime
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            dtAppEndDate.Value = currEndTime
            txtSubject.Text = tempSubjString
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            ' The unit and number fields stay hidden because the reminder box is cleared just
            ' below. Clearing it raises chBxReminder_CheckStateChanged, which hides them too.
            txtTimeSpanType.Visible = False
            txtTimeSpanInt.Visible = False
            rdioNone.Checked = True
            chBxReminder.Checked = False

            ' With no preset subject the item becomes a timed appointment with rounded times. A
            ' preset subject makes it a yearly all-day entry with the time boxes hidden.
            If txtSubject.Text = "" Then
                chbxAllDayEvent.Checked = False
                ' NewTime True rounds the minutes, so a start of 14:10 shows as 14:30.
                FillTimeBoxes(currStartTime, currEndTime, True)
                ShowTimeBoxes(True)
            Else
                rdioYearly.Checked = True
                chbxAllDayEvent.Checked = True
                ShowTimeBoxes(False)
            End If
        End If
        swLoaded = True
        ' Puts back the normal cursor in place of any wait cursor set by earlier code.
        Cursor.Current = Cursors.Default
    End Sub

    '\\ Bearbeiten abbrechen und zurück zur Hauptmaske
    Private Sub menIt_Cancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menIt_Cancel.Click
        ' SIP is the soft input panel, and it is hidden before the form goes away.
        If SIP.Enabled = True Then SIP.Enabled = False
        ' swAbort is set before Close, so the Closing handler sees it and does not save.
        swAbort = True
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '\\ "Ganztägiges Ereignis" wurde angeklickt
    Private Sub chbxAllDayEvent_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbxAllDayEvent.CheckStateChanged

        ' Taking focus away from any time box runs that box's LostFocus handler, which normalizes
        ' its text before the times are rebuilt.
        chbxAllDayEvent.Focus()
        ' Checked hides the time boxes. Unchecked shows them again and fills them from the current
        ' start and end, with the minutes rounded as for a new item.
        If chbxAllDayEvent.Checked = True Then
            ShowTimeBoxes(False)
        Else
            ShowTimeBoxes(True)
            FillTimeBoxes(currStartTime, currEndTime, True)
        End If
        ' SwitchInvisible rebuilds currStartTime and currEndTime. With all-day checked,
        ' GetStartTime ignores the boxes and uses a fixed time on the picker's date.
        SwitchInvisible()

    End Sub

    '\\ Die Controls für die Zeiteingabe un- oder sichtbar machen
    Private Sub ShowTimeBoxes(ByVal Visible As Boolean)
        ' Shows or hides the hour, separator, minute, AM/PM and border controls for both start and
        ' end together. It also shows the AM/PM labels that FillTimeBoxes may have hidden.
        txtSTHour.Visible = Visible
        txtST_Dev.Visible = Visible
        txtSTMin.Visible = Visible
        lblST_TT.Visible = Visible
        txtSTBorder.Visible = Visible
        txtETHour.Visible = Visible
        txtET_Dev.Visible = Visible
        txtETMin.Visible = Visible
        lblET_TT.Visible = Visible
        txtETBorder.Visible = Visible
    End Sub

    '\\ Die Zeitboxen füllen
    Private Sub FillTimeBoxes(ByVal StartTime As Date, ByVal EndTime As Date, ByVal NewTime As Boolean)
        If NewTime = True Then
            ' A short time longer than five characters means the culture appends an AM/PM
            ' designator: "2:15 PM" has 7 characters, while "14:15" has 5. The hour box gets the
            ' text before the colon, so 2:15 PM gives "2".
            If StartTime.ToShortTimeString().Length > 5 Then
                txtSTHour.Text = StartTime.ToShortTimeString().Split(":"c)(0)
                ' Rounding keeps the hour and only sets the minutes: 9:10 becomes 9:30 and 9:45
                ' becomes 9:00.
                If StartTime.Minute < 30 Then
                    txtSTMin.Text = "30"
                Else
                    txtSTMin.Text = "00"
                End If
                txtETHour.Text = EndTime.ToShortTimeString().Split(":"c)(0)
                If EndTime.Minute < 30 Then
                    txtETMin.Text = "30"
                Else
                    txtETMin.Text = "00"
                End If
                txtSTBorder.Width = 67
                txtETBorder.Width = 67
                lblST_TT.Visible = True
                lblET_TT.Visible = True
                ' The "tt" format gives the culture's AM or PM designator for the date.
                lblST_TT.Text = Format(StartTime, "tt")
                lblET_TT.Text = Format(EndTime, "tt")
            Else
                txtSTHour.Text = StartTime.ToShortTimeString().Split(":"c)(0)
                If StartTime.Minute < 30 Then
                    txtSTMin.Text = "30"
                Else
                    txtSTMin.Text = "00"
                End If
                txtETHour.Text = EndTime.ToShortTimeString().Split(":"c)(0)
                If EndTime.Minute < 30 Then
                    txtETMin.Text = "30"
                Else
                    txtETMin.Text = "00"
                End If

                ' In the 24-hour layout the labels are emptied as well as hidden, so GetStartTime
                ' and GetEndTime append nothing after the seconds.
                lblST_TT.Text = ""
                lblST_TT.Visible = False
                lblET_TT.Text = ""
                lblET_TT.Visible = False
                txtSTBorder.Width = 40
                txtETBorder.Width = 40
            End If
        Else
            If StartTime.ToShortTimeString().Length > 5 Then
                txtSTHour.Text = StartTime.ToShortTimeString().Split(":"c)(0)
                ' Editing keeps the exact minutes: a stored 10:05 shows "05".
                txtSTMin.Text = Format(StartTime, "mm")
                txtETHour.Text = EndTime.ToShortTimeString().Split(":"c)(0)
                txtETMin.Text = Format(EndTime, "mm")
                txtSTBorder.Width = 67
                txtETBorder.Width = 67
                lblST_TT.Visible = True
                lblET_TT.Visible = True
                lblST_TT.Text = Format(StartTime, "tt")
                lblET_TT.Text = Format(EndTime, "tt")
            Else
                txtSTHour.Text = StartTime.ToShortTimeString().Split(":"c)(0)
                txtSTMin.Text = Format(StartTime, "mm")
                txtETHour.Text = EndTime.ToShortTimeString().Split(":"c)(0)
                txtETMin.Text = Format(EndTime, "mm")
                lblST_TT.Text = ""
                lblST_TT.Visible = False
                lblET_TT.Text = ""
                lblET_TT.Visible = False
                txtSTBorder.Width = 40
                txtETBorder.Width = 40
            End If
        End If
    End Sub

    '\\ Das Control für Startdatum hat den Fokus bekommen
    Private Sub txtStartDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartDate.GotFocus

        ' Focus on the placeholder opens the start picker. If the end picker is still open, it is
        ' closed first and the end is checked against the start.
        If dtAppEndDate.Visible = True Then
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            Dim compDate As Integer = Date.Compare(currStartTime, currEndTime)
            If compDate > 0 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                ' When the end is before the start, the end date is reset to one hour after the
                ' start date. The time boxes are refilled with start and start plus one hour, so
                ' 23:00 gives an end of 00:00.
                dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            End If

            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtEndDate.Visible = True
            dtAppEndDate.Visible = False
        End If

        ' The placeholder is swapped for the picker so the picker can take the input.
        txtStartDate.Visible = False
        dtAppStartDate.Visible = True
        dtAppStartDate.Focus()

        If SIP.Enabled = False Then SIP.Enabled = True

    End Sub

    '\\ Das Control für Enddatum hat den Fokus bekommen
    Private Sub txtEndDate_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndDate.GotFocus
        ' Opening the end picker while the start picker is open first moves the end to one hour
        ' after the chosen start, so a new start date carries the end date with it.
        If dtAppStartDate.Visible = True Then

            dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtStartDate.Visible = True
            dtAppStartDate.Visible = False
        End If
        txtEndDate.Visible = False
        dtAppEndDate.Visible = True
        dtAppEndDate.Focus()

        If SIP.Enabled = False Then SIP.Enabled = True

    End Sub

    '\\ Ein Item der Kombobox "cBxTimeSpanType" wurde ausgewählt
    Private Sub cBxTimeSpanType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBxTimeSpanType.SelectedIndexChanged
        ' The chosen unit is shown in the placeholder and the number list is rebuilt.
        ' txtTimeSpanInt keeps its text, so "45" stays and is then read in the new unit.
        cBxTimeSpanType.Visible = False
        txtTimeSpanType.Visible = True
        txtTimeSpanType.Text = Me.cBxTimeSpanType.Text
        FillcBxTimeSpanInt()
    End Sub

    '\\ Die txtTimeSpanType ist aktiv geworden
    Private Sub txtTimeSpanType_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeSpanType.GotFocus

        ' Opens the unit combo and closes the number combo and any open date picker. The date
        ' pickers are closed with the same steps SwitchInvisible uses, without the reminder
        ' calculation.
        cBxTimeSpanType.Focus()
        cBxTimeSpanType.Visible = True
        txtTimeSpanType.Visible = False
        cbxTimeSpanInt.Visible = False
        txtTimeSpanInt.Visible = True
        txtTimeSpanInt.BackColor = frmMain.wkBackColor
        txtTimeSpanInt.BorderColor = Color.Black
        txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.BottomLine

        If dtAppStartDate.Visible = True Then
            dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtStartDate.Visible = True
            dtAppStartDate.Visible = False
        End If

        If dtAppEndDate.Visible = True Then
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            Dim compDate As Integer = Date.Compare(currStartTime, currEndTime)
            If compDate > 0 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            End If
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtEndDate.Visible = True
            dtAppEndDate.Visible = False
        End If

    End Sub

    '\\ Erinnerung wurde angeklickt
    Private Sub chBxReminder_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chBxReminder.CheckStateChanged
        ' Focus moves to the check box first, so a time box that had focus is normalized before
        ' the pickers below are closed.
        chBxReminder.Focus()
        If chBxReminder.Checked = True Then
            txtTimeSpanInt.Visible = True
            txtTimeSpanType.Visible = True
        Else
            ' When the reminder is switched off, the number box also gets back its normal look in
            ' case its combo was open.
            txtTimeSpanInt.Visible = False
            txtTimeSpanType.Visible = False
            cbxTimeSpanInt.Visible = False
            txtTimeSpanInt.BackColor = frmMain.wkBackColor
            txtTimeSpanInt.BorderColor = Color.Black
            txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        End If

        If dtAppStartDate.Visible = True Then
            dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtStartDate.Visible = True
            dtAppStartDate.Visible = False
        End If

        If dtAppEndDate.Visible = True Then
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            Dim compDate As Integer = Date.Compare(currStartTime, currEndTime)
            If compDate > 0 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            End If
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtEndDate.Visible = True
            dtAppEndDate.Visible = False
        End If

    End Sub

    '\\ Ein Item der Kombobox "cbxTimeSpanInt" wurde ausgewählt
    Private Sub cbxTimeSpanInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxTimeSpanInt.SelectedIndexChanged
        ' The chosen number goes into the text box and the combo closes. The number box returns to
        ' its bottom-line look, which txtTimeSpanInt_GotFocus had swapped for white.
        cbxTimeSpanInt.Visible = False
        txtTimeSpanInt.Visible = True
        txtTimeSpanInt.BackColor = frmMain.wkBackColor
        txtTimeSpanInt.BorderColor = Color.Black
        txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        txtTimeSpanInt.Text = cbxTimeSpanInt.Text
    End Sub

    '\\ Die Startzeit des Termins holen
    Private Function GetStartTime() As Date

        If chbxAllDayEvent.Checked = True Then
            ' For all-day items, 12-hour cultures get 08:00 on the start date, written through a
            ' fixed date only to produce the culture's long time text. Other cultures get
            ' 00:00:00.
            If dtAppStartDate.Value.ToShortTimeString().Length > 5 Then
                Dim StartTime As New Date(2000, 1, 1, 8, 0, 0, 0, System.Globalization.CultureInfo.CurrentCulture.Calendar)
                GetStartTime = CDate(dtAppStartDate.Value.ToShortDateString() & " " & StartTime.ToLongTimeString())
            Else
                GetStartTime = CDate(dtAppStartDate.Value.ToShortDateString() & " 00:00:00")
            End If
        Else
            ' The AM/PM label is appended only while it is visible, so "2:30:00 PM" and "14:30:00
            ' " both parse.
            If lblST_TT.Visible = True Then
                GetStartTime = CDate(dtAppStartDate.Value.ToShortDateString() & " " & txtSTHour.Text & ":" & txtSTMin.Text & ":00 " & lblST_TT.Text)
            Else
                GetStartTime = CDate(dtAppStartDate.Value.ToShortDateString() & " " & txtSTHour.Text & ":" & txtSTMin.Text & ":00 ")
            End If
        End If

    End Function

    '\\ Das Ende des Termins holen
    Private Function GetEndTime() As Date
        If chbxAllDayEvent.Checked = True Then
            If dtAppEndDate.Value.ToShortTimeString().Length > 5 Then
                Dim EndTime As New Date(2000, 1, 1, 9, 0, 0, 0, System.Globalization.CultureInfo.CurrentCulture.Calendar)
                GetEndTime = CDate(dtAppEndDate.Value.ToShortDateString() & " " & EndTime.ToLongTimeString())
            Else
                GetEndTime = CDate(dtAppEndDate.Value.ToShortDateString() & " 01:00:00")
            End If
        Else
            If lblET_TT.Visible = True Then
                GetEndTime = CDate(dtAppEndDate.Value.ToShortDateString() & " " & txtETHour.Text & ":" & txtETMin.Text & ":00 " & lblET_TT.Text)
            Else
                GetEndTime = CDate(dtAppEndDate.Value.ToShortDateString() & " " & txtETHour.Text & ":" & txtETMin.Text & ":00 ")
            End If
        End If

    End Function

    '\\ Das Kombofeld "cbxTimeSpanInt" mit Items füllen
    Private Sub FillcBxTimeSpanInt()

        ' The list is cleared first, so repeated unit changes do not pile up entries.
        cbxTimeSpanInt.Items.Clear()

        ' Index 0 gives minute steps, 1 gives hours up to 18 and 2 gives days up to 21. Any other
        ' index, such as -1 with no unit selected, falls back to the minute list.
        Select Case cBxTimeSpanType.SelectedIndex
            Case 0
                With cbxTimeSpanInt.Items
                    .Add("1")
                    .Add("5")
                    .Add("10")
                    .Add("15")
                    .Add("20")
                    .Add("30")
                    .Add("45")
                End With
            Case 1
                With cbxTimeSpanInt.Items
                    .Add("1")
                    .Add("2")
                    .Add("3")
                    .Add("4")
                    .Add("5")
                    .Add("6")
                    .Add("9")
                    .Add("12")
                    .Add("15")
                    .Add("18")
                End With
            Case 2
                With cbxTimeSpanInt.Items
                    .Add("1")
                    .Add("2")
                    .Add("3")
                    .Add("4")
                    .Add("5")
                    .Add("6")
                    .Add("7")
                    .Add("10")
                    .Add("14")
                    .Add("21")
                End With
            Case Else
                With cbxTimeSpanInt.Items
                    .Add("1")
                    .Add("5")
                    .Add("10")
                    .Add("15")
                    .Add("20")
                    .Add("30")
                    .Add("45")
                End With
        End Select

    End Sub

    '\\ Das Control für Erinnerungszeitangabe Ganzzahl hat den Fokus bekommen
    Private Sub txtTimeSpanInt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTimeSpanInt.GotFocus
        Dim compDate As Integer

        ' Opens the number combo over the text box, gives the box a plain white look and starts
        ' the one-shot timer that selects its text after this event returns.
        cbxTimeSpanInt.Visible = True
        txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.None
        txtTimeSpanInt.BorderColor = Color.White
        txtTimeSpanInt.BackColor = Color.White
        swActTextbox = txtTimeSpanInt
        timerSelect.Enabled = True

        If dtAppStartDate.Visible = True Then
            dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtStartDate.Visible = True
            dtAppStartDate.Visible = False
        End If

        If dtAppEndDate.Visible = True Then
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            compDate = Date.Compare(currStartTime, currEndTime)
            If compDate > 0 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            End If
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtEndDate.Visible = True
            dtAppEndDate.Visible = False
        End If
    End Sub

    '\\ lblST_TT wurde angeklickt
    Private Sub lblST_TT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblST_TT.Click
        ' Flips the start between AM and PM by taking the designator of the time 12 hours later:
        ' 9:00 AM gives PM. Only the designator is used, and the date still comes from the picker,
        ' so a change across midnight does not move the day.
        currStartTime = currStartTime.AddHours(12)
        lblST_TT.Text = Format(currStartTime, "tt")
        currStartTime = GetStartTime()
        currEndTime = GetEndTime()
        ' The start picker gets the rebuilt start, and the end picker is moved to one hour later.
        dtAppStartDate.Value = currStartTime
        dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
        txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
        If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
        txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
        txtStartDate.Visible = True
        dtAppStartDate.Visible = False
        Me.SwitchInvisible()
    End Sub

    '\\ lblET_TT wurde angeklickt
    Private Sub lblET_TT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblET_TT.Click
        ' Flips only the end designator. SwitchInvisible's last two steps then rebuild currEndTime
        ' from the boxes and the new label.
        currEndTime = currEndTime.AddHours(12)
        lblET_TT.Text = Format(currEndTime, "tt")
        Me.SwitchInvisible()
    End Sub

    '\\ Den Text der Textbox anwählen
    Private Sub timerSelect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerSelect.Tick

        ' Runs once per focus change: SelectAll and then the timer turns itself off.
        DirectCast(swActTextbox, Mooseworks.MwTextBox).SelectAll()
        timerSelect.Enabled = False

    End Sub

    '\\ Eine der Zeit Textboxen hat den Fokus bekommen
    Private Sub txtBoxes_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSTMin.GotFocus, txtSTHour.GotFocus, txtETMin.GotFocus, txtETHour.GotFocus

        ' The four time boxes share this handler. The box that got focus becomes the one whose
        ' text the timer selects, so typing replaces it.
        swActTextbox = DirectCast(sender, Mooseworks.MwTextBox)
        timerSelect.Enabled = True
        SwitchInvisible()

        If SIP.Enabled = False Then SIP.Enabled = True
    End Sub

    '\\ Das txtETHour wurde verlassen
    Private Sub txtETHour_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtETHour.LostFocus
        ' Non-numeric text becomes "00". In 12-hour cultures (short time longer than five
        ' characters) hours above 12 become "12", and otherwise hours above 23 become "23", so
        ' "25" gives "23".
        Try
            Dim swText As Integer = CInt(DirectCast(sender, Mooseworks.MwTextBox).Text)

            If currStartTime.ToShortTimeString.Length > 5 Then
                If swText > 12 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "12"
            Else
                If swText > 23 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "23"
            End If
        Catch ex As Exception
            DirectCast(sender, Mooseworks.MwTextBox).Text = "00"
        End Try
        ' The end date is reset to one hour after the start date before the times are rebuilt.
        ' Only the date part of the picker reaches GetEndTime.
        dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
        currStartTime = GetStartTime()
        currEndTime = GetEndTime()
        txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
        txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
        txtStartDate.Visible = True
        dtAppStartDate.Visible = False

    End Sub

    '\\ Das txtETMin wurde verlassen
    Private Sub txtETMin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtETMin.LostFocus
        ' A single digit is padded, so "5" becomes "05", and values above 59 become "59".
        ' Non-numeric text becomes "00" through the exception from CInt.
        Try
            Dim swText As Integer = CInt(DirectCast(sender, Mooseworks.MwTextBox).Text)
            If DirectCast(sender, Mooseworks.MwTextBox).Text.Length < 2 Then DirectCast(sender, Mooseworks.MwTextBox).Text = DirectCast(sender, Mooseworks.MwTextBox).Text.PadLeft(2, "0"c)
            If swText > 59 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "59"
        Catch ex As Exception
            DirectCast(sender, Mooseworks.MwTextBox).Text = "00"
        End Try
        dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
        currStartTime = GetStartTime()
        currEndTime = GetEndTime()
        txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
        txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
        txtStartDate.Visible = True
        dtAppStartDate.Visible = False

    End Sub

    '\\ Die Maske wurde angeklickt
    Private Sub pnlEditApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlEditApp.Click
        ' The panel takes focus so any field that had it loses it, and SwitchInvisible then closes
        ' open pickers and combos.
        pnlEditApp.Focus()
        SwitchInvisible()
    End Sub

    '\\ txtSubject hat den Fokus bekommen
    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        ' The subject box also closes open pickers and shows the soft keyboard for typing.
        SwitchInvisible()
        If SIP.Enabled = False Then SIP.Enabled = True
    End Sub

    '// Die Auswahl des Feldes ist weg
    Private Sub cBxTimeSpanType_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cBxTimeSpanType.LostFocus

        ' Leaving the unit combo without a new choice still puts the placeholder back and rebuilds
        ' the number list for the current unit.
        cBxTimeSpanType.Visible = False
        txtTimeSpanType.Visible = True
        txtTimeSpanType.Text = Me.cBxTimeSpanType.Text
        FillcBxTimeSpanInt()

    End Sub

    '// Irgendein Label wurde angeklickt
    Private Sub lblEditApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblReminder.Click, lblRecurrence.Click, lblSubject.Click, lblStart.Click, lblEnds.Click, lblAlldayEvent.Click, lblEditApp.Click
        ' Clicking any caption takes focus away from the fields, just as a panel click does.
        DirectCast(sender, Windows.Forms.Label).Focus()
        Me.SwitchInvisible()
    End Sub

    '// Eine Wiederholungsoption wurde angeklickt
    Private Sub rdioNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdioNone.Click, rdioYearly.Click
        ' For an item loaded as recurring and not all-day, picking either recurrence option resets
        ' the hours to 08 and 09 and leaves the minutes unchanged.
        If swGotPattern = True Then
            If chbxAllDayEvent.Checked = False Then
                txtSTHour.Text = "08"
                txtETHour.Text = "09"
            End If
        End If
        Me.SwitchInvisible()
    End Sub

    ''' <summary>
    ''' Central step run by most handlers and by Closing before saving. It closes the number combo,
    ''' computes the reminder span, closes any open date picker with the end check, and always
    ''' rebuilds currStartTime and currEndTime last.
    ''' </summary>
    Private Sub SwitchInvisible()

        If chBxReminder.Checked = True Then
            cbxTimeSpanInt.Visible = False
            txtTimeSpanInt.Visible = True
            txtTimeSpanInt.BackColor = frmMain.wkBackColor
            txtTimeSpanInt.BorderColor = Color.Black
            txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
            ' Nothing resets the span to zero, which stays the value when no unit is selected.
            ' CDbl throws when the number box holds non-numeric text.
            currReminderSpan = Nothing
            Select Case cBxTimeSpanType.SelectedIndex
                Case 0
                    ' The number is read in the chosen unit: "2" with hours gives 120 minutes, and
                    ' "1" with days gives 1440.
                    currReminderSpan = TimeSpan.FromMinutes(CDbl(txtTimeSpanInt.Text))
                Case 1
                    currReminderSpan = TimeSpan.FromHours(CDbl(txtTimeSpanInt.Text))
                Case 2
                    currReminderSpan = TimeSpan.FromDays(CDbl(txtTimeSpanInt.Text))
            End Select
        End If

        If dtAppStartDate.Visible = True Then
            ' An open start picker means the start date may have changed. The end date follows it
            ' at one hour later, and the time boxes are refilled with start and start plus one
            ' hour.
            dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtStartDate.Visible = True
            dtAppStartDate.Visible = False
        End If

        If dtAppEndDate.Visible = True Then
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            Dim compDate As Integer = Date.Compare(currStartTime, currEndTime)
            ' When the end is before the start, the user is warned and the end date goes back to
            ' one hour after the start date.
            If compDate > 0 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
            End If
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtEndDate.Visible = True
            dtAppEndDate.Visible = False
        End If


        ' Rebuilt once more so both values match the controls after any reset above.
        currStartTime = GetStartTime()
        currEndTime = GetEndTime()

    End Sub

#End Region

#Region " Methoden "

    '\\ Die Daten speichern
    Private Function SaveAppointment() As Boolean

        ' An empty subject makes the save fail before anything is written. The Closing handler
        ' then shows the save error and keeps the form open.
        If txtSubject.Text = "" Then
            Return False
        Else
            currStartTime = GetStartTime()
            currEndTime = GetEndTime()

            'Prüfen ob das Enddatum vor dem Startdatum liegt
            If Date.Compare(currStartTime, currEndTime) = 1 Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_EndIsBeforeStart"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                currEndTime = currStartTime.AddHours(1)
                dtAppEndDate.Value = currEndTime
                If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currEndTime, False)
                Return False
            End If

            Try
                ' The current item id is kept because saving can give the item a new id, and the
                ' database rows must still be found by the old one.
                Dim swAppID As String = frmMain.swCurrAppID
                If frmMain.swEditApp = True Then
                    'Appointment bearbeiten

                    Dim _app As Appointment = CType(frmMain.clsPO.LoadOneItem(PimType.Appointment, frmMain.swCurrAppID), Appointment)
                    With frmMain.clsPO
                        _app.Subject = txtSubject.Text
                        ' Location, categories, busy status and sensitivity are overwritten on
                        ' every save, whatever the item held before.
                        _app.Location = ""
                        If chbxAllDayEvent.Checked = True Then
                            _app.AllDayEvent = True
                        Else
                            _app.AllDayEvent = False
                        End If
                        _app.Start = currStartTime
                        _app.End = currEndTime
                        If rdioNone.Checked = True Then
                            ' "None" removes any recurrence the item had. Any recurrence that is
                            ' kept is rebuilt as yearly on the start's month and day.
                            _app.RecurrencePattern.Clear()
                        Else
                            If rdioYearly.Checked = True Then
                                _app.RecurrencePattern.RecurrenceType = RecurrenceType.Yearly
                                _app.RecurrencePattern.PatternStartDate = currStartTime
                                _app.RecurrencePattern.PatternEndDate = currEndTime
                                ' Set after the end date, which would otherwise end the series.
                                _app.RecurrencePattern.NoEndDate = True
                                ' A start of 14 March gives a yearly pattern on month 3, day 14.
                                _app.RecurrencePattern.MonthOfYear = CType(currStartTime.Month, InTheHand.WindowsMobile.PocketOutlook.Month)
                                _app.RecurrencePattern.DayOfMonth = currStartTime.Day
                            End If
                        End If
                        If chBxReminder.Checked = True Then
                            _app.ReminderSet = True
                            _app.ReminderDialog = True
                            _app.ReminderSoundFile = ""
                            ' The minutes come from currReminderSpan, which the Closing handler's
                            ' SwitchInvisible call refreshed. CInt rounds any fraction.
                            _app.ReminderMinutesBeforeStart = CInt(currReminderSpan.TotalMinutes)
                        Else
                            _app.ReminderSet = False
                        End If
                        _app.BusyStatus = BusyStatus.Busy
                        _app.Sensitivity = Sensitivity.Normal
                        _app.Categories = ""

                    End With
                    ' Every branch makes the same Update call. A failed update returns False
                    ' before any database write.
                    If rdioNone.Checked = True Then
                        If swGotPattern = True Then
                            Try
                                _app.Update()
                            Catch ex As Exception
                                Return False
                            End Try
                        Else
                            Try
                                _app.Update()
                            Catch ex As Exception
                                Return False
                            End Try
                        End If
                    Else
                        Try
                            _app.Update()
                        Catch ex As Exception
                            Return False
                        End Try
                    End If

                    'In die Datenbank schreiben
                    '** In die tblAppointment schreiben
                    Dim dr As DataRow = frmMain.dset.Tables("tblAppointments").Select("fldAppOID = '" & swAppID & "'")(0)

                    ' Single quotes in the id are doubled so the SQL literal stays closed.
                    Dim swSQLStr1 As String = "SELECT * FROM tblAppointments WHERE fldAppOID = '" & Replace(swAppID, "'", "''") & "'"
                    Dim swRs As New Recordset

                    With swRs
                        ' The optimistic lock lets the single matching row be edited in place and
                        ' written back by Update.
                        .Open(swSQLStr1, intConDatabase, LockType.Optimistic)
                        .MoveFirst()
                        ' The stored id changes only when the save gave the item a new one.
                        If frmMain.swCurrAppID <> _app.ItemId.ToString Then
                            .Fields("fldAppOID").Value = _app.ItemId.ToString
                        End If
                        .Fields("fldText").Value = _app.Subject
                        .Update()
                    End With
                    swRs.Close()

                    If frmMain.swCurrAppID <> _app.ItemId.ToString Then
                        dr("fldAppOID") = _app.ItemId.ToString
                    End If
                    dr("fldText") = _app.Subject
                    ' Later saves and the Open button now address the saved item.
                    frmMain.swCurrAppID = _app.ItemId.ToString
                    Return True
                Else
                    'Appointment speichern
                    Dim _app As New Appointment
                    With frmMain.clsPO
                        _app.Subject = txtSubject.Text
                        _app.Location = ""
                        If chbxAllDayEvent.Checked = True Then
                            _app.AllDayEvent = True
                        Else
                            _app.AllDayEvent = False
                        End If
                        _app.Start = currStartTime
                        _app.End = currEndTime
                        If rdioNone.Checked = True Then
                            _app.RecurrencePattern.Clear()
                        Else
                            If rdioYearly.Checked = True Then
                                _app.RecurrencePattern.RecurrenceType = RecurrenceType.Yearly
                                _app.RecurrencePattern.PatternStartDate = currStartTime
                                _app.RecurrencePattern.PatternEndDate = currEndTime
                                ' Set after the end date, which would otherwise end the series.
                                _app.RecurrencePattern.NoEndDate = True
                                _app.RecurrencePattern.MonthOfYear = CType(currStartTime.Month, InTheHand.WindowsMobile.PocketOutlook.Month)
                                _app.RecurrencePattern.DayOfMonth = currStartTime.Day
                            End If
                        End If
                        If chBxReminder.Checked = True Then
                            _app.ReminderSet = True
                            _app.ReminderDialog = True
                            _app.ReminderSoundFile = ""
                            _app.ReminderMinutesBeforeStart = CInt(currReminderSpan.TotalMinutes)
                        Else
                            _app.ReminderSet = False
                        End If
                        _app.BusyStatus = BusyStatus.Busy
                        _app.Sensitivity = Sensitivity.Normal
                        _app.Categories = ""

                    End With

                    If rdioNone.Checked = True Then
                        Try
                            _app.Update()
                        Catch ex As Exception
                            Return False
                        End Try
                    Else
                        Try
                            _app.Update()
                        Catch ex As Exception
                            Return False
                        End Try
                    End If

                    'In die Datenbank schreiben
                    '** In die tblAppointment schreiben
                    Dim dr As DataRow = frmMain.dset.Tables("tblAppointments").NewRow()

                    ' The whole table is opened only so AddNew can append a row.
                    Dim swSQLStr1 As String = "SELECT * FROM tblAppointments"
                    Dim swRs As New Recordset
                    ' Each new link row gets a fresh key from DBaseHandling.GetGuid, which goes
                    ' into both the table and the cached row.
                    Dim swEventID As String = DBaseHandling.GetGuid()

                    With swRs
                        .Open(swSQLStr1, intConDatabase, LockType.Optimistic)

                        .AddNew()
                        .Fields("fldEventID").Value = swEventID
                        .Fields("fldContID").Value = frmMain.swCurrContID
                        .Fields("fldText").Value = _app.Subject
                        ' The PocketOutlook id is stored as text, and the edit path and the Open
                        ' button look the item up by that text.
                        .Fields("fldAppOID").Value = _app.ItemId.ToString

                        .Update()
                    End With
                    swRs.Close()

                    ' The same values go into a new row in frmMain's DataSet so its copy matches
                    ' the table without a reload.
                    dr("fldEventID") = swEventID
                    dr("fldContID") = frmMain.swCurrContID
                    dr("fldText") = _app.Subject
                    dr("fldAppOID") = _app.ItemId.ToString
                    frmMain.dset.Tables("tblAppointments").Rows.Add(dr)

                    'Die Beschreibung vom Kontakt ändern
                    If frmMain.swFirstApp = True Then

                        ' On the contact's first appointment (frmMain.swFirstApp), fldReminderSet
                        ' is set on the contact in both the table and the DataSet.
                        swSQLStr1 = "SELECT * FROM tblContacts WHERE fldContID = '" & Replace(frmMain.swCurrContID, "'", "''") & "'"
                        swRs = New Recordset

                        With swRs
                            .Open(swSQLStr1, intConDatabase, LockType.Optimistic)

                            .MoveFirst()
                            .Fields("fldReminderSet").Value = True

                            .Update()
                        End With
                        swRs.Close()

                        dr = frmMain.dset.Tables("tblContacts").Select("fldContID = '" & frmMain.swCurrContID & "'")(0)
                        dr("fldReminderSet") = True


                        ' AcceptChanges marks every pending row change in the DataSet as
                        ' unchanged. It runs only on this first-appointment path.
                        frmMain.dset.AcceptChanges()
                        ' The flag is cleared so later saves skip the contact update.
                        frmMain.swFirstApp = False

                    End If

                    frmMain.swCurrAppID = _app.ItemId.ToString
                    Return True
                End If
            Catch ex As Exception
                ' Any error in this block is shown with its own text and the save fails. Closing
                ' then adds its generic save error.
                MessageBox.Show(ex.Message)
                Return False
            End Try

        End If

    End Function

    '\\ Einen Appointment zum Bearbeiten aufrufen
    Public Sub EditApp(ByVal AppOID As String)

        ' Loads the item whose id is in frmMain.swCurrAppID, not the one passed in as AppOID, and
        ' copies its values into the controls.
        Dim _app As Appointment = CType(frmMain.clsPO.LoadOneItem(PimType.Appointment, frmMain.swCurrAppID), Appointment)

        With frmMain.clsPO
            currStartTime = _app.Start
            currEndTime = _app.End
            dtAppStartDate.Value = currStartTime
            dtAppEndDate.Value = currEndTime
            txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
            txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
            txtSubject.Text = _app.Subject
            If _app.AllDayEvent = True Then
                ' Setting Checked to True raises chbxAllDayEvent_CheckStateChanged, which hides
                ' the time boxes and rebuilds both times with the all-day fixed hours.
                chbxAllDayEvent.Checked = True
            Else
                chbxAllDayEvent.Checked = False
            End If

            ' Any recurring item shows as "Yearly". swGotPattern remembers that the item already
            ' had a pattern.
            If _app.IsRecurring = True Then
                swGotPattern = True
                rdioNone.Checked = False
                rdioYearly.Checked = True
            Else
                swGotPattern = False
                rdioNone.Checked = True
                rdioYearly.Checked = False
            End If

            If _app.ReminderSet = True Then
                ' Setting the box raises chBxReminder_CheckStateChanged, which shows the number
                ' and unit fields.
                chBxReminder.Checked = True
                currReminderSpan = TimeSpan.FromMinutes(_app.ReminderMinutesBeforeStart)
                ' The largest unit that holds the whole span is shown: 2880 minutes shows 2 days,
                ' 2160 shows 36 hours and 90 shows 90 minutes, while zero shows 15 minutes.
                ' Setting SelectedIndex refills the number list.
                If currReminderSpan.Days > 0 And currReminderSpan.TotalMinutes Mod 1440 = 0 Then
                    txtTimeSpanInt.Text = currReminderSpan.Days
                    cBxTimeSpanType.SelectedIndex = 2
                ElseIf currReminderSpan.TotalHours >= 1 And currReminderSpan.TotalMinutes Mod 60 = 0 Then
                    txtTimeSpanInt.Text = currReminderSpan.TotalHours
                    cBxTimeSpanType.SelectedIndex = 1
                ElseIf currReminderSpan.TotalMinutes > 0 Then
                    txtTimeSpanInt.Text = currReminderSpan.TotalMinutes
                    cBxTimeSpanType.SelectedIndex = 0
                Else
                    txtTimeSpanInt.Text = 15
                    cBxTimeSpanType.SelectedIndex = 0
                End If
                txtTimeSpanInt.Visible = True
                txtTimeSpanType.Visible = True
            Else
                chBxReminder.Checked = False
                txtTimeSpanInt.Visible = False
                txtTimeSpanType.Visible = False
            End If

            If chbxAllDayEvent.Checked = True Then
                ShowTimeBoxes(False)
            Else
                ' A timed item keeps its exact minutes (NewTime False). The boxes are filled
                ' before they are shown.
                FillTimeBoxes(currStartTime, currEndTime, False)
                ShowTimeBoxes(True)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Any close that did not come from the Cancel menu item saves. The controls are first settled
    ''' by SwitchInvisible, and a failed save cancels the close so nothing typed is lost.
    ''' </summary>
    Private Sub frm_EditApp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If swAbort = False Then

            Me.SwitchInvisible()
            If Me.SaveAppointment() = False Then
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgErr_SaveData"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                e.Cancel = True
            Else
                ' The caller can tell a saved close (OK) from a cancelled one (Cancel).
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

        End If

        ' The soft keyboard is hidden whether or not the save succeeded.
        If SIP.Enabled = True Then
            SIP.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Opens the item in the PocketOutlook dialog after saving it first. A new item is saved only
    ''' after the user agrees to create it.
    ''' </summary>
    Private Sub cmdOpenApp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenApp.Click
        Dim _app As Appointment

        If frmMain.swEditApp = False Then
            With mod_Main.int_pW_LanguageText
                If MessageBox.Show(.getMessage("msgQ_CreateAppointment"), .getMessage("msgCapt_CreateAppointment"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    If Me.SaveAppointment() = True Then
                        ' swEditApp is switched on, so the next save updates this item instead of
                        ' adding a second row.
                        frmMain.swEditApp = True
                        ' The stored id text is parsed as an integer to rebuild the ItemId. CInt
                        ' throws when the text is not numeric.
                        _app = CType(PimItem.FromItemId(New ItemId(CInt(frmMain.swCurrAppID))), Appointment)
                        _app.ShowDialog()
                        ' The form is brought back in front once the dialog closes.
                        Me.BringToFront()
                    Else
                        MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgErr_SaveData"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    End If
                End If
            End With
        Else
            If Me.SaveAppointment() = True Then
                frmMain.swEditApp = True
                _app = CType(PimItem.FromItemId(New ItemId(CInt(frmMain.swCurrAppID))), Appointment)
                _app.ShowDialog()
                Me.BringToFront()
            Else
                MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgErr_SaveData"), mod_Main.int_pW_LanguageText.getMessage("msgCapt_Error"), MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            End If
        End If

    End Sub

    Private Sub txtSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged
        ' Only the first typed character is capitalized. Setting Text moves the caret to the
        ' start, so it is put back at the end.
        If txtSubject.Text.Length = 1 Then
            txtSubject.Text = txtSubject.Text.ToUpper()
            txtSubject.SelectionStart = txtSubject.Text.Length
        End If
    End Sub

    ''' <summary>
    ''' Normalizes the minutes the same way as txtETMin_LostFocus, then moves the whole appointment.
    ''' The start picker takes the new start, and the end becomes start plus one hour in both the
    ''' picker and the boxes, so a 10:15 start shows an 11:15 end.
    ''' </summary>
    Private Sub txtSTMin_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSTMin.LostFocus
        Try
            Dim swText As Integer = CInt(DirectCast(sender, Mooseworks.MwTextBox).Text)
            If DirectCast(sender, Mooseworks.MwTextBox).Text.Length < 2 Then DirectCast(sender, Mooseworks.MwTextBox).Text = DirectCast(sender, Mooseworks.MwTextBox).Text.PadLeft(2, "0"c)
            If swText > 59 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "59"
        Catch ex As Exception
            DirectCast(sender, Mooseworks.MwTextBox).Text = "00"
        End Try

        currStartTime = GetStartTime()
        currEndTime = GetEndTime()
        dtAppStartDate.Value = currStartTime
        dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
        txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
        If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
        txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
        txtStartDate.Visible = True
        dtAppStartDate.Visible = False
    End Sub

    ''' <summary>
    ''' Applies the same hour limits as txtETHour_LostFocus, then moves the end to one hour after
    ''' the new start, as txtSTMin_LostFocus does.
    ''' </summary>
    Private Sub txtSTHour_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSTHour.LostFocus
        Try
            Dim swText As Integer = CInt(DirectCast(sender, Mooseworks.MwTextBox).Text)
            If currStartTime.ToShortTimeString.Length > 5 Then
                If swText > 12 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "12"
            Else
                If swText > 23 Then DirectCast(sender, Mooseworks.MwTextBox).Text = "23"
            End If
        Catch ex As Exception
            DirectCast(sender, Mooseworks.MwTextBox).Text = "00"
        End Try

        currStartTime = GetStartTime()
        currEndTime = GetEndTime()
        dtAppStartDate.Value = currStartTime
        dtAppEndDate.Value = dtAppStartDate.Value.AddHours(1)
        txtEndDate.Text = dtAppEndDate.Value.ToShortDateString()
        If chbxAllDayEvent.Checked = False Then FillTimeBoxes(currStartTime, currStartTime.AddHours(1), False)
        txtStartDate.Text = dtAppStartDate.Value.ToShortDateString()
        txtStartDate.Visible = True
        dtAppStartDate.Visible = False
    End Sub

    ''' <summary>
    ''' Chooses a layout from the height-to-width ratio. 240 by 320 (1.33) uses the 240-wide
    ''' portrait layout, and a ratio just above 0.75 uses the 227-wide one. 320 by 240 (exactly
    ''' 0.75) falls to the landscape layout, with the open label and button moved to the right.
    ''' </summary>
    Private Sub frm_EditApp_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        If ((Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1) Then
            pnlEditApp.Size = New Size(227, 270)
            lblOpenInOutlook.Size = New Size(136, 30)
            lblOpenInOutlook.Location = New Point(16, 188)
            lblOpenInOutlook.TextAlign = ContentAlignment.TopRight
            cmdOpenApp.Location = New Point(160, 190)
        ElseIf ((Me.Height / Me.Width) >= 1) Then
            pnlEditApp.Size = New Size(240, 270)
            lblOpenInOutlook.Size = New Size(136, 30)
            lblOpenInOutlook.Location = New Point(16, 188)
            lblOpenInOutlook.TextAlign = ContentAlignment.TopRight
            cmdOpenApp.Location = New Point(160, 190)
        Else
            pnlEditApp.Size = New Size(320, 188)
            lblOpenInOutlook.Size = New Size(80, 48)
            lblOpenInOutlook.Location = New Point(240, 96)
            lblOpenInOutlook.TextAlign = ContentAlignment.TopLeft
            cmdOpenApp.Location = New Point(244, 144)
        End If

    End Sub

#End Region

End Class

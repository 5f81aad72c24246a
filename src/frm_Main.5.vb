' Drives the main form's contact list and month views, all drawn into the one advL_Birthdays list
' from the in-memory dset tables that LoadData fills from the database. Section and sort buttons
' set the shared fields swCurrSection, wkSelDate and swCurrSort, and those fields decide what
' ShowEventsInRange or ShowContacts draws. In the contact view, clicks swap a compact row for an
' expanded detail row in place through ShowDetails, and swCurrIdxAdvCont and swCurrContID remember
' the one open row. Deleting goes through a panel that disables the rest of the form until
' DeleteCont succeeds or the user cancels. The Outlook import runs in two stages tracked by
' swImportSection.
Option Strict Off
Option Explicit On
Imports System.Data.Common

Imports Resco
Imports Resco.Controls
Imports Resco.Controls.AdvancedList
Imports InTheHand.Data.Adoce
Imports InTheHand.AdoceNet
Imports InTheHand.WindowsMobile.PocketOutlook
Imports OpenNETCF.ComponentModel

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the contact view as one compact row per tblContacts row, ordered by the sort key in
    ''' swCurrSort, so swCurrSort must be set before calling. Each row uses template 3 both
    ''' unselected and selected and has five items: name in 0, birthday marker in 1, anniversary
    ''' marker in 2, reminder marker in 3 and contact ID in 4. CellClick reads the ID from item 4 in
    ''' this layout.
    ''' </summary>
    Private Sub ShowContacts()
        Dim wkRow As DataRow
        Dim wkRows() As DataRow
        Dim wkIdx As Integer
        Dim wkCount As Integer = 0
        Dim wkRow_AL As Resco.Controls.Row

        advL_Birthdays.DataRows.Clear()
        ' Select with an empty filter returns every row of the table in the order named by the
        ' second argument.
        Select Case swCurrSort
            Case "ABC_ASC"
                wkRows = dset.Tables("tblContacts").Select("", "fldFileAs ASC")
            Case "ABC_DESC"
                wkRows = dset.Tables("tblContacts").Select("", "fldFileAs DESC")
            Case "Birth_ASC"
                wkRows = dset.Tables("tblContacts").Select("", "fldBirthday DESC")
            Case "Birth_DESC"
                wkRows = dset.Tables("tblContacts").Select("", "fldBirthday ASC")
            Case "Anni_ASC"
                wkRows = dset.Tables("tblContacts").Select("", "fldAnniversary DESC")
            Case "Anni_DESC"
                wkRows = dset.Tables("tblContacts").Select("", "fldAnniversary ASC")
        End Select
        ' GetUpperBound(0) is -1 for an empty table, so the loop body never runs and the list
        ' stays empty.
        For wkIdx = 0 To wkRows.GetUpperBound(0)
            wkRow = wkRows(wkIdx)
            wkRow_AL = New Resco.Controls.Row(3, 3, 5)
            wkRow_AL.Item(4) = wkRow("fldContID")
            'Import date into AL
            wkRow_AL.Item(0) = wkRow("fldFileAs")
            ' A date counts as missing when it is DBNull or equal to CDate(Nothing), the default
            ' Date (1 January 0001); either case stores -1 instead of the marker value 1.
            If TypeOf (wkRow("fldBirthday")) Is DBNull Then
                wkRow_AL.Item(1) = -1
            Else
                If wkRow("fldBirthday") = CDate(Nothing) Then
                    wkRow_AL.Item(1) = -1
                Else
                    wkRow_AL.Item(1) = 1
                End If
            End If
            ' Same two-way missing-date test as the birthday, with 2 as the marker value when an
            ' anniversary exists.
            If TypeOf (wkRow("fldAnniversary")) Is DBNull Then
                wkRow_AL.Item(2) = -1
            Else
                If wkRow("fldAnniversary") = CDate(Nothing) Then
                    wkRow_AL.Item(2) = -1
                Else
                    wkRow_AL.Item(2) = 2
                End If
            End If
            ' Item 3 holds 0 when a reminder is set and -1 when none is set; the month view fills
            ' its rows the same way.
            If wkRow("fldReminderSet") = True Then
                wkRow_AL.Item(3) = 0
            Else
                wkRow_AL.Item(3) = -1
            End If
            ' Inserting at the running count wkCount is the same as appending, so the list keeps
            ' the order returned by Select.
            advL_Birthdays.DataRows.Insert(wkCount, wkRow_AL)
            wkCount = wkCount + 1
        Next
        ' -1 means no contact row is expanded; CellClick checks this before collapsing a previous
        ' row.
        swCurrIdxAdvCont = -1
    End Sub

    ''' <summary>
    ''' Rebuilds the month view from tblContacts: the birthdays, or in the anniversary section the
    ''' anniversaries. True shows wkSelDate up to one month later, False the calendar month of
    ''' wkSelDate. Each month gets a template-0 header row, then its events in date order as
    ''' template-1 rows (template 2 when selected) with the contact ID in item 4.
    ''' </summary>
    Private Sub ShowEventsInRange(ByVal FromSelDate As Boolean)
        Dim wkRow As DataRow
        Dim wkFirst As Date
        Dim wkLast As Date
        Dim wkMonth As Date
        Dim wkDate As Date
        Dim wkField As String = "fldBirthday"
        Dim wkIcon As Integer = 1
        Dim wkRow_AL As Resco.Controls.Row

        ' The section decides which date column is read and which icon value goes into item 0 of
        ' each event row, so swCurrSection must be set before this is called.
        If swCurrSection = Form_Viewmode.AdvL_Anniversary Then
            wkField = "fldAnniversary"
            wkIcon = 2
        End If
        ' Example for True with wkSelDate on 15 March: the range runs from 15 March to 15 April.
        ' Example for False: it runs from 1 March to 31 March, because AddMonths(1).AddDays(-1)
        ' lands on the last day of the month.
        If FromSelDate = True Then
            wkFirst = wkSelDate.Date
            wkLast = wkFirst.AddMonths(1)
        Else
            wkFirst = New Date(wkSelDate.Year, wkSelDate.Month, 1)
            wkLast = wkFirst.AddMonths(1).AddDays(-1)
        End If

        advL_Birthdays.DataRows.Clear()
        ' wkMonth starts on the first of wkFirst's month and steps one month at a time. With the
        ' range 15 March to 15 April it visits 1 March and 1 April and stops at 1 May, giving two
        ' header rows.
        wkMonth = New Date(wkFirst.Year, wkFirst.Month, 1)
        Do While wkMonth <= wkLast
            wkRow_AL = New Resco.Controls.Row(0, 0, 1)
            wkRow_AL.Item(0) = Format(wkMonth, "MMMM yyyy")
            advL_Birthdays.DataRows.Add(wkRow_AL)
            ' The event falls on the date's day and month in the year shown; AddYears moves 29
            ' February to the 28th in other years.
            Dim wkDays As New ArrayList
            ' wkDays and wkEvents are filled in step, so index i of each list belongs to the same
            ' contact.
            Dim wkEvents As New ArrayList
            For Each wkRow In dset.Tables("tblContacts").Rows
                If Not TypeOf (wkRow(wkField)) Is DBNull Then
                    If wkRow(wkField) <> CDate(Nothing) Then
                        ' The stored date is moved into wkMonth's year, not wkSelDate's year. With
                        ' a range of 20 December to 20 January, January events are therefore
                        ' placed in the following year. Example: a birthday of 10 April 1985 shown
                        ' in an April 2024 header becomes 10 April 2024.
                        wkDate = CDate(wkRow(wkField)).Date.AddYears(wkMonth.Year - CDate(wkRow(wkField)).Year)
                        ' The month test keeps each event under its own month header; the range
                        ' test drops days before wkFirst or after wkLast in partial months.
                        If wkDate.Month = wkMonth.Month And wkDate >= wkFirst And wkDate <= wkLast Then
                            wkDays.Add(wkDate)
                            wkEvents.Add(wkRow)
                        End If
                    End If
                End If
            Next
            Dim wkSorted() As Date = CType(wkDays.ToArray(GetType(Date)), Date())
            Dim wkSortedRows() As Object = wkEvents.ToArray()
            ' Array.Sort with two arrays sorts the rows by the dates in parallel, keeping each
            ' date beside its contact. The sort is not stable, so events on the same day have no
            ' fixed order.
            Array.Sort(wkSorted, wkSortedRows)
            ' An empty month leaves wkSorted with an upper bound of -1, so only the header row is
            ' shown for it.
            For wkIdx As Integer = 0 To wkSorted.GetUpperBound(0)
                wkRow = wkSortedRows(wkIdx)
                wkRow_AL = New Resco.Controls.Row(1, 2, 5)
                wkRow_AL.Item(0) = wkIcon
                wkRow_AL.Item(1) = wkRow("fldFileAs")
                ' The bracketed number is the shown year minus the stored year. Example: 10 April
                ' 1985 shown in 2024 gives "(39)".
                wkRow_AL.Item(2) = Format(wkSorted(wkIdx), "Short Date") & " (" & wkSorted(wkIdx).Year - CDate(wkRow(wkField)).Year & ")"
                If wkRow("fldReminderSet") = True Then
                    wkRow_AL.Item(3) = 0
                Else
                    wkRow_AL.Item(3) = -1
                End If
                wkRow_AL.Item(4) = wkRow("fldContID")
                advL_Birthdays.DataRows.Add(wkRow_AL)
            Next
            wkMonth = wkMonth.AddMonths(1)
        Loop
    End Sub

    ''' <summary>
    ''' Replaces the list row at CurrRowIndex with either an expanded detail row (Expand True) or
    ''' the compact row that ShowContacts builds. Because it removes and inserts exactly one row,
    ''' the count and the indices of all other rows stay the same. ContID must exist in tblContacts,
    ''' otherwise RowItems(0) fails.
    ''' </summary>
    Sub ShowDetails(ByVal Expand As Boolean, ByVal CurrRowIndex As Integer, ByVal ContID As String)
        Dim RowItems() As DataRow
        Dim wkDataRow As DataRow
        Dim wkApps() As DataRow
        Dim wkRow_AL As Resco.Controls.Row

        'Get birthdate for that contact
        RowItems = dset.Tables("tblContacts").Select("fldContID = '" & ContID & "'")
        wkDataRow = RowItems(0)

        If Expand = True Then                       'Expand - Add  lines below
            ' The detail row uses template 4 with ten items: name, label and date pairs for
            ' birthday and anniversary, the reminder text in 5 and the contact ID in 6. CellClick
            ' reads the ID from item 6 in this layout.
            wkRow_AL = New Resco.Controls.Row(4, 4, 10)
            wkRow_AL.Item(6) = wkDataRow("fldContID")
            wkRow_AL.Item(0) = wkDataRow("fldFileAs")
            wkRow_AL.Item(1) = int_pW_LanguageText.getMessage("Birthday")
            If TypeOf (wkDataRow("fldBirthday")) Is DBNull Then
                wkRow_AL.Item(2) = int_pW_LanguageText.getMessage("noData")
            Else
                If wkDataRow("fldBirthday") = CDate(Nothing) Then
                    wkRow_AL.Item(2) = int_pW_LanguageText.getMessage("noData")
                Else
                    wkRow_AL.Item(2) = Format(wkDataRow("fldBirthday"), "Short Date")
                End If
            End If
            wkRow_AL.Item(3) = int_pW_LanguageText.getMessage("Anniversary")
            If TypeOf (wkDataRow("fldAnniversary")) Is DBNull Then
                wkRow_AL.Item(4) = int_pW_LanguageText.getMessage("noData")
            Else
                If wkDataRow("fldAnniversary") = CDate(Nothing) Then
                    wkRow_AL.Item(4) = int_pW_LanguageText.getMessage("noData")
                Else
                    wkRow_AL.Item(4) = Format(wkDataRow("fldAnniversary"), "Short Date")
                End If
            End If
            If wkDataRow("fldReminderSet") = True Then
                wkApps = dset.Tables("tblAppointments").Select("fldContID = '" & wkDataRow("fldContID") & "'")
                ' The reminder count is the number of tblAppointments rows for the contact.
                ' Example: three matching rows give an upper bound of 2, shown as "3"; no rows
                ' give -1 + 1 = 0.
                wkRow_AL.Item(5) = wkApps.GetUpperBound(0) + 1 & " " & int_pW_LanguageText.getMessage("Reminders")
            Else
                wkRow_AL.Item(5) = "0" & " " & int_pW_LanguageText.getMessage("Reminders")         '0 reminders set
            End If
            wkRow_AL.Item(8) = 15
            wkRow_AL.Item(9) = 16
            'altes Element löschen
            advL_Birthdays.DataRows.RemoveAt(CurrRowIndex)
            'anzeigen
            advL_Birthdays.DataRows.Insert(CurrRowIndex, wkRow_AL)
            advL_Birthdays.EnsureVisible(CurrRowIndex)
        Else
            ' Collapsing rebuilds exactly the compact row layout of ShowContacts, so the row looks
            ' the same as after a full refresh.
            wkRow_AL = New Resco.Controls.Row(3, 3, 5)
            wkRow_AL.Item(4) = wkDataRow("fldContID")
            'Import date into AL
            wkRow_AL.Item(0) = wkDataRow("fldFileAs")
            If TypeOf (wkDataRow("fldBirthday")) Is DBNull Then
                wkRow_AL.Item(1) = -1
            Else
                If wkDataRow("fldBirthday") = CDate(Nothing) Then
                    wkRow_AL.Item(1) = -1
                Else
                    wkRow_AL.Item(1) = 1
                End If
            End If
            If TypeOf (wkDataRow("fldAnniversary")) Is DBNull Then
                wkRow_AL.Item(2) = -1
            Else
                If wkDataRow("fldAnniversary") = CDate(Nothing) Then
                    wkRow_AL.Item(2) = -1
                Else
                    wkRow_AL.Item(2) = 2
                End If
            End If
            If wkDataRow("fldReminderSet") = True Then
                wkRow_AL.Item(3) = 0
            Else
                wkRow_AL.Item(3) = -1
            End If
            advL_Birthdays.DataRows.RemoveAt(CurrRowIndex)
            advL_Birthdays.DataRows.Insert(CurrRowIndex, wkRow_AL)
            advL_Birthdays.EnsureVisible(CurrRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Replaces dset with a new DataSet, so every earlier row and unsaved change in memory is
    ''' dropped. The views must be redrawn after this call to show the new data.
    ''' </summary>
    Sub LoadData()
        Dim strSQL As String

        dset = New DataSet

        'Load Data
        If License.REGISTERED = True Then
            strSQL = "SELECT * FROM tblContacts ORDER BY fldFileAs ASC"
            daaAll = New InTheHand.Data.Adoce.AdoceDataAdapter(strSQL, intConDatabase)
            daaAll.Fill(dset, "tblContacts")
        Else
            strSQL = "SELECT * FROM tblContacts ORDER BY fldBirthday DESC"
            daaAll = New InTheHand.Data.Adoce.AdoceDataAdapter(strSQL, intConDatabase)
            daaAll.Fill(dset, 0, 5, "tblContacts")
        End If

        'tblAppointments fill
        strSQL = "SELECT * FROM tblAppointments ORDER BY fldContID"
        ' daaAll is reused, so after LoadData it holds the appointments adapter.
        daaAll = New InTheHand.Data.Adoce.AdoceDataAdapter(strSQL, intConDatabase)
        daaAll.Fill(dset, "tblAppointments")

    End Sub

    Private Sub cmdAdvL_MonthDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvL_MonthDown.Click
        ' AddMonths clamps the day to the target month. Example: 31 March minus one month is the
        ' last day of February. The view then shows the whole calendar month.
        wkSelDate = wkSelDate.AddMonths(-1)
        cmdAdvL_MonthSelect.Text = Format(wkSelDate, "MMM yyyy")
        ShowEventsInRange(False)
    End Sub

    Private Sub cmdAdvL_MonthUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvL_MonthUp.Click
        wkSelDate = wkSelDate.AddMonths(1)
        cmdAdvL_MonthSelect.Text = Format(wkSelDate, "MMM yyyy")
        ShowEventsInRange(False)
    End Sub

    Private Sub cmdAdvL_Today_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvL_Today.Click
        ' Hides the top menu if it is open, then jumps back to today and shows events from today
        ' up to one month ahead.
        If advL_MenuSys.Visible = True Then                 'Top-Menu visible?
            advL_MenuSys.Visible = False
        End If
        wkSelDate = Date.Today     'Today
        cmdAdvL_MonthSelect.Text = Format(wkSelDate, "MMM yyyy")

        ShowEventsInRange(True)

    End Sub

    Private Sub advL_Birthdays_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles advL_Birthdays.CellClick
        Dim w_Form_EditCont As frm_EditCont

        ' The clicked row is selected first, so event rows switch to their selected template 2
        ' before the template checks below.
        advL_Birthdays.SelectedRow = e.DataRow
        Select Case swCurrSection
            Case Form_Viewmode.AdvL_Geburtstage
                ' Only a selected event row reacts; header rows (template 0) and unselected events
                ' do nothing. Cell 3 is the reminder image, and clicking it opens the editor
                ' modally for the contact ID in item 4.
                If e.DataRow.CurrentTemplateIndex = 2 Then      'Wenn Contact-Template
                    If e.CellIndex = 3 Then                     'Wenn Bild
                        swEditCont = True
                        Cursor.Current = Cursors.WaitCursor
                        w_Form_EditCont = New frm_EditCont
                        w_Form_EditCont.Edit_Contact(e.DataRow(4))
                        w_Form_EditCont.ShowDialog()
                        Me.BringToFront()
                    End If
                End If

            Case Form_Viewmode.AdvL_Anniversary
                If e.DataRow.CurrentTemplateIndex = 2 Then      'Wenn Contact-Template
                    If e.CellIndex = 3 Then                     'Wenn Bild
                        swEditCont = True
                        Cursor.Current = Cursors.WaitCursor
                        w_Form_EditCont = New frm_EditCont
                        w_Form_EditCont.Edit_Contact(e.DataRow(4))
                        w_Form_EditCont.ShowDialog()
                        Me.BringToFront()
                    End If
                End If

            Case Form_Viewmode.advL_Contacts

                ' Compact row clicked. Any row that is already expanded is collapsed first, using
                ' the ID in its item 6. Since ShowDetails keeps the row count, e.RowIndex still
                ' points at the clicked row when it is then expanded.
                If e.DataRow.TemplateIndex = 3 Then                     'WENN COMPACT-VIEW
                    'ReminderSet-Image nicht beachten!
                    If swCurrIdxAdvCont <> -1 Then                      'Index wird mitgegeben, OK wenn Contact noch nicht ausgewält ist.
                        ShowDetails(False, swCurrIdxAdvCont, advL_Birthdays.DataRows(swCurrIdxAdvCont).Item(6))
                    End If
                    ShowDetails(True, e.RowIndex, e.DataRow(4))
                    e.DataRow.Selected = True
                    swCurrIdxAdvCont = e.RowIndex                   'Letzten Index festlegen!
                    swCurrContID = e.DataRow(4)

                ElseIf e.DataRow.TemplateIndex = 4 Then             'WENN DEATAIL-View (expanded)
                    ' Cells 0 and 10 of the detail row both collapse it and clear the remembered
                    ' open row.
                    If e.CellIndex = 0 Then                         'Header-Cell --> Collapse
                        ShowDetails(False, e.RowIndex, e.DataRow(6))
                        swCurrIdxAdvCont = -1
                        swCurrContID = ""

                    ElseIf e.CellIndex = 10 Then

                        ShowDetails(False, e.RowIndex, e.DataRow(6))
                        swCurrIdxAdvCont = -1
                        swCurrContID = ""

                    ElseIf e.CellIndex = 9 Then                     'DELETE CONTACT
                        Dim wkRows() As DataRow
                        Dim wkDataRow As DataRow
                        wkRows = dset.Tables("tblContacts").Select("fldContID = '" & e.DataRow(6) & "'")
                        wkDataRow = wkRows(0)

                        ' Both options start unchecked. The Outlook option is enabled only when an
                        ' Outlook item ID is stored, and the reminder option only when the
                        ' reminder flag is set.
                        chBxDelFromOutlook.Checked = False
                        If wkDataRow("fldOID") = "" Then
                            chBxDelFromOutlook.Enabled = False
                        Else
                            chBxDelFromOutlook.Enabled = True
                        End If
                        chBxDelReminders.Checked = False
                        If wkDataRow("fldReminderSet") = True Then
                            chBxDelReminders.Enabled = True
                        Else
                            chBxDelReminders.Enabled = False
                        End If
                        ' The list, the control panel and both menu items stay disabled until
                        ' cmdDelContCancel_Click or a successful cmdDelContSubmit_Click enables
                        ' them again.
                        advL_Birthdays.Enabled = False
                        pnlDelCont.Location = New System.Drawing.Point(20, 50)
                        SoundPlayer1.SoundLocation = "\Windows\msgbox.wav"
                        SoundPlayer1.Play()
                        pnlControl.Enabled = False
                        menuMain.MenuItems(0).Enabled = False
                        menuMain.MenuItems(1).Enabled = False
                        pnlDelCont.Visible = True
                        pnlDelCont.BringToFront()
                    Else
                        ' Any other cell of the detail row opens the editor modally for the
                        ' contact ID in item 6.
                        swEditCont = True
                        Cursor.Current = Cursors.WaitCursor
                        w_Form_EditCont = New frm_EditCont
                        w_Form_EditCont.Edit_Contact(e.DataRow(6))
                        w_Form_EditCont.ShowDialog()
                        Me.BringToFront()
                    End If
                End If
        End Select

    End Sub

    Private Sub cmdBirthdays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBirthdays.Click
        ' The section is set before ShowEventsInRange, which picks the birthday column from it;
        ' the view starts at today and covers one month ahead.
        Me.swCurrSection = Form_Viewmode.AdvL_Geburtstage
        Me.wkSelDate = Date.Today
        Me.cmdAdvL_MonthSelect.Text = Format(Me.wkSelDate, "MMM yyyy")
        Me.cmdLbl_AdvlHeader.Text = int_pW_LanguageText.getMessage("lbl_Geburtstage")

        Me.pnlControlAdvL.Location = New System.Drawing.Point(0, 55)
        Me.pnlContrUserAdmin.Visible = False
        Me.pnlControlAdvL.Visible = True
        Me.ShowEventsInRange(True)

    End Sub

    ''' <summary>
    ''' Same flow as the birthday button, but for the anniversary section; it also sets the header
    ''' image from imgLst_Areas.
    ''' </summary>
    Private Sub cmdAnniversary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.swCurrSection = Form_Viewmode.AdvL_Anniversary
        Me.wkSelDate = Date.Today
        Me.cmdAdvL_MonthSelect.Text = Format(Me.wkSelDate, "MMM yyyy")
        Me.cmdLbl_AdvlHeader.Text = int_pW_LanguageText.getMessage("lbl_Jahrestage")
        Me.cmdLbl_AdvlHeader.Image = Me.imgLst_Areas.Images(1)
        Me.pnlControlAdvL.Location = New System.Drawing.Point(0, 55)
        Me.pnlContrUserAdmin.Visible = False
        Me.pnlControlAdvL.Visible = True
        Me.ShowEventsInRange(True)

    End Sub

    ''' <summary>
    ''' Opening the contact view always resets the sort to name ascending and resets the three sort
    ''' buttons to match before drawing.
    ''' </summary>
    Private Sub cmdContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContacts.Click
        Me.swCurrSection = Form_Viewmode.advL_Contacts
        Me.cmdLbl_AdvlHeader.Text = int_pW_LanguageText.getMessage("lbl_Contacts")
        Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(9)
        Me.cmdSortByABC.BackColor = Me.wkButtonColor
        Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(11)
        Me.cmdSortByBirthDSet.BackColor = Me.wkMenuColor
        Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(13)
        Me.cmdSortByAnniDSet.BackColor = Me.wkMenuColor
        Me.swCurrSort = "ABC_ASC"
        Me.pnlContrUserAdmin.Location = New System.Drawing.Point(0, 55)
        Me.pnlContrUserAdmin.Visible = True
        Me.pnlContrUserAdmin.BringToFront()
        Me.pnlControlAdvL.Visible = False
        ShowContacts()

    End Sub
    Private Sub cmdAdvlNewEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Delegates to the contact button, so the same reset and redraw run.
        cmdContacts.PerformClick()
    End Sub

    ''' <summary>
    ''' The import runs in two stages chosen by swImportSection. Stage 0 imports contacts; stage 1
    ''' searches appointments and then enables the control panel and menus again.
    ''' </summary>
    Private Sub cmdImpStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImpStart.Click
        If swImportSection = 0 Then
            Me.lbl_Descr_Contactimport.Text = int_pW_LanguageText.getMessage("msgInf_ImportStarted")
            ImportFromOutlook()
        ElseIf swImportSection = 1 Then
            Me.lbl_Descr_Contactimport.Text = int_pW_LanguageText.getMessage("msgInf_SearchAppointmentsStarted")
            SearchAppointments()
            Me.pnlControl.Enabled = True
            Me.menuMain.MenuItems(0).Enabled = True
            Me.menuMain.MenuItems(1).Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancelling at any stage resets the stage to 0, reloads dset from the database and enables
    ''' the form again; the list itself is not redrawn here.
    ''' </summary>
    Private Sub cmdImpCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImpCancel.Click
        Me.pnlImport.Visible = False
        Me.swImportSection = 0
        LoadData()
        Me.pnlControl.Enabled = True
        Me.menuMain.MenuItems(0).Enabled = True
        Me.menuMain.MenuItems(1).Enabled = True
    End Sub

    Private Sub cmdAdvL_MonthSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvL_MonthSelect.Click
        ' Redraws the whole calendar month of wkSelDate.
        ShowEventsInRange(False)
    End Sub

    ''' <summary>
    ''' A second click on the active name button flips its direction. Coming from another sort, the
    ''' first click always starts with ABC_ASC and resets the other two buttons to their
    ''' unhighlighted look.
    ''' </summary>
    Private Sub cmdSortByABC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSortByABC.Click
        Select Case swCurrSort
            Case "ABC_DESC"
                Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(9)
                Me.cmdSortByABC.BackColor = Me.wkButtonColor
                swCurrSort = "ABC_ASC"
                ShowContacts()
            Case "ABC_ASC"
                Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(8)
                Me.cmdSortByABC.BackColor = Me.wkButtonColor
                swCurrSort = "ABC_DESC"
                ShowContacts()
            Case Else
                Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(11)
                Me.cmdSortByBirthDSet.BackColor = Me.wkMenuColor
                Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(13)
                Me.cmdSortByAnniDSet.BackColor = Me.wkMenuColor
                Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(9)
                Me.cmdSortByABC.BackColor = Me.wkButtonColor
                swCurrSort = "ABC_ASC"
                ShowContacts()
        End Select
    End Sub

    ''' <summary>
    ''' Same toggle pattern for birthdays: from any other sort the first click selects Birth_ASC and
    ''' highlights only this button.
    ''' </summary>
    Private Sub cmdSortByBirthDSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSortByBirthDSet.Click
        Select Case swCurrSort
            Case "Birth_DESC"
                Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(12)
                Me.cmdSortByBirthDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Birth_ASC"
                ShowContacts()
            Case "Birth_ASC"
                Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(11)
                Me.cmdSortByBirthDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Birth_DESC"
                ShowContacts()
            Case Else
                Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(8)
                Me.cmdSortByABC.BackColor = Me.wkMenuColor
                Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(13)
                Me.cmdSortByAnniDSet.BackColor = Me.wkMenuColor
                Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(12)
                Me.cmdSortByBirthDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Birth_ASC"
                ShowContacts()
        End Select
    End Sub

    ''' <summary>
    ''' Same toggle pattern for anniversaries: from any other sort the first click selects Anni_ASC
    ''' and highlights only this button.
    ''' </summary>
    Private Sub cmdSortByAnniDSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSortByAnniDSet.Click
        Select Case swCurrSort
            Case "Anni_DESC"
                Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(14)
                Me.cmdSortByAnniDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Anni_ASC"
                ShowContacts()
            Case "Anni_ASC"
                Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(13)
                Me.cmdSortByAnniDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Anni_DESC"
                ShowContacts()
            Case Else
                Me.cmdSortByABC.Image = Me.imgLst_Buttons.Images(8)
                Me.cmdSortByABC.BackColor = Me.wkMenuColor
                Me.cmdSortByBirthDSet.Image = Me.imgLst_Buttons.Images(11)
                Me.cmdSortByBirthDSet.BackColor = Me.wkMenuColor
                Me.cmdSortByAnniDSet.Image = Me.imgLst_Buttons.Images(14)
                Me.cmdSortByAnniDSet.BackColor = Me.wkButtonColor
                swCurrSort = "Anni_ASC"
                ShowContacts()
        End Select

    End Sub

    Private Sub cmdEditContBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Returns to the contact view panels without redrawing the list.
        pnlControl.BringToFront()
        pnlContrUserAdmin.Location = New System.Drawing.Point(0, 55)
        pnlContrUserAdmin.Visible = True
        pnlContrUserAdmin.BringToFront()
        pnlControlAdvL.Visible = False
    End Sub

    Private Sub cmdAddContact_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddContMenu.Click

        ' The notice appears for unregistered copies once the list holds five or more rows,
        ' matching the five-contact load limit in LoadData.
        If Me.advL_Birthdays.DataRows.Count > 4 _
        AndAlso mod_Main.License.REGISTERED = False Then
            MessageBox.Show(mod_Main.int_pW_LanguageText.getMessage("msgInf_RegContactCount"), _
                            int_pW_LanguageText.getMessage("msgCapt_NotRegistered"), _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Information, _
                        MessageBoxDefaultButton.Button1)
        End If
        ' swEditCont is False for a new contact and True on the edit paths in CellClick. The
        ' editor opens non-modally here with an empty contact ID.
        swEditCont = False
        Cursor.Current = Cursors.WaitCursor
        Dim w_Form_EditCont As New frm_EditCont
        w_Form_EditCont.Edit_Contact("")
        w_Form_EditCont.Show()

    End Sub

    Private Sub cmdDelContCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelContCancel.Click
        ' Undoes everything the delete panel disabled in CellClick.
        Me.advL_Birthdays.Enabled = True
        Me.pnlDelCont.Visible = False
        Me.pnlControl.Enabled = True
        Me.menuMain.MenuItems(0).Enabled = True
        Me.menuMain.MenuItems(1).Enabled = True
    End Sub

    Private Sub cmdDelContSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelContSubmit.Click
        Dim wkRetVal As Boolean

        ' CBool of a CheckState gives False only for Unchecked (0); Checked and Indeterminate both
        ' become True.
        wkRetVal = DeleteCont(Me.swCurrContID, CBool(Me.chBxDelFromOutlook.CheckState), CBool(Me.chBxDelReminders.CheckState))
        If wkRetVal = True Then
            Me.advL_Birthdays.Enabled = True
            Me.pnlDelCont.Visible = False
            Me.swCurrContID = ""
            Me.pnlControl.Enabled = True
            Me.menuMain.MenuItems(0).Enabled = True
            Me.menuMain.MenuItems(1).Enabled = True
            ' On success the contact view is rebuilt through the contact button, which also resets
            ' the sort. On failure the panel stays open so the user can retry or cancel.
            cmdContacts.PerformClick()
        Else
            MessageBox.Show(int_pW_LanguageText.getMessage("msgERR_DelContact"), _
                            int_pW_LanguageText.getMessage("msgCapt_Error"), _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation, _
                            MessageBoxDefaultButton.Button1)
        End If

    End Sub

    ''' <summary>
    ''' Deletes in this order: the reminders (Outlook appointments, then dataset rows, then database
    ''' rows), then the Outlook contact, then the contact's database row and dataset row. It returns
    ''' True on success. Any uncaught exception shows its message and returns False, and steps
    ''' already done are not undone.
    ''' </summary>
    Private Function DeleteCont(ByVal ContID As String, _
                                ByVal DeleteOutlook As Boolean, _
                                ByVal DeleteReminders As Boolean) As Boolean

        Dim wkSqlString As String
        Dim recset As Recordset
        Dim wkRows() As DataRow
        Dim wkAppRow As DataRow
        Dim wkDataRow As DataRow
        Dim wkApp As InTheHand.WindowsMobile.PocketOutlook.Appointment
        Dim wkCont As InTheHand.WindowsMobile.PocketOutlook.Contact
        Try

            recset = New Recordset

            'Delete Reminders
            If DeleteReminders = True Then
                ' Rows filled from the database are only marked Deleted, not removed, so the loop
                ' can keep enumerating; AcceptChanges at the end removes them. A failed Outlook
                ' lookup still deletes the dataset row.
                For Each wkAppRow In dset.Tables("tblAppointments").Rows
                    If wkAppRow("fldContID") = ContID Then
                        Try
                            wkApp = CType( _
                                    InTheHand.WindowsMobile.PocketOutlook.PimItem.FromItemId( _
                                    New InTheHand.WindowsMobile.PocketOutlook.ItemId(CInt(wkAppRow("fldAppOID")))), _
                                    InTheHand.WindowsMobile.PocketOutlook.Appointment)
                            wkApp.Delete()
                            wkAppRow.Delete()
                        Catch ex As Exception
                            wkAppRow.Delete()
                        End Try
                    End If
                Next
                ' Single quotes in ContID are doubled so they stay inside the SQL string literal.
                wkSqlString = "SELECT * FROM tblAppointments " & _
                                  "WHERE fldContID = '" & Replace(ContID, "'", "''") & "'"
                With recset
                    .Open(wkSqlString, _
                          intConDatabase, _
                          LockType.LockOptimistic)
                    .MoveFirst()
                    Do While recset.EOF = False
                        .Delete()
                        .MoveNext()
                    Loop
                    .Close()
                End With
            End If
            wkRows = dset.Tables("tblContacts").Select("fldContID = '" & ContID & "'")
            wkDataRow = wkRows(0)
            If DeleteOutlook = True Then
                ' Errors from the Outlook lookup or deletion are ignored, so a contact whose
                ' Outlook item is already gone is still deleted from the database.
                Try
                    wkCont = CType( _
                            InTheHand.WindowsMobile.PocketOutlook.PimItem.FromItemId( _
                            New InTheHand.WindowsMobile.PocketOutlook.ItemId(CInt(wkDataRow("fldOID")))), _
                            InTheHand.WindowsMobile.PocketOutlook.Contact)
                    wkCont.Delete()
                Catch ex As Exception

                End Try
            End If
            wkSqlString = "SELECT * FROM tblContacts " & _
                          "WHERE fldContID = '" & Replace(ContID, "'", "''") & "'"
            recset = New Recordset
            With recset
                .Open(wkSqlString, _
                      intConDatabase, _
                      LockType.LockOptimistic)
                .MoveFirst()
                .Delete()
                .Close()
            End With
            recset = Nothing               'recset schliessen
            wkDataRow.Delete()
            ' AcceptChanges removes every row marked Deleted from dset, so the views no longer
            ' show them without reloading.
            dset.AcceptChanges()
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' A click on any of these panels, the list or the header closes the top menu if it is open.
    ''' </summary>
    Private Sub pnlControlAdvL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlControlAdvL.Click, pnlControl.Click, pnlButtonControl.Click, pnlButtonScroll.Click, advL_Birthdays.Click, cmdLbl_AdvlHeader.Click, pnlContrUserAdmin.Click
        If advL_MenuSys.Visible = True Then                 'Top-Menu visible?
            advL_MenuSys.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the import to stage 1: it hides the confirm button and progress bar, shows start and
    ''' cancel again, and asks whether to search appointments, which the next start click performs.
    ''' </summary>
    Private Sub cmdConfirmImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConfirmImport.Click
        Me.cmdConfirmImport.Visible = False
        Me.progressImport.Visible = False
        Me.cmdImpStart.Visible = True
        Me.cmdImpCancel.Visible = True
        Me.lbl_Descr_Contactimport.Text = int_pW_LanguageText.getMessage("msgQ_SearchAppointments")
        Me.swImportSection = 1
    End Sub

End Class

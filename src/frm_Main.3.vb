' Sets up the main birthday-list form: on load it applies colours read from an XML config file,
' sets language-dependent captions, loads the data, fills the list and shows an overview dialog on
' the first run. Every resize rebuilds the layout from the form's height-to-width ratio. The two
' top-level menu items share one popup list, advL_MenuSys, and wkMenuIndex records which menu
' fills it (0 none, 1 program, 2 extras), so its click handler can tell what a row index means.
' The contact import reads every Pocket Outlook contact, updates or adds matching rows in
' tblContacts of dset, and writes the table back through an ADOCE data adapter.
Option Strict On
Option Explicit On 

Imports cylaRia.int.ColorSelector
Imports InTheHand.WindowsMobile



Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    '


    Private Sub frm_Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Lets queued messages such as the first paint run before the wait cursor is shown and the
        ' slower setup starts.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor

        ' Colours and captions are applied before the data is loaded, and ShowEventsInRange runs
        ' only after LoadData has finished.
        Call SetColorConfig()

        Call SetCaptions()

        Application.DoEvents()

        Call LoadData()

        Call ShowEventsInRange(True)

        Application.DoEvents()
        Cursor.Current = Cursors.Default

        ' The cursor is reset before the modal first-run dialog. swLoaded is set only after that
        ' dialog has closed, so it marks a fully finished load.
        If swFirstRun = True Then
            Dim wkOverview As New frm_Overview
            wkOverview.ShowDialog()
        End If
        swLoaded = True

    End Sub

    ''' <summary>
    ''' Runs at load and again after the colour selector closes, so every colour-dependent control
    ''' must be set here for a change to show without a restart.
    ''' </summary>
    Private Sub SetColorConfig()

        Dim wkColors() As Color
        ' The six entries are read by position: 0 form background, 1 table, 2 table header, 3
        ' selected row, 4 menu, 5 buttons. The returned array needs at least six elements or the
        ' reads below fail.
        wkColors = intColors.GetUsedColors(AppPath() & "\int_colorcfg.xml")

        wkBackColor = wkColors(0)
        wkTableBackColor = wkColors(1)
        wkTableHeaderColor = wkColors(2)
        wkTableSelectedColor = wkColors(3)
        wkMenuColor = wkColors(4)
        wkButtonColor = wkColors(5)

        '
        advL_MenuSys.BackColor = wkMenuColor
        ' The row template gets the menu colour too, so popup rows match the popup's own
        ' background.
        advL_MenuSys.Templates(0).BackColor = wkMenuColor
        '
        advL_Birthdays.BackColor = wkTableBackColor
        '
        cmdAdvL_Today.BackColor = wkButtonColor
        Me.cmdAdvL_MonthDown.BackColor = wkButtonColor
        Me.cmdAdvL_MonthSelect.BackColor = wkButtonColor
        Me.cmdAdvL_MonthUp.BackColor = wkButtonColor
        Me.cmdContacts.BackColor = wkButtonColor
        Me.cmdBirthdays.BackColor = wkButtonColor
        Me.cmdAddContMenu.BackColor = wkButtonColor
        Me.cmdSortByABC.BackColor = wkButtonColor
        Me.cmdSortByAnniDSet.BackColor = wkButtonColor
        Me.cmdSortByBirthDSet.BackColor = wkButtonColor
        Me.cmdConfirmImport.BackColor = wkButtonColor

        '
        Me.cmdLbl_AdvlHeader.BackColor = wkMenuColor
        ' The disabled colour is set as well, so the header keeps the menu colour even while
        ' disabled.
        Me.cmdLbl_AdvlHeader.DisabledBackColor = wkMenuColor

        Me.pnlButtonControl.BackColor = wkMenuColor
        Me.pnlButtonScroll.BackColor = wkMenuColor
        Me.pnlControlAdvL.BackColor = wkMenuColor
        Me.pnlContrUserAdmin.BackColor = wkMenuColor
        '
        Me.pnlControl.BackColor = wkBackColor
        Me.BackColor = wkBackColor
        '
        advL_Birthdays.Templates("tmplHeader").BackColor = wkTableHeaderColor
        advL_Birthdays.Templates("tmplData").BackColor = wkTableBackColor
        advL_Birthdays.Templates("tmplDataSel").BackColor = wkTableSelectedColor
        advL_Birthdays.Templates("tmplOutlookSet").BackColor = wkTableBackColor
        advL_Birthdays.Templates("tmplOutlookSetSel").BackColor = wkTableSelectedColor
        '
        Me.pnlDelContInt.BackColor = wkBackColor
        cmdDelContCancel.BackColor = wkButtonColor
        cmdDelContSubmit.BackColor = wkButtonColor

    End Sub

    ''' <summary>
    ''' Captions come from int_pW_LanguageText by message key. Button images are taken from
    ''' imgLst_Buttons by fixed index, so reordering that image list changes which icon each button
    ''' shows.
    ''' </summary>
    Private Sub SetCaptions()

        ' Shows the selected month as abbreviated month name and four-digit year.
        cmdAdvL_MonthSelect.Text = Format(wkSelDate, "MMM yyyy")

        sysMenuFile.Text = int_pW_LanguageText.getMessage("sysMenuProgram")
        sysMenuInfo.Text = int_pW_LanguageText.getMessage("sysMenuExtras")

        cmdLbl_AdvlHeader.Text = int_pW_LanguageText.getMessage("lbl_Geburtstage")
        cmdLbl_AdvlHeader.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft

        cmdBirthdays.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdBirthdays.Text = int_pW_LanguageText.getMessage("cmd_Birthday")
        cmdBirthdays.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight

        cmdAddContMenu.Image = imgLst_Buttons.Images(4)
        cmdContacts.Image = imgLst_Buttons.Images(3)
        cmdContacts.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdContacts.Text = int_pW_LanguageText.getMessage("cmd_Contacts")
        cmdContacts.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight

        cmdAdvL_Today.Image = imgLst_Buttons.Images(5)
        cmdAdvL_Today.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight
        ' The leading space keeps the text from touching the left edge, because the image sits on
        ' the right.
        cmdAdvL_Today.Text = " " & int_pW_LanguageText.getMessage("Today")
        cmdAdvL_Today.TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft
        cmdAdvL_MonthDown.Image = imgLst_Buttons.Images(6)
        cmdAdvL_MonthUp.Image = imgLst_Buttons.Images(7)

        lblSortFunc.Text = int_pW_LanguageText.getMessage("lbl_SortCont")
        cmdSortByABC.Image = imgLst_Buttons.Images(9)
        cmdSortByBirthDSet.Image = imgLst_Buttons.Images(11)
        cmdSortByAnniDSet.Image = imgLst_Buttons.Images(13)

        lblDelCont.Text = int_pW_LanguageText.getMessage("msgQ_DelCont")
        chBxDelFromOutlook.Text = int_pW_LanguageText.getMessage("chBx_DelOutlook")
        chBxDelReminders.Text = int_pW_LanguageText.getMessage("chBx_DelReminders")
        cmdDelContSubmit.Text = int_pW_LanguageText.getMessage("cmd_OK")
        cmdDelContCancel.Text = int_pW_LanguageText.getMessage("cmd_Cancel")

        cmdConfirmImport.Text = int_pW_LanguageText.getMessage("cmd_Continue")

    End Sub

    ''' <summary>
    ''' Each size change, including a rotation, recomputes the whole layout.
    ''' </summary>
    Private Sub frm_Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Call BuildScreen()

    End Sub

    Private Sub BuildScreen()

        ' Height / Width is a Double division. A 240x200 client gives 200/240 ≈ 0.83 and takes
        ' this near-square branch, where the list is 96 high. The upper bound is exclusive, so a
        ' ratio of exactly 1 goes to the portrait branch.
        If (Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1 Then

            Me.pnlControl.Height = 188
            Me.pnlControl.Width = 240

            Me.pnlButtonScroll.Height = 32
            Me.pnlButtonScroll.Width = 240

            Me.pnlButtonControl.Height = 32
            Me.pnlButtonControl.Width = 240

            Me.cmdLbl_AdvlHeader.Width = 240

            Me.pnlControlAdvL.Height = 36
            Me.pnlControlAdvL.Width = 240

            Me.cmdAdvL_MonthSelect.Location = New Point(123, 4)
            Me.cmdAdvL_MonthUp.Location = New Point(199, 4)
            Me.cmdAdvL_MonthDown.Location = New Point(83, 4)

            Me.advL_Birthdays.Location = New Point(0, 92)
            Me.advL_Birthdays.Width = 240
            Me.advL_Birthdays.Height = 96

            Me.pnlContrUserAdmin.Size = New System.Drawing.Size(240, 36)
            Me.lblSortFunc.Visible = True
            '
            Me.cmdSortByABC.Location = New Point(120, 4)
            Me.cmdSortByAnniDSet.Location = New Point(200, 4)
            Me.cmdSortByBirthDSet.Location = New Point(160, 4)

        ElseIf (Me.Height / Me.Width) >= 1 Then ' Hochkant

            ' Portrait, for example 240 wide by 320 high (ratio 1.33): same positions as the
            ' square branch, but the control panel is 270 and the list 176 high.
            Me.pnlControl.Height = 270
            Me.pnlControl.Width = 240

            Me.pnlButtonScroll.Height = 32
            Me.pnlButtonScroll.Width = 240

            Me.pnlButtonControl.Height = 32
            Me.pnlButtonControl.Width = 240

            Me.cmdLbl_AdvlHeader.Width = 240

            Me.pnlControlAdvL.Height = 36
            Me.pnlControlAdvL.Width = 240

            Me.cmdAdvL_MonthSelect.Location = New Point(123, 4)
            Me.cmdAdvL_MonthUp.Location = New Point(199, 4)
            Me.cmdAdvL_MonthDown.Location = New Point(83, 4)

            Me.advL_Birthdays.Location = New Point(0, 92)
            Me.advL_Birthdays.Width = 240
            Me.advL_Birthdays.Height = 176

            Me.pnlContrUserAdmin.Size = New System.Drawing.Size(240, 36)
            Me.lblSortFunc.Visible = True
            '
            Me.cmdSortByABC.Location = New Point(120, 4)
            Me.cmdSortByAnniDSet.Location = New Point(200, 4)
            Me.cmdSortByBirthDSet.Location = New Point(160, 4)

        Else ' Querformat

            ' Every ratio of 0.75 or less lands here. For example, 320x240 gives exactly 0.75,
            ' which fails the strict > 0.75 test above. The month controls move into an 80-pixel
            ' column on the left, and the list shifts right to x = 80.
            Me.pnlControl.Width = 320
            Me.pnlControl.Height = 188

            Me.pnlButtonScroll.Height = 32
            Me.pnlButtonScroll.Width = 320

            Me.pnlButtonControl.Height = 32
            Me.pnlButtonControl.Width = 320

            Me.cmdLbl_AdvlHeader.Width = 320

            Me.pnlControlAdvL.Height = 133
            Me.pnlControlAdvL.Width = 80

            ' Month buttons are stacked vertically inside the narrow left column instead of lying
            ' in one row.
            Me.cmdAdvL_MonthSelect.Location = New Point(4, 40)
            Me.cmdAdvL_MonthUp.Location = New Point(41, 76)
            Me.cmdAdvL_MonthDown.Location = New Point(4, 76)

            Me.advL_Birthdays.Location = New Point(80, 55)
            Me.advL_Birthdays.Width = 240
            Me.advL_Birthdays.Height = 133

            Me.pnlContrUserAdmin.Size = New System.Drawing.Size(80, 133)
            ' In landscape the sort panel is only 80 wide, so the label is hidden and the three
            ' sort buttons are stacked at y = 10, 48, 86.
            Me.lblSortFunc.Visible = False
            '
            Me.cmdSortByABC.Location = New Point(24, 10)
            Me.cmdSortByBirthDSet.Location = New Point(24, 48)
            Me.cmdSortByAnniDSet.Location = New Point(24, 86)

        End If

        ' Forces a repaint so the moved and resized controls appear at once.
        Me.Refresh()

    End Sub

    ''' <summary>
    ''' A second click on the same menu closes the popup. Otherwise it records menu 1 and rebuilds
    ''' the shared popup list for it.
    ''' </summary>
    Private Sub sysMenu_File_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuFile.Click

        If wkMenuIndex = 1 Then
            advL_MenuSys.Visible = False
            wkMenuIndex = 0
        Else
            advL_MenuSys.Focus()
            wkMenuIndex = 1
            Call setMenuList()
        End If

    End Sub

    ''' <summary>
    ''' Same toggle as the program menu, but for menu index 2.
    ''' </summary>
    Private Sub sysMenuInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles sysMenuInfo.Click

        If wkMenuIndex = 2 Then
            advL_MenuSys.Visible = False
            wkMenuIndex = 0
        Else
            advL_MenuSys.Focus()
            wkMenuIndex = 2
            Call setMenuList()
        End If

    End Sub

    ''' <summary>
    ''' Plays the popup sound, then refills advL_MenuSys for the menu in wkMenuIndex and places it
    ''' above the menu bar. The y position depends on whether the form is landscape (Height &lt;
    ''' Width).
    ''' </summary>
    Private Sub setMenuList()

        SoundPlayer1.SoundLocation = "\Windows\MenuPop.wav"
        SoundPlayer1.Play()


        If wkMenuIndex = 1 Then ' Menü Programm Menüübersicht

            Dim mPoint As Point
            If Me.Height < Me.Width Then
                mPoint = New Point(0, 97) ' Parameter trial & Error ermittelt
            Else
                mPoint = New Point(0, 178) ' Parameter trial & Error ermittelt
            End If
            advL_MenuSys.Width = 160
            advL_MenuSys.DataRows.Clear()

            Dim wkRow As Resco.Controls.Row
            ' Rows are inserted at index 0, so the last inserted appears first. The final order is
            ' colour (row 0), import (row 1), quit (row 2). The number stored in column 0 does not
            ' match that order.
            wkRow = New Resco.Controls.Row(Nothing, Nothing, 2)
            wkRow(0) = 2
            wkRow(1) = int_pW_LanguageText.getMessage("MenuFileQuit")
            advL_MenuSys.DataRows.Insert(0, wkRow)
            '
            wkRow = New Resco.Controls.Row(Nothing, Nothing, 2)
            wkRow(0) = 0
            wkRow(1) = int_pW_LanguageText.getMessage("MenuFileContactImport")
            advL_MenuSys.DataRows.Insert(0, wkRow)
            '
            wkRow = New Resco.Controls.Row(Nothing, Nothing, 2)
            wkRow(0) = 1
            wkRow(1) = int_pW_LanguageText.getMessage("MenuFileColor")
            advL_MenuSys.DataRows.Insert(0, wkRow)

            advL_MenuSys.Location = mPoint
            ' 91 pixels fits the three rows. The list is brought to the front and focused before
            ' it is shown, so its LostFocus handler can close it later.
            advL_MenuSys.Height = 91
            advL_MenuSys.BringToFront()
            advL_MenuSys.Focus()
            advL_MenuSys.Visible = True


        ElseIf wkMenuIndex = 2 Then ' Menü Extras

            Dim mPoint As Point
            If Me.Height < Me.Width Then
                mPoint = New Point(44, 126) ' Parameter trial & Error ermittelt
            Else
                mPoint = New Point(44, 207) ' Parameter trial & Error ermittelt
            End If
            advL_MenuSys.Width = 120
            advL_MenuSys.DataRows.Clear()
            '
            Dim wkRow As Resco.Controls.Row
            wkRow = New Resco.Controls.Row(Nothing, Nothing, 2)
            wkRow(0) = 3
            ' The same row shows an info entry once the licence is registered and a register entry
            ' otherwise. Either way it ends up as row 1.
            If License.REGISTERED = True Then
                wkRow(1) = int_pW_LanguageText.getMessage("MenuExtraInfo")
            Else
                wkRow(1) = int_pW_LanguageText.getMessage("MenuExtraRegister")
            End If
            advL_MenuSys.DataRows.Insert(0, wkRow)
            '
            wkRow = New Resco.Controls.Row(Nothing, Nothing, 2)
            wkRow(0) = 4
            wkRow(1) = int_pW_LanguageText.getMessage("MenuExtraBriefOverview")
            ' Inserted last, so the brief overview becomes row 0 and the info/register entry row
            ' 1.
            advL_MenuSys.DataRows.Insert(0, wkRow)
            '
            advL_MenuSys.Location = mPoint
            advL_MenuSys.Height = 62
            advL_MenuSys.BringToFront()
            advL_MenuSys.Focus()
            advL_MenuSys.Visible = True
            '
        End If

    End Sub

    ''' <summary>
    ''' Dispatches on the popup's row position, not on the value in column 0, so it depends on the
    ''' insertion order used in setMenuList.
    ''' </summary>
    Private Sub advL_MenuSys_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.CellEventArgs) Handles advL_MenuSys.CellClick

        SoundPlayer1.SoundLocation = "\Windows\hwandsw.wav"
        SoundPlayer1.Play()


        If wkMenuIndex = 1 Then ' Menü Programm aufgerufen

            advL_MenuSys.Visible = Not advL_MenuSys.Visible

            Select Case e.RowIndex

                Case 0 ' Format
                    Cursor.Current = Cursors.WaitCursor
                    ' The colour selector is given the same config file path. SetColorConfig then
                    ' rereads that file, so the chosen colours take effect at once.
                    Dim mFrmColorSel As New frm_pWColorSelector(AppPath() & "\int_colorcfg.xml")
                    mFrmColorSel.ShowDialog()
                    mFrmColorSel.Dispose()
                    Call SetColorConfig()

                Case 1 ' Import
                    Me.lbl_Descr_Contactimport.Text = int_pW_LanguageText.getMessage("msgQ_ImportData")
                    Me.cmdImpStart.Text = int_pW_LanguageText.getMessage("cmd_OK")
                    Me.cmdImpCancel.Text = int_pW_LanguageText.getMessage("cmd_Cancel")
                    Me.cmdConfirmImport.Text = int_pW_LanguageText.getMessage("cmd_Continue")
                    Me.cmdImpStart.BackColor = wkButtonColor
                    Me.cmdImpCancel.BackColor = wkButtonColor
                    Me.pnlImportInt.BackColor = wkBackColor
                    Me.progressImport.BackColor = wkMenuColor
                    Me.pnlImport.Location = New Point(20, 50)
                    Me.progressImport.Visible = False
                    Me.pnlImport.BringToFront()
                    Me.pnlImport.Focus()
                    Me.pnlImport.Visible = True
                    ' Opening the import panel resets the import step to 0. The main panel and
                    ' both menus are disabled so only the import panel can be used until import
                    ' ends.
                    swImportSection = 0
                    '
                    Me.pnlControl.Enabled = False
                    Me.menuMain.MenuItems(0).Enabled = False
                    Me.menuMain.MenuItems(1).Enabled = False

                Case 2 ' Quit
                    ' Exit Sub skips the closing lines below, which would otherwise touch the
                    ' disposed form.
                    Me.Dispose()
                    Application.Exit()
                    Exit Sub

            End Select

        ElseIf wkMenuIndex = 2 Then ' Menü Info aufgerufen

            advL_MenuSys.Visible = Not advL_MenuSys.Visible

            Select Case e.RowIndex

                Case 0 ' Übersicht
                    Dim wkFrmHelp As New frm_Overview
                    wkFrmHelp.ShowDialog()
                    wkFrmHelp.Dispose()

                Case 1 ' Info
                    Cursor.Current = Cursors.WaitCursor
                    ' The info form is shown non-modally, so this handler returns at once and
                    ' closes the popup.
                    Dim wkFrmInfo As New frm_Info
                    wkFrmInfo.Show()

            End Select

        End If
        '
        wkMenuIndex = 0
        ' The popup is always closed and the menu index reset after a click, whichever row was
        ' chosen.
        advL_MenuSys.Visible = False

    End Sub

    ''' <summary>
    ''' Clicking anywhere outside the popup closes it and resets the menu state, so the next menu
    ''' click opens it fresh.
    ''' </summary>
    Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus

        wkMenuIndex = 0
        advL_MenuSys.Visible = False

    End Sub


    ''' <summary>
    ''' Called while the import panel is open. It shows progress and matches Outlook contacts to
    ''' database rows by the contact's item id stored in fldOID.
    ''' </summary>
    Private Sub ImportFromOutlook()

        Application.DoEvents()
        progressImport.Value = 0
        progressImport.Visible = True
        progressImport.BringToFront()
        Application.DoEvents()

        Dim selectedContact As PocketOutlook.Contact
        Dim peopleFolder As PocketOutlook.ContactFolder = frmMain.clsPO.PO.Contacts
        '
        Dim wkCont As Integer
        Application.DoEvents()
        ' DoEvents keeps the screen responsive before the count, which can take a while on a large
        ' contact store.
        wkCont = peopleFolder.Items.Count
        '
        If wkCont = 0 Then
            '
            MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_NoContacts"))
            '
            Me.pnlImport.Visible = False
            ' With no contacts, it undoes what the import menu entry set up: the panel is hidden
            ' and the main panel and menus are enabled again.
            swImportSection = 0
            pnlControl.Enabled = True
            Me.menuMain.MenuItems(0).Enabled = True
            Me.menuMain.MenuItems(1).Enabled = True

        Else
            '
            progressImport.Minimum = 0
            ' wkCont is reused. After giving the progress maximum it becomes the count of
            ' processed contacts.
            progressImport.Maximum = wkCont
            wkCont = 0
            progressImport.Visible = True
            progressImport.BringToFront()
            Application.DoEvents()

            Dim SqlCmdString As String = "SELECT * FROM tblContacts"
            Dim aDAdapt As New InTheHand.Data.Adoce.AdoceDataAdapter(SqlCmdString, intConDatabase)

            ' Loads every tblContacts row into dset, so each lookup below is done in memory.
            aDAdapt.Fill(dset, "tblContacts")

            Dim drMyContact As DataRow
            '            
            '  ermitteln, ob der Eintrag in der Datenbank gefunden wird. Sonst neu anlegen
            '            
            For Each selectedContact In peopleFolder.Items
                Try
                    ' The filter matches the contact's id as a string. If nothing matches, taking
                    ' element (0) of the empty result throws, and the Catch branch adds the
                    ' contact as a new row.
                    drMyContact = dset.Tables("tblContacts").Select("fldOID = '" & selectedContact.ItemId.ToString & "'")(0)
                    drMyContact.Item("fldLastName") = selectedContact.LastName
                    drMyContact.Item("fldFirstName") = selectedContact.FirstName
                    drMyContact.Item("fldFileAs") = selectedContact.FileAs
                    drMyContact.Item("fldBirthday") = selectedContact.Birthday
                    drMyContact.Item("fldAnniversary") = selectedContact.Anniversary
                    Application.DoEvents()
                    ' The value is set before incrementing, so with 3 contacts the bar shows 0, 1,
                    ' 2 and wkCont ends at 3.
                    progressImport.Value = wkCont
                    wkCont += 1
                Catch ex As Exception
                    'Neuer Eintrag
                    drMyContact = dset.Tables("tblContacts").NewRow
                    ' New rows get their own key from DBaseHandling.GetGuid, keep the Outlook id
                    ' in fldOID for later imports, and start with no reminder set.
                    drMyContact("fldContID") = DBaseHandling.GetGuid
                    drMyContact("fldOID") = selectedContact.ItemId.ToString
                    drMyContact("fldLastName") = selectedContact.LastName
                    drMyContact("fldFirstName") = selectedContact.FirstName
                    drMyContact("fldFileAs") = selectedContact.FileAs
                    drMyContact("fldBirthday") = selectedContact.Birthday
                    drMyContact("fldAnniversary") = selectedContact.Anniversary
                    drMyContact("fldReminderSet") = False
                    dset.Tables("tblContacts").Rows.Add(drMyContact)
                    Application.DoEvents()
                    progressImport.Value = wkCont
                    wkCont += 1
                End Try
            Next

            ' The label reports the number of contacts processed, counting both updated and newly
            ' added rows.
            lbl_Descr_Contactimport.Text = CStr(wkCont) & " " & int_pW_LanguageText.getMessage("msgInf_ImportFinish")
            Application.DoEvents()
            ' The update and insert changes collected in dset are written back to tblContacts only
            ' here, after the loop.
            aDAdapt.Update(dset, "tblContacts")
            cmdImpCancel.Visible = False
            cmdImpStart.Visible = False
            progressImport.Visible = False
            ' Start and cancel are swapped for the continue button, so the import panel stays open
            ' until the user confirms.
            cmdConfirmImport.Visible = True

        End If

    End Sub

End Class

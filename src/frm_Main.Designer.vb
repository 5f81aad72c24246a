Imports System.Resources

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Main))
        Dim systemMenu As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim imgCell As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim txtCell As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplHeader As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell8 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplData As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellIconHeader As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell2 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellOptionColHeader As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell9 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplDataSel As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim cellIconSel As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellOptionColSel As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell14 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim tmplOutlookSet As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell15 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellBirthday As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellAnniversary As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim cellReminder As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell16 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim cellOutlookSetOid As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim tmplOutlookSetSel As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell6 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell7 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell10 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell11 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell12 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell13 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim SeparatorCell1 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim ImageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim ImageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Me.imgLst_Menu = New System.Windows.Forms.ImageList
        Me.imgLst_Settings = New System.Windows.Forms.ImageList
        Me.imgLst_Buttons = New System.Windows.Forms.ImageList
        Me.advL_MenuSys = New Resco.Controls.AdvancedList
        Me.pnlControl = New System.Windows.Forms.Panel
        Me.cmdLbl_AdvlHeader = New OpenNETCF.Windows.Forms.ButtonEx
        Me.advL_Birthdays = New Resco.Controls.AdvancedList
        Me.pnlControlAdvL = New System.Windows.Forms.Panel
        Me.cmdAdvL_Today = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdAdvL_MonthUp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdAdvL_MonthSelect = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdAdvL_MonthDown = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlButtonControl = New System.Windows.Forms.Panel
        Me.pnlButtonScroll = New System.Windows.Forms.Panel
        Me.cmdAddContMenu = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdContacts = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdBirthdays = New OpenNETCF.Windows.Forms.ButtonEx
        Me.menuMain = New System.Windows.Forms.MainMenu
        Me.sysMenuFile = New System.Windows.Forms.MenuItem
        Me.sysMenuInfo = New System.Windows.Forms.MenuItem
        Me.SoundPlayer1 = New OpenNETCF.Windows.Forms.SoundPlayer
        Me.imgLst_Areas = New System.Windows.Forms.ImageList
        Me.pnlImportInt = New System.Windows.Forms.Panel
        Me.cmdConfirmImport = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdImpCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdImpStart = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lbl_Descr_Contactimport = New System.Windows.Forms.Label
        Me.progressImport = New OpenNETCF.Windows.Forms.ProgressBarEx
        Me.pnlImport = New System.Windows.Forms.Panel
        Me.pnlContrUserAdmin = New System.Windows.Forms.Panel
        Me.lblSortFunc = New System.Windows.Forms.Label
        Me.cmdSortByAnniDSet = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSortByABC = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdSortByBirthDSet = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlDelCont = New System.Windows.Forms.Panel
        Me.pnlDelContInt = New System.Windows.Forms.Panel
        Me.chBxDelReminders = New System.Windows.Forms.CheckBox
        Me.chBxDelFromOutlook = New System.Windows.Forms.CheckBox
        Me.cmdDelContCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdDelContSubmit = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblDelCont = New System.Windows.Forms.Label
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        '
        'imgLst_Menu
        '
        Me.imgLst_Menu.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.imgLst_Menu.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.imgLst_Menu.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.imgLst_Menu.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.imgLst_Menu.Images.Add(CType(resources.GetObject("resource4"), System.Drawing.Image))
        Me.imgLst_Menu.ImageSize = New System.Drawing.Size(24, 24)
        '
        'imgLst_Settings
        '
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource5"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource6"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource7"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource8"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource9"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource10"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource11"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource12"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource13"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource14"), System.Drawing.Image))
        Me.imgLst_Settings.Images.Add(CType(resources.GetObject("resource15"), System.Drawing.Image))
        Me.imgLst_Settings.ImageSize = New System.Drawing.Size(16, 16)
        '
        'imgLst_Buttons
        '
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource16"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource17"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource18"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource19"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource20"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource21"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource22"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource23"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource24"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource25"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource26"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource27"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource28"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource29"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource30"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource31"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource32"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource33"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource34"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource35"), System.Drawing.Image))
        Me.imgLst_Buttons.Images.Add(CType(resources.GetObject("resource36"), System.Drawing.Image))
        Me.imgLst_Buttons.ImageSize = New System.Drawing.Size(24, 24)
        '
        'advL_MenuSys
        '
        Me.advL_MenuSys.GridColor = System.Drawing.Color.LightSlateGray
        Me.advL_MenuSys.Location = New System.Drawing.Point(0, 336)
        Me.advL_MenuSys.ScrollbarWidth = 1
        Me.advL_MenuSys.SelectionMode = Resco.Controls.SelectionMode.One
        Me.advL_MenuSys.Size = New System.Drawing.Size(160, 48)
        '
        'systemMenu
        '
        imgCell.Alignment = Resco.Controls.Alignment.MiddleLeft
        imgCell.AutoHeight = False
        imgCell.AutoTransparent = True
        imgCell.Border = Resco.Controls.BorderType.None
        imgCell.Bounds = New System.Drawing.Rectangle(3, 3, 24, 24)
        imgCell.CellSource.ColumnIndex = 0
        imgCell.ImageList = Me.imgLst_Menu
        imgCell.Name = "imgCell"
        txtCell.AutoHeight = False
        txtCell.Bounds = New System.Drawing.Rectangle(32, 8, -1, 20)
        txtCell.Name = "txtCell"
        txtCell.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        systemMenu.CellTemplates.Add(imgCell)
        systemMenu.CellTemplates.Add(txtCell)
        systemMenu.Height = 30
        systemMenu.Name = "systemMenu"
        Me.advL_MenuSys.Templates.Add(systemMenu)
        Me.advL_MenuSys.Visible = False
        '
        'pnlControl
        '
        Me.pnlControl.BackColor = System.Drawing.Color.LightGray
        Me.pnlControl.Controls.Add(Me.cmdLbl_AdvlHeader)
        Me.pnlControl.Controls.Add(Me.advL_Birthdays)
        Me.pnlControl.Controls.Add(Me.pnlControlAdvL)
        Me.pnlControl.Controls.Add(Me.pnlButtonControl)
        Me.pnlControl.Size = New System.Drawing.Size(240, 270)
        '
        'cmdLbl_AdvlHeader
        '
        Me.cmdLbl_AdvlHeader.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cmdLbl_AdvlHeader.DisabledBorderColor = System.Drawing.Color.Black
        Me.cmdLbl_AdvlHeader.DisabledForeColor = System.Drawing.Color.Black
        Me.cmdLbl_AdvlHeader.Enabled = False
        Me.cmdLbl_AdvlHeader.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cmdLbl_AdvlHeader.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdLbl_AdvlHeader.Location = New System.Drawing.Point(0, 36)
        Me.cmdLbl_AdvlHeader.Size = New System.Drawing.Size(240, 18)
        Me.cmdLbl_AdvlHeader.Text = "NextBirthdays"
        '
        'advL_Birthdays
        '
        Me.advL_Birthdays.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.advL_Birthdays.Border = False
        Me.advL_Birthdays.DbConnector.SelectedTemplateIndex = 2
        Me.advL_Birthdays.DbConnector.TemplateIndex = 1
        Me.advL_Birthdays.Location = New System.Drawing.Point(0, 92)
        Me.advL_Birthdays.SelectedTemplateIndex = 2
        Me.advL_Birthdays.SelectionMode = Resco.Controls.SelectionMode.One
        Me.advL_Birthdays.Size = New System.Drawing.Size(240, 176)
        Me.advL_Birthdays.TemplateIndex = 1
        '
        'tmplHeader
        '
        TextCell8.AutoHeight = False
        TextCell8.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        TextCell8.TextFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        tmplHeader.CellTemplates.Add(TextCell8)
        tmplHeader.Name = "tmplHeader"
        '
        'tmplData
        '
        cellIconHeader.AutoHeight = False
        cellIconHeader.AutoTransparent = True
        cellIconHeader.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        cellIconHeader.ImageList = Me.imgLst_Settings
        TextCell1.AutoHeight = False
        TextCell1.Bounds = New System.Drawing.Rectangle(16, 0, 97, 16)
        TextCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell2.AutoHeight = False
        TextCell2.Bounds = New System.Drawing.Rectangle(113, 0, 98, 16)
        TextCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        cellOptionColHeader.AutoHeight = False
        cellOptionColHeader.AutoTransparent = True
        cellOptionColHeader.Bounds = New System.Drawing.Rectangle(211, 0, -1, 16)
        cellOptionColHeader.ImageList = Me.imgLst_Settings
        TextCell9.AutoHeight = False
        TextCell9.Bounds = New System.Drawing.Rectangle(0, 0, 0, 16)
        TextCell9.Name = "cellOID"
        tmplData.CellTemplates.Add(cellIconHeader)
        tmplData.CellTemplates.Add(TextCell1)
        tmplData.CellTemplates.Add(TextCell2)
        tmplData.CellTemplates.Add(cellOptionColHeader)
        tmplData.CellTemplates.Add(TextCell9)
        tmplData.Name = "tmplData"
        '
        'tmplDataSel
        '
        cellIconSel.Alignment = Resco.Controls.Alignment.MiddleLeft
        cellIconSel.AutoHeight = False
        cellIconSel.AutoTransparent = True
        cellIconSel.Bounds = New System.Drawing.Rectangle(0, 0, 16, 24)
        cellIconSel.ImageList = Me.imgLst_Settings
        TextCell3.Alignment = Resco.Controls.Alignment.MiddleCenter
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(16, 0, 89, 24)
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell4.Alignment = Resco.Controls.Alignment.MiddleCenter
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(105, 0, 98, 24)
        TextCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        cellOptionColSel.AutoHeight = False
        cellOptionColSel.AutoTransparent = True
        cellOptionColSel.Bounds = New System.Drawing.Rectangle(203, 0, -1, 24)
        cellOptionColSel.CellSource.ConstantData = "15"
        cellOptionColSel.ImageIndex = 15
        cellOptionColSel.ImageList = Me.imgLst_Buttons
        TextCell14.AutoHeight = False
        TextCell14.Bounds = New System.Drawing.Rectangle(0, 0, 0, 24)
        tmplDataSel.CellTemplates.Add(cellIconSel)
        tmplDataSel.CellTemplates.Add(TextCell3)
        tmplDataSel.CellTemplates.Add(TextCell4)
        tmplDataSel.CellTemplates.Add(cellOptionColSel)
        tmplDataSel.CellTemplates.Add(TextCell14)
        tmplDataSel.Height = 24
        tmplDataSel.Name = "tmplDataSel"
        '
        'tmplOutlookSet
        '
        TextCell15.AutoHeight = False
        TextCell15.Bounds = New System.Drawing.Rectangle(16, 0, 163, 16)
        TextCell15.Name = "txtName"
        TextCell15.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        cellBirthday.AutoHeight = False
        cellBirthday.AutoTransparent = True
        cellBirthday.Bounds = New System.Drawing.Rectangle(179, 0, 16, 16)
        cellBirthday.ImageList = Me.imgLst_Settings
        cellBirthday.Name = "imgBirthday"
        cellAnniversary.AutoHeight = False
        cellAnniversary.AutoTransparent = True
        cellAnniversary.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        cellAnniversary.ImageList = Me.imgLst_Settings
        cellAnniversary.Name = "imgAnniversary"
        cellReminder.AutoHeight = False
        cellReminder.AutoTransparent = True
        cellReminder.Bounds = New System.Drawing.Rectangle(211, 0, 16, 16)
        cellReminder.ImageList = Me.imgLst_Settings
        cellReminder.Name = "imgReminder"
        TextCell16.AutoHeight = False
        TextCell16.Bounds = New System.Drawing.Rectangle(0, 0, 0, 16)
        TextCell16.Name = "txtOID"
        cellOutlookSetOid.AutoHeight = False
        cellOutlookSetOid.AutoTransparent = True
        cellOutlookSetOid.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        cellOutlookSetOid.CellSource.ConstantData = "9"
        cellOutlookSetOid.ImageIndex = 9
        cellOutlookSetOid.ImageList = Me.imgLst_Settings
        tmplOutlookSet.CellTemplates.Add(TextCell15)
        tmplOutlookSet.CellTemplates.Add(cellBirthday)
        tmplOutlookSet.CellTemplates.Add(cellAnniversary)
        tmplOutlookSet.CellTemplates.Add(cellReminder)
        tmplOutlookSet.CellTemplates.Add(TextCell16)
        tmplOutlookSet.CellTemplates.Add(cellOutlookSetOid)
        tmplOutlookSet.Name = "tmplOutlookSet"
        '
        'tmplOutlookSetSel
        '
        TextCell5.Alignment = Resco.Controls.Alignment.MiddleCenter
        TextCell5.AutoHeight = False
        TextCell5.Bounds = New System.Drawing.Rectangle(26, 0, 151, 24)
        TextCell5.Name = "txtNameSel"
        TextCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        TextCell6.AutoHeight = False
        TextCell6.Bounds = New System.Drawing.Rectangle(5, 25, 140, 16)
        TextCell6.Name = "txtBirthday"
        TextCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell7.AutoHeight = False
        TextCell7.Bounds = New System.Drawing.Rectangle(145, 25, -1, 16)
        TextCell7.Name = "txtBirthdayDate"
        TextCell7.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell10.AutoHeight = False
        TextCell10.Bounds = New System.Drawing.Rectangle(5, 41, 140, 16)
        TextCell10.Name = "txtAnniversary"
        TextCell10.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell11.AutoHeight = False
        TextCell11.Bounds = New System.Drawing.Rectangle(145, 41, -1, 16)
        TextCell11.Name = "txtAnniversaryDate"
        TextCell11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell12.AutoHeight = False
        TextCell12.Bounds = New System.Drawing.Rectangle(5, 57, 180, 16)
        TextCell12.Name = "txtReminderSet"
        TextCell12.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        TextCell13.AutoHeight = False
        TextCell13.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell13.Name = "txtOIDSel"
        SeparatorCell1.AutoHeight = False
        SeparatorCell1.Bounds = New System.Drawing.Rectangle(0, 24, -1, 1)
        SeparatorCell1.SeparatorType = Resco.Controls.SeparatorType.Vertical
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(177, 0, 24, 24)
        ImageCell1.ImageList = Me.imgLst_Buttons
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(203, 0, -1, 24)
        ImageCell2.ImageList = Me.imgLst_Buttons
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        ImageCell3.CellSource.ConstantData = "17"
        ImageCell3.ImageIndex = 17
        ImageCell3.ImageList = Me.imgLst_Buttons
        tmplOutlookSetSel.CellTemplates.Add(TextCell5)
        tmplOutlookSetSel.CellTemplates.Add(TextCell6)
        tmplOutlookSetSel.CellTemplates.Add(TextCell7)
        tmplOutlookSetSel.CellTemplates.Add(TextCell10)
        tmplOutlookSetSel.CellTemplates.Add(TextCell11)
        tmplOutlookSetSel.CellTemplates.Add(TextCell12)
        tmplOutlookSetSel.CellTemplates.Add(TextCell13)
        tmplOutlookSetSel.CellTemplates.Add(SeparatorCell1)
        tmplOutlookSetSel.CellTemplates.Add(ImageCell1)
        tmplOutlookSetSel.CellTemplates.Add(ImageCell2)
        tmplOutlookSetSel.CellTemplates.Add(ImageCell3)
        tmplOutlookSetSel.Height = 73
        tmplOutlookSetSel.Name = "tmplOutlookSetSel"
        '
        'advL_Birthdays
        '
        Me.advL_Birthdays.Templates.Add(tmplHeader)
        Me.advL_Birthdays.Templates.Add(tmplData)
        Me.advL_Birthdays.Templates.Add(tmplDataSel)
        Me.advL_Birthdays.Templates.Add(tmplOutlookSet)
        Me.advL_Birthdays.Templates.Add(tmplOutlookSetSel)
        '
        'pnlControlAdvL
        '
        Me.pnlControlAdvL.Controls.Add(Me.cmdAdvL_Today)
        Me.pnlControlAdvL.Controls.Add(Me.cmdAdvL_MonthUp)
        Me.pnlControlAdvL.Controls.Add(Me.cmdAdvL_MonthSelect)
        Me.pnlControlAdvL.Controls.Add(Me.cmdAdvL_MonthDown)
        Me.pnlControlAdvL.Location = New System.Drawing.Point(0, 55)
        Me.pnlControlAdvL.Size = New System.Drawing.Size(240, 36)
        '
        'cmdAdvL_Today
        '
        Me.cmdAdvL_Today.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAdvL_Today.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdAdvL_Today.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdvL_Today.Location = New System.Drawing.Point(4, 4)
        Me.cmdAdvL_Today.Size = New System.Drawing.Size(74, 28)
        '
        'cmdAdvL_MonthUp
        '
        Me.cmdAdvL_MonthUp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAdvL_MonthUp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdvL_MonthUp.Location = New System.Drawing.Point(199, 4)
        Me.cmdAdvL_MonthUp.Size = New System.Drawing.Size(36, 28)
        '
        'cmdAdvL_MonthSelect
        '
        Me.cmdAdvL_MonthSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAdvL_MonthSelect.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdAdvL_MonthSelect.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdvL_MonthSelect.Location = New System.Drawing.Point(123, 4)
        Me.cmdAdvL_MonthSelect.Size = New System.Drawing.Size(74, 28)
        '
        'cmdAdvL_MonthDown
        '
        Me.cmdAdvL_MonthDown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAdvL_MonthDown.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAdvL_MonthDown.Location = New System.Drawing.Point(83, 4)
        Me.cmdAdvL_MonthDown.Size = New System.Drawing.Size(36, 28)
        '
        'pnlButtonControl
        '
        Me.pnlButtonControl.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlButtonControl.Controls.Add(Me.pnlButtonScroll)
        Me.pnlButtonControl.Location = New System.Drawing.Point(0, 2)
        Me.pnlButtonControl.Size = New System.Drawing.Size(240, 32)
        '
        'pnlButtonScroll
        '
        Me.pnlButtonScroll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlButtonScroll.Controls.Add(Me.cmdAddContMenu)
        Me.pnlButtonScroll.Controls.Add(Me.cmdContacts)
        Me.pnlButtonScroll.Controls.Add(Me.cmdBirthdays)
        Me.pnlButtonScroll.Size = New System.Drawing.Size(240, 32)
        '
        'cmdAddContMenu
        '
        Me.cmdAddContMenu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAddContMenu.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdAddContMenu.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAddContMenu.Location = New System.Drawing.Point(83, 2)
        Me.cmdAddContMenu.Size = New System.Drawing.Size(36, 28)
        '
        'cmdContacts
        '
        Me.cmdContacts.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdContacts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.cmdContacts.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdContacts.Location = New System.Drawing.Point(4, 2)
        Me.cmdContacts.Size = New System.Drawing.Size(74, 28)
        '
        'cmdBirthdays
        '
        Me.cmdBirthdays.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdBirthdays.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.cmdBirthdays.Image = CType(resources.GetObject("cmdBirthdays.Image"), System.Drawing.Image)
        Me.cmdBirthdays.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdBirthdays.Location = New System.Drawing.Point(123, 2)
        Me.cmdBirthdays.Size = New System.Drawing.Size(112, 28)
        '
        'menuMain
        '
        Me.menuMain.MenuItems.Add(Me.sysMenuFile)
        Me.menuMain.MenuItems.Add(Me.sysMenuInfo)
        '
        'sysMenuFile
        '
        Me.sysMenuFile.Text = "file"
        '
        'sysMenuInfo
        '
        Me.sysMenuInfo.Text = "Info"
        '
        'SoundPlayer1
        '
        Me.SoundPlayer1.SoundLocation = ""
        '
        'imgLst_Areas
        '
        Me.imgLst_Areas.Images.Add(CType(resources.GetObject("resource37"), System.Drawing.Image))
        Me.imgLst_Areas.Images.Add(CType(resources.GetObject("resource38"), System.Drawing.Image))
        Me.imgLst_Areas.Images.Add(CType(resources.GetObject("resource39"), System.Drawing.Image))
        Me.imgLst_Areas.Images.Add(CType(resources.GetObject("resource40"), System.Drawing.Image))
        Me.imgLst_Areas.Images.Add(CType(resources.GetObject("resource41"), System.Drawing.Image))
        Me.imgLst_Areas.ImageSize = New System.Drawing.Size(16, 16)
        '
        'pnlImportInt
        '
        Me.pnlImportInt.BackColor = System.Drawing.Color.White
        Me.pnlImportInt.Controls.Add(Me.cmdConfirmImport)
        Me.pnlImportInt.Controls.Add(Me.cmdImpCancel)
        Me.pnlImportInt.Controls.Add(Me.cmdImpStart)
        Me.pnlImportInt.Controls.Add(Me.lbl_Descr_Contactimport)
        Me.pnlImportInt.Controls.Add(Me.progressImport)
        Me.pnlImportInt.Location = New System.Drawing.Point(1, 1)
        Me.pnlImportInt.Size = New System.Drawing.Size(200, 104)
        '
        'cmdConfirmImport
        '
        Me.cmdConfirmImport.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdConfirmImport.Location = New System.Drawing.Point(64, 72)
        Me.cmdConfirmImport.Size = New System.Drawing.Size(75, 23)
        Me.cmdConfirmImport.Text = "ButtonEx1"
        Me.cmdConfirmImport.Visible = False
        '
        'cmdImpCancel
        '
        Me.cmdImpCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImpCancel.Location = New System.Drawing.Point(108, 72)
        Me.cmdImpCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdImpCancel.Text = "ButtonEx2"
        '
        'cmdImpStart
        '
        Me.cmdImpStart.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdImpStart.Location = New System.Drawing.Point(16, 72)
        Me.cmdImpStart.Size = New System.Drawing.Size(75, 23)
        Me.cmdImpStart.Text = "ButtonEx1"
        '
        'lbl_Descr_Contactimport
        '
        Me.lbl_Descr_Contactimport.Location = New System.Drawing.Point(8, 8)
        Me.lbl_Descr_Contactimport.Size = New System.Drawing.Size(184, 56)
        Me.lbl_Descr_Contactimport.Text = "Contact import"
        '
        'progressImport
        '
        Me.progressImport.BackColor = System.Drawing.SystemColors.Control
        Me.progressImport.BarColor = System.Drawing.SystemColors.Highlight
        Me.progressImport.BarGradientColor = System.Drawing.Color.White
        Me.progressImport.BorderColor = System.Drawing.Color.Black
        Me.progressImport.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.progressImport.ForeColor = System.Drawing.SystemColors.ControlText
        Me.progressImport.GradiantDrawmode = OpenNETCF.Windows.Forms.GradiantDrawMode.Vertical
        Me.progressImport.Location = New System.Drawing.Point(8, 72)
        Me.progressImport.Maximum = 10
        Me.progressImport.Minimum = 0
        Me.progressImport.ProgressBarExStyle = OpenNETCF.Windows.Forms.ProgressBarExStyle.Segmented
        Me.progressImport.ShowPercentValueText = False
        Me.progressImport.ShowValueText = False
        Me.progressImport.Size = New System.Drawing.Size(184, 23)
        Me.progressImport.Step = 0
        Me.progressImport.Text = "0%"
        Me.progressImport.Value = 0
        '
        'pnlImport
        '
        Me.pnlImport.BackColor = System.Drawing.Color.Black
        Me.pnlImport.Controls.Add(Me.pnlImportInt)
        Me.pnlImport.Location = New System.Drawing.Point(248, 152)
        Me.pnlImport.Size = New System.Drawing.Size(202, 106)
        Me.pnlImport.Visible = False
        '
        'pnlContrUserAdmin
        '
        Me.pnlContrUserAdmin.Controls.Add(Me.lblSortFunc)
        Me.pnlContrUserAdmin.Controls.Add(Me.cmdSortByAnniDSet)
        Me.pnlContrUserAdmin.Controls.Add(Me.cmdSortByABC)
        Me.pnlContrUserAdmin.Controls.Add(Me.cmdSortByBirthDSet)
        Me.pnlContrUserAdmin.Location = New System.Drawing.Point(0, 280)
        Me.pnlContrUserAdmin.Size = New System.Drawing.Size(240, 36)
        Me.pnlContrUserAdmin.Visible = False
        '
        'lblSortFunc
        '
        Me.lblSortFunc.Location = New System.Drawing.Point(5, 10)
        Me.lblSortFunc.Size = New System.Drawing.Size(107, 16)
        Me.lblSortFunc.Text = "Label1"
        '
        'cmdSortByAnniDSet
        '
        Me.cmdSortByAnniDSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSortByAnniDSet.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdSortByAnniDSet.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSortByAnniDSet.Location = New System.Drawing.Point(200, 4)
        Me.cmdSortByAnniDSet.Size = New System.Drawing.Size(32, 28)
        '
        'cmdSortByABC
        '
        Me.cmdSortByABC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSortByABC.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdSortByABC.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSortByABC.Location = New System.Drawing.Point(120, 4)
        Me.cmdSortByABC.Size = New System.Drawing.Size(32, 28)
        '
        'cmdSortByBirthDSet
        '
        Me.cmdSortByBirthDSet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdSortByBirthDSet.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdSortByBirthDSet.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdSortByBirthDSet.Location = New System.Drawing.Point(160, 4)
        Me.cmdSortByBirthDSet.Size = New System.Drawing.Size(32, 28)
        '
        'pnlDelCont
        '
        Me.pnlDelCont.BackColor = System.Drawing.Color.Black
        Me.pnlDelCont.Controls.Add(Me.pnlDelContInt)
        Me.pnlDelCont.Location = New System.Drawing.Point(248, 8)
        Me.pnlDelCont.Size = New System.Drawing.Size(202, 136)
        Me.pnlDelCont.Visible = False
        '
        'pnlDelContInt
        '
        Me.pnlDelContInt.BackColor = System.Drawing.Color.White
        Me.pnlDelContInt.Controls.Add(Me.chBxDelReminders)
        Me.pnlDelContInt.Controls.Add(Me.chBxDelFromOutlook)
        Me.pnlDelContInt.Controls.Add(Me.cmdDelContCancel)
        Me.pnlDelContInt.Controls.Add(Me.cmdDelContSubmit)
        Me.pnlDelContInt.Controls.Add(Me.lblDelCont)
        Me.pnlDelContInt.Location = New System.Drawing.Point(1, 1)
        Me.pnlDelContInt.Size = New System.Drawing.Size(200, 134)
        '
        'chBxDelReminders
        '
        Me.chBxDelReminders.Location = New System.Drawing.Point(8, 72)
        Me.chBxDelReminders.Size = New System.Drawing.Size(184, 20)
        Me.chBxDelReminders.Text = "CheckBox1"
        '
        'chBxDelFromOutlook
        '
        Me.chBxDelFromOutlook.Location = New System.Drawing.Point(8, 48)
        Me.chBxDelFromOutlook.Size = New System.Drawing.Size(184, 20)
        Me.chBxDelFromOutlook.Text = "CheckBox1"
        '
        'cmdDelContCancel
        '
        Me.cmdDelContCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelContCancel.Location = New System.Drawing.Point(108, 104)
        Me.cmdDelContCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelContCancel.Text = "cmdDelContCancel"
        '
        'cmdDelContSubmit
        '
        Me.cmdDelContSubmit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDelContSubmit.Location = New System.Drawing.Point(16, 104)
        Me.cmdDelContSubmit.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelContSubmit.Text = "ButtonEx1"
        '
        'lblDelCont
        '
        Me.lblDelCont.Location = New System.Drawing.Point(8, 8)
        Me.lblDelCont.Size = New System.Drawing.Size(184, 40)
        Me.lblDelCont.Text = "Delete Contact"
        '
        'frm_Main
        '
        Me.ClientSize = New System.Drawing.Size(466, 473)
        Me.Controls.Add(Me.pnlDelCont)
        Me.Controls.Add(Me.pnlContrUserAdmin)
        Me.Controls.Add(Me.pnlImport)
        Me.Controls.Add(Me.pnlControl)
        Me.Controls.Add(Me.advL_MenuSys)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.Menu = Me.menuMain
        Me.Text = "myBirthdays"

    End Sub

End Class

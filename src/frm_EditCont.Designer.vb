<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_EditCont
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

#Region "Windows Form Designer generated code"
    Friend WithEvents pnlEditCont As System.Windows.Forms.Panel
    Friend WithEvents lblEditContacts As System.Windows.Forms.Label
    Friend WithEvents cmdOpenInOutlook As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents chkOutlook As System.Windows.Forms.CheckBox
    Friend WithEvents lblIntoOutlook As System.Windows.Forms.Label
    Friend WithEvents chkAnni As System.Windows.Forms.CheckBox
    Friend WithEvents chkBirth As System.Windows.Forms.CheckBox
    Friend WithEvents dtPickerAnni As OpenNETCF.Windows.Forms.DateTimePicker
    Friend WithEvents dtPickerBirth As OpenNETCF.Windows.Forms.DateTimePicker
    Friend WithEvents txtFirstName As Mooseworks.MwTextBox
    Friend WithEvents txtBirthday As Mooseworks.MwTextBox
    Friend WithEvents txtAnniversary As Mooseworks.MwTextBox
    Friend WithEvents txtLastName As Mooseworks.MwTextBox
    Friend WithEvents advContApp As Resco.Controls.AdvancedList
    Friend WithEvents lblAnniversary As System.Windows.Forms.Label
    Friend WithEvents lblBirthday As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Public WithEvents menuCancel As System.Windows.Forms.MainMenu
    Friend WithEvents menIt_Cancel As System.Windows.Forms.MenuItem
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents cmdAddBDayApp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdAddAnniApp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents pnlDefApp As System.Windows.Forms.Panel
    Friend WithEvents pnlDefAppInt As System.Windows.Forms.Panel
    Friend WithEvents chBxDefAppBirthday As System.Windows.Forms.CheckBox
    Friend WithEvents chBxDefAppAnniversary As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDefAppSubmit As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents cmdDefAppCancel As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents lblMakeDefApp As System.Windows.Forms.Label
    Friend WithEvents pnlFields As System.Windows.Forms.Panel
    Friend WithEvents cmdNewApp As OpenNETCF.Windows.Forms.ButtonEx
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim RowTemplate3 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim RowTemplate4 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim SeparatorCell2 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Dim TextCell11 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim ImageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell12 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell4 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim TextCell13 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell14 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell15 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim TextCell16 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell5 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim RowTemplate5 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim TextCell17 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim ImageCell6 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim SeparatorCell3 As Resco.Controls.SeparatorCell = New Resco.Controls.SeparatorCell
        Me.pnlEditCont = New System.Windows.Forms.Panel
        Me.cmdNewApp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.advContApp = New Resco.Controls.AdvancedList
        Me.cmdOpenInOutlook = New OpenNETCF.Windows.Forms.ButtonEx
        Me.pnlFields = New System.Windows.Forms.Panel
        Me.txtBirthday = New Mooseworks.MwTextBox
        Me.cmdAddBDayApp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.dtPickerBirth = New OpenNETCF.Windows.Forms.DateTimePicker
        Me.txtAnniversary = New Mooseworks.MwTextBox
        Me.cmdAddAnniApp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.txtFirstName = New Mooseworks.MwTextBox
        Me.dtPickerAnni = New OpenNETCF.Windows.Forms.DateTimePicker
        Me.chkAnni = New System.Windows.Forms.CheckBox
        Me.chkBirth = New System.Windows.Forms.CheckBox
        Me.txtLastName = New Mooseworks.MwTextBox
        Me.lblEditContacts = New System.Windows.Forms.Label
        Me.chkOutlook = New System.Windows.Forms.CheckBox
        Me.lblIntoOutlook = New System.Windows.Forms.Label
        Me.lblAnniversary = New System.Windows.Forms.Label
        Me.lblBirthday = New System.Windows.Forms.Label
        Me.lblFirstName = New System.Windows.Forms.Label
        Me.lblLastName = New System.Windows.Forms.Label
        Me.menuCancel = New System.Windows.Forms.MainMenu
        Me.menIt_Cancel = New System.Windows.Forms.MenuItem
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.pnlDefApp = New System.Windows.Forms.Panel
        Me.pnlDefAppInt = New System.Windows.Forms.Panel
        Me.chBxDefAppAnniversary = New System.Windows.Forms.CheckBox
        Me.chBxDefAppBirthday = New System.Windows.Forms.CheckBox
        Me.cmdDefAppCancel = New OpenNETCF.Windows.Forms.ButtonEx
        Me.cmdDefAppSubmit = New OpenNETCF.Windows.Forms.ButtonEx
        Me.lblMakeDefApp = New System.Windows.Forms.Label
        '
        'pnlEditCont
        '
        Me.pnlEditCont.Controls.Add(Me.cmdNewApp)
        Me.pnlEditCont.Controls.Add(Me.advContApp)
        Me.pnlEditCont.Controls.Add(Me.cmdOpenInOutlook)
        Me.pnlEditCont.Controls.Add(Me.pnlFields)
        Me.pnlEditCont.Controls.Add(Me.lblEditContacts)
        Me.pnlEditCont.Controls.Add(Me.chkOutlook)
        Me.pnlEditCont.Controls.Add(Me.lblIntoOutlook)
        Me.pnlEditCont.Controls.Add(Me.lblAnniversary)
        Me.pnlEditCont.Controls.Add(Me.lblBirthday)
        Me.pnlEditCont.Controls.Add(Me.lblFirstName)
        Me.pnlEditCont.Controls.Add(Me.lblLastName)
        Me.pnlEditCont.Size = New System.Drawing.Size(320, 270)
        '
        'cmdNewApp
        '
        Me.cmdNewApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdNewApp.DisabledBackColor = System.Drawing.Color.LightGray
        Me.cmdNewApp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdNewApp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdNewApp.Location = New System.Drawing.Point(244, 116)
        Me.cmdNewApp.Size = New System.Drawing.Size(72, 28)
        Me.cmdNewApp.Visible = False
        '
        'advContApp
        '
        Me.advContApp.Location = New System.Drawing.Point(0, 120)
        Me.advContApp.SelectionMode = Resco.Controls.SelectionMode.SelectFullRow
        Me.advContApp.Size = New System.Drawing.Size(240, 118)
        TextCell3.AutoHeight = False
        TextCell3.Bounds = New System.Drawing.Rectangle(16, 0, -1, 16)
        TextCell3.Name = "txtAppTitle"
        TextCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell4.AutoHeight = False
        TextCell4.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell4.Name = "txtAppOID"
        ImageCell1.AutoHeight = False
        ImageCell1.AutoTransparent = True
        ImageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        ImageCell1.ImageList = Nothing
        RowTemplate3.CellTemplates.Add(TextCell3)
        RowTemplate3.CellTemplates.Add(TextCell4)
        RowTemplate3.CellTemplates.Add(ImageCell1)
        SeparatorCell2.AutoHeight = False
        SeparatorCell2.Bounds = New System.Drawing.Rectangle(0, 16, -1, 1)
        SeparatorCell2.SeparatorType = Resco.Controls.SeparatorType.Line
        TextCell11.AutoHeight = False
        TextCell11.Bounds = New System.Drawing.Rectangle(16, 0, 179, 16)
        TextCell11.Name = "txtAppTitle"
        TextCell11.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        ImageCell2.AutoHeight = False
        ImageCell2.AutoTransparent = True
        ImageCell2.Bounds = New System.Drawing.Rectangle(195, 0, 16, 16)
        ImageCell2.ImageList = Nothing
        ImageCell2.Name = "imgEditApp"
        ImageCell3.AutoHeight = False
        ImageCell3.AutoTransparent = True
        ImageCell3.Bounds = New System.Drawing.Rectangle(211, 0, -1, 16)
        ImageCell3.ImageList = Nothing
        ImageCell3.Name = "imgDelApp"
        TextCell12.AutoHeight = False
        TextCell12.Bounds = New System.Drawing.Rectangle(0, 17, -1, 16)
        TextCell12.Name = "txtDateTime"
        TextCell12.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        ImageCell4.AutoHeight = False
        ImageCell4.AutoTransparent = True
        ImageCell4.Bounds = New System.Drawing.Rectangle(0, 33, 16, 16)
        ImageCell4.ImageList = Nothing
        ImageCell4.Name = "imgBell"
        TextCell13.AutoHeight = False
        TextCell13.Bounds = New System.Drawing.Rectangle(16, 33, 207, 16)
        TextCell13.Name = "txtDescr"
        TextCell13.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        TextCell14.AutoHeight = False
        TextCell14.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        TextCell14.Name = "txtAppOID"
        TextCell15.AutoHeight = False
        TextCell15.Bounds = New System.Drawing.Rectangle(223, 33, 4, 16)
        TextCell15.TextFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        TextCell16.AutoHeight = False
        TextCell16.BackColor = System.Drawing.Color.DimGray
        TextCell16.Bounds = New System.Drawing.Rectangle(226, 33, -1, 16)
        ImageCell5.AutoHeight = False
        ImageCell5.AutoTransparent = True
        ImageCell5.Bounds = New System.Drawing.Rectangle(0, 0, 16, 16)
        ImageCell5.ImageList = Nothing
        RowTemplate4.CellTemplates.Add(SeparatorCell2)
        RowTemplate4.CellTemplates.Add(TextCell11)
        RowTemplate4.CellTemplates.Add(ImageCell2)
        RowTemplate4.CellTemplates.Add(ImageCell3)
        RowTemplate4.CellTemplates.Add(TextCell12)
        RowTemplate4.CellTemplates.Add(ImageCell4)
        RowTemplate4.CellTemplates.Add(TextCell13)
        RowTemplate4.CellTemplates.Add(TextCell14)
        RowTemplate4.CellTemplates.Add(TextCell15)
        RowTemplate4.CellTemplates.Add(TextCell16)
        RowTemplate4.CellTemplates.Add(ImageCell5)
        RowTemplate4.Height = 49
        TextCell17.Alignment = Resco.Controls.Alignment.TopLeft
        TextCell17.AutoHeight = False
        TextCell17.Bounds = New System.Drawing.Rectangle(0, 0, 203, 24)
        TextCell17.TextFont = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        ImageCell6.AutoHeight = False
        ImageCell6.AutoTransparent = True
        ImageCell6.Bounds = New System.Drawing.Rectangle(203, 0, 24, 24)
        ImageCell6.ImageList = Nothing
        SeparatorCell3.AutoHeight = False
        SeparatorCell3.Bounds = New System.Drawing.Rectangle(0, 24, -1, 2)
        SeparatorCell3.SeparatorType = Resco.Controls.SeparatorType.Line
        RowTemplate5.CellTemplates.Add(TextCell17)
        RowTemplate5.CellTemplates.Add(ImageCell6)
        RowTemplate5.CellTemplates.Add(SeparatorCell3)
        RowTemplate5.Height = 26
        Me.advContApp.Templates.Add(RowTemplate3)
        Me.advContApp.Templates.Add(RowTemplate4)
        Me.advContApp.Templates.Add(RowTemplate5)
        '
        'cmdOpenInOutlook
        '
        Me.cmdOpenInOutlook.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdOpenInOutlook.DisabledBackColor = System.Drawing.Color.LightGray
        Me.cmdOpenInOutlook.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdOpenInOutlook.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOpenInOutlook.Location = New System.Drawing.Point(244, 84)
        Me.cmdOpenInOutlook.Size = New System.Drawing.Size(72, 28)
        Me.cmdOpenInOutlook.Text = "Öffnen"
        '
        'pnlFields
        '
        Me.pnlFields.Controls.Add(Me.txtBirthday)
        Me.pnlFields.Controls.Add(Me.cmdAddBDayApp)
        Me.pnlFields.Controls.Add(Me.dtPickerBirth)
        Me.pnlFields.Controls.Add(Me.txtAnniversary)
        Me.pnlFields.Controls.Add(Me.cmdAddAnniApp)
        Me.pnlFields.Controls.Add(Me.txtFirstName)
        Me.pnlFields.Controls.Add(Me.dtPickerAnni)
        Me.pnlFields.Controls.Add(Me.chkAnni)
        Me.pnlFields.Controls.Add(Me.chkBirth)
        Me.pnlFields.Controls.Add(Me.txtLastName)
        Me.pnlFields.Location = New System.Drawing.Point(112, 24)
        Me.pnlFields.Size = New System.Drawing.Size(128, 98)
        '
        'txtBirthday
        '
        Me.txtBirthday.AcceptsReturn = False
        Me.txtBirthday.AcceptsTab = False
        Me.txtBirthday.AutoSize = False
        Me.txtBirthday.BorderColor = System.Drawing.Color.Black
        Me.txtBirthday.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtBirthday.BorderSize = CType(1, Short)
        Me.txtBirthday.BorderStyle = Mooseworks.MwBorderStyle.Undefined
        Me.txtBirthday.Location = New System.Drawing.Point(17, 47)
        Me.txtBirthday.MaxLength = 32767
        Me.txtBirthday.MaxLimit = 0
        Me.txtBirthday.MinLimit = 0
        Me.txtBirthday.Multiline = False
        Me.txtBirthday.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBirthday.ReadOnlyText = False
        Me.txtBirthday.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtBirthday.Size = New System.Drawing.Size(86, 16)
        Me.txtBirthday.Tag = ""
        Me.txtBirthday.Text = "txtBirthday"
        Me.txtBirthday.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtBirthday.WordWrap = True
        '
        'cmdAddBDayApp
        '
        Me.cmdAddBDayApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAddBDayApp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAddBDayApp.Location = New System.Drawing.Point(104, 45)
        Me.cmdAddBDayApp.Size = New System.Drawing.Size(19, 19)
        '
        'dtPickerBirth
        '
        Me.dtPickerBirth.CalendarForeColor = System.Drawing.SystemColors.ControlText
        Me.dtPickerBirth.CalendarMonthBackground = System.Drawing.SystemColors.Window
        Me.dtPickerBirth.CalendarTitleBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.dtPickerBirth.CalendarTitleForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dtPickerBirth.CalendarTrailingForeColor = System.Drawing.SystemColors.GrayText
        Me.dtPickerBirth.CustomFormat = Nothing
        Me.dtPickerBirth.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPickerBirth.Location = New System.Drawing.Point(16, 45)
        Me.dtPickerBirth.MaxDate = New Date(9990, 12, 31, 0, 0, 0, 0)
        Me.dtPickerBirth.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtPickerBirth.ShowCheckBox = False
        Me.dtPickerBirth.ShowUpDown = False
        Me.dtPickerBirth.Size = New System.Drawing.Size(86, 18)
        Me.dtPickerBirth.Text = "DateTimePicker1"
        Me.dtPickerBirth.Value = New Date(2005, 2, 27, 20, 23, 43, 262)
        Me.dtPickerBirth.Visible = False
        '
        'txtAnniversary
        '
        Me.txtAnniversary.AcceptsReturn = False
        Me.txtAnniversary.AcceptsTab = False
        Me.txtAnniversary.AutoSize = False
        Me.txtAnniversary.BorderColor = System.Drawing.Color.Black
        Me.txtAnniversary.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtAnniversary.BorderSize = CType(1, Short)
        Me.txtAnniversary.BorderStyle = Mooseworks.MwBorderStyle.Undefined
        Me.txtAnniversary.Location = New System.Drawing.Point(16, 71)
        Me.txtAnniversary.MaxLength = 32767
        Me.txtAnniversary.MaxLimit = 0
        Me.txtAnniversary.MinLimit = 0
        Me.txtAnniversary.Multiline = False
        Me.txtAnniversary.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAnniversary.ReadOnlyText = False
        Me.txtAnniversary.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAnniversary.Size = New System.Drawing.Size(86, 16)
        Me.txtAnniversary.Tag = ""
        Me.txtAnniversary.Text = "txtAnniversary"
        Me.txtAnniversary.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtAnniversary.WordWrap = True
        '
        'cmdAddAnniApp
        '
        Me.cmdAddAnniApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdAddAnniApp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdAddAnniApp.Location = New System.Drawing.Point(104, 69)
        Me.cmdAddAnniApp.Size = New System.Drawing.Size(19, 19)
        '
        'txtFirstName
        '
        Me.txtFirstName.AcceptsReturn = False
        Me.txtFirstName.AcceptsTab = False
        Me.txtFirstName.AutoSize = False
        Me.txtFirstName.BorderColor = System.Drawing.Color.Black
        Me.txtFirstName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtFirstName.BorderSize = CType(1, Short)
        Me.txtFirstName.BorderStyle = Mooseworks.MwBorderStyle.Undefined
        Me.txtFirstName.Location = New System.Drawing.Point(0, 24)
        Me.txtFirstName.MaxLength = 32767
        Me.txtFirstName.MaxLimit = 0
        Me.txtFirstName.MinLimit = 0
        Me.txtFirstName.Multiline = False
        Me.txtFirstName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFirstName.ReadOnlyText = False
        Me.txtFirstName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFirstName.Size = New System.Drawing.Size(120, 16)
        Me.txtFirstName.Tag = ""
        Me.txtFirstName.Text = "txtFirstName"
        Me.txtFirstName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtFirstName.WordWrap = True
        '
        'dtPickerAnni
        '
        Me.dtPickerAnni.CalendarForeColor = System.Drawing.SystemColors.ControlText
        Me.dtPickerAnni.CalendarMonthBackground = System.Drawing.Color.RosyBrown
        Me.dtPickerAnni.CalendarTitleBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.dtPickerAnni.CalendarTitleForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dtPickerAnni.CalendarTrailingForeColor = System.Drawing.SystemColors.GrayText
        Me.dtPickerAnni.CustomFormat = Nothing
        Me.dtPickerAnni.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.Short
        Me.dtPickerAnni.Location = New System.Drawing.Point(16, 70)
        Me.dtPickerAnni.MaxDate = New Date(9990, 12, 31, 0, 0, 0, 0)
        Me.dtPickerAnni.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtPickerAnni.ShowCheckBox = False
        Me.dtPickerAnni.ShowUpDown = False
        Me.dtPickerAnni.Size = New System.Drawing.Size(86, 18)
        Me.dtPickerAnni.Text = "DateTimePicker1"
        Me.dtPickerAnni.Value = New Date(2005, 2, 27, 20, 23, 43, 262)
        Me.dtPickerAnni.Visible = False
        '
        'chkAnni
        '
        Me.chkAnni.Location = New System.Drawing.Point(0, 72)
        Me.chkAnni.Size = New System.Drawing.Size(14, 14)
        Me.chkAnni.Text = "CheckBox2"
        '
        'chkBirth
        '
        Me.chkBirth.Location = New System.Drawing.Point(0, 48)
        Me.chkBirth.Size = New System.Drawing.Size(14, 14)
        Me.chkBirth.Text = "CheckBox1"
        '
        'txtLastName
        '
        Me.txtLastName.AcceptsReturn = False
        Me.txtLastName.AcceptsTab = False
        Me.txtLastName.AutoSize = False
        Me.txtLastName.BorderColor = System.Drawing.Color.Black
        Me.txtLastName.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtLastName.BorderSize = CType(1, Short)
        Me.txtLastName.BorderStyle = Mooseworks.MwBorderStyle.Undefined
        Me.txtLastName.MaxLength = 32767
        Me.txtLastName.MaxLimit = 0
        Me.txtLastName.MinLimit = 0
        Me.txtLastName.Multiline = False
        Me.txtLastName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLastName.ReadOnlyText = False
        Me.txtLastName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLastName.Size = New System.Drawing.Size(120, 16)
        Me.txtLastName.Tag = ""
        Me.txtLastName.Text = "txtLastName"
        Me.txtLastName.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtLastName.WordWrap = True
        '
        'lblEditContacts
        '
        Me.lblEditContacts.Font = New System.Drawing.Font("Tahoma", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.lblEditContacts.Location = New System.Drawing.Point(8, 3)
        Me.lblEditContacts.Size = New System.Drawing.Size(224, 16)
        Me.lblEditContacts.Text = "Label2"
        '
        'chkOutlook
        '
        Me.chkOutlook.Location = New System.Drawing.Point(244, 56)
        Me.chkOutlook.Size = New System.Drawing.Size(14, 14)
        Me.chkOutlook.Text = "CheckBox2"
        '
        'lblIntoOutlook
        '
        Me.lblIntoOutlook.Location = New System.Drawing.Point(244, 24)
        Me.lblIntoOutlook.Size = New System.Drawing.Size(72, 32)
        Me.lblIntoOutlook.Text = "lblIntoOutlook"
        '
        'lblAnniversary
        '
        Me.lblAnniversary.Location = New System.Drawing.Point(8, 96)
        Me.lblAnniversary.Size = New System.Drawing.Size(100, 16)
        Me.lblAnniversary.Text = "lblAnniversary"
        '
        'lblBirthday
        '
        Me.lblBirthday.Location = New System.Drawing.Point(8, 72)
        Me.lblBirthday.Size = New System.Drawing.Size(100, 16)
        Me.lblBirthday.Text = "lblBirthday"
        '
        'lblFirstName
        '
        Me.lblFirstName.Location = New System.Drawing.Point(8, 48)
        Me.lblFirstName.Size = New System.Drawing.Size(100, 16)
        Me.lblFirstName.Text = "lblFirstName"
        '
        'lblLastName
        '
        Me.lblLastName.Location = New System.Drawing.Point(8, 24)
        Me.lblLastName.Size = New System.Drawing.Size(100, 16)
        Me.lblLastName.Text = "lblLastName"
        '
        'menuCancel
        '
        Me.menuCancel.MenuItems.Add(Me.menIt_Cancel)
        '
        'menIt_Cancel
        '
        Me.menIt_Cancel.Text = "abbr"
        '
        'pnlDefApp
        '
        Me.pnlDefApp.BackColor = System.Drawing.Color.Black
        Me.pnlDefApp.Controls.Add(Me.pnlDefAppInt)
        Me.pnlDefApp.Location = New System.Drawing.Point(392, 8)
        Me.pnlDefApp.Size = New System.Drawing.Size(222, 184)
        Me.pnlDefApp.Visible = False
        '
        'pnlDefAppInt
        '
        Me.pnlDefAppInt.BackColor = System.Drawing.Color.White
        Me.pnlDefAppInt.Controls.Add(Me.chBxDefAppAnniversary)
        Me.pnlDefAppInt.Controls.Add(Me.chBxDefAppBirthday)
        Me.pnlDefAppInt.Controls.Add(Me.cmdDefAppCancel)
        Me.pnlDefAppInt.Controls.Add(Me.cmdDefAppSubmit)
        Me.pnlDefAppInt.Controls.Add(Me.lblMakeDefApp)
        Me.pnlDefAppInt.Location = New System.Drawing.Point(1, 1)
        Me.pnlDefAppInt.Size = New System.Drawing.Size(220, 182)
        '
        'chBxDefAppAnniversary
        '
        Me.chBxDefAppAnniversary.Location = New System.Drawing.Point(8, 132)
        Me.chBxDefAppAnniversary.Size = New System.Drawing.Size(208, 16)
        Me.chBxDefAppAnniversary.Text = "CheckBox1"
        '
        'chBxDefAppBirthday
        '
        Me.chBxDefAppBirthday.Location = New System.Drawing.Point(8, 108)
        Me.chBxDefAppBirthday.Size = New System.Drawing.Size(208, 16)
        Me.chBxDefAppBirthday.Text = "CheckBox1"
        '
        'cmdDefAppCancel
        '
        Me.cmdDefAppCancel.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDefAppCancel.Location = New System.Drawing.Point(126, 152)
        Me.cmdDefAppCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdDefAppCancel.Text = "cmdDelContCancel"
        '
        'cmdDefAppSubmit
        '
        Me.cmdDefAppSubmit.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdDefAppSubmit.Location = New System.Drawing.Point(16, 152)
        Me.cmdDefAppSubmit.Size = New System.Drawing.Size(75, 23)
        Me.cmdDefAppSubmit.Text = "ButtonEx1"
        '
        'lblMakeDefApp
        '
        Me.lblMakeDefApp.Location = New System.Drawing.Point(2, 2)
        Me.lblMakeDefApp.Size = New System.Drawing.Size(218, 104)
        Me.lblMakeDefApp.Text = "Delete Contact"
        '
        'frm_EditCont
        '
        Me.ClientSize = New System.Drawing.Size(658, 304)
        Me.Controls.Add(Me.pnlDefApp)
        Me.Controls.Add(Me.pnlEditCont)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.menuCancel
        Me.MinimizeBox = False
        Me.Text = "myBirthdays"

    End Sub

#End Region
End Class

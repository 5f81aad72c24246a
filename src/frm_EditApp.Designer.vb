Partial Class frm_EditApp

#Region " Windows-Formular-Designer-generierter Code "

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pnlEditApp As System.Windows.Forms.Panel
    Friend WithEvents lblOpenInOutlook As System.Windows.Forms.Label
    Friend WithEvents lblET_TT As Mooseworks.MwLabel
    Friend WithEvents txtETMin As Mooseworks.MwTextBox
    Friend WithEvents txtET_Dev As Mooseworks.MwTextBox
    Friend WithEvents txtETBorder As System.Windows.Forms.Panel
    Friend WithEvents txtETHour As Mooseworks.MwTextBox
    Friend WithEvents txtSTMin As Mooseworks.MwTextBox
    Friend WithEvents txtST_Dev As Mooseworks.MwTextBox
    Friend WithEvents txtSTBorder As System.Windows.Forms.Panel
    Friend WithEvents txtSTHour As Mooseworks.MwTextBox
    Friend WithEvents rdioYearly As System.Windows.Forms.RadioButton
    Friend WithEvents rdioNone As System.Windows.Forms.RadioButton
    Friend WithEvents txtTimeSpanInt As Mooseworks.MwTextBox
    Friend WithEvents chBxReminder As System.Windows.Forms.CheckBox
    Friend WithEvents lblRecurrence As System.Windows.Forms.Label
    Friend WithEvents chbxAllDayEvent As System.Windows.Forms.CheckBox
    Friend WithEvents lblReminder As System.Windows.Forms.Label
    Friend WithEvents lblEditApp As System.Windows.Forms.Label
    Friend WithEvents cmdOpenApp As OpenNETCF.Windows.Forms.ButtonEx
    Friend WithEvents dtAppEndDate As OpenNETCF.Windows.Forms.DateTimePicker
    Friend WithEvents dtAppStartDate As OpenNETCF.Windows.Forms.DateTimePicker
    Friend WithEvents txtEndDate As Mooseworks.MwTextBox
    Friend WithEvents txtStartDate As Mooseworks.MwTextBox
    Friend WithEvents txtSubject As Mooseworks.MwTextBox
    Friend WithEvents lblAlldayEvent As System.Windows.Forms.Label
    Friend WithEvents lblEnds As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblSubject As System.Windows.Forms.Label
    Friend WithEvents cbxTimeSpanInt As System.Windows.Forms.ComboBox
    Friend WithEvents cBxTimeSpanType As System.Windows.Forms.ComboBox
    Friend WithEvents txtTimeSpanType As Mooseworks.MwTextBox
    Friend WithEvents lblST_TT As Mooseworks.MwLabel
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel
    Public WithEvents menuCancel As System.Windows.Forms.MainMenu
    Friend WithEvents menIt_Cancel As System.Windows.Forms.MenuItem
    Friend WithEvents timerSelect As System.Windows.Forms.Timer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.pnlEditApp = New System.Windows.Forms.Panel
        Me.lblOpenInOutlook = New System.Windows.Forms.Label
        Me.lblET_TT = New Mooseworks.MwLabel
        Me.txtETMin = New Mooseworks.MwTextBox
        Me.txtET_Dev = New Mooseworks.MwTextBox
        Me.txtETBorder = New System.Windows.Forms.Panel
        Me.txtETHour = New Mooseworks.MwTextBox
        Me.txtSTMin = New Mooseworks.MwTextBox
        Me.txtST_Dev = New Mooseworks.MwTextBox
        Me.txtSTBorder = New System.Windows.Forms.Panel
        Me.txtSTHour = New Mooseworks.MwTextBox
        Me.rdioYearly = New System.Windows.Forms.RadioButton
        Me.rdioNone = New System.Windows.Forms.RadioButton
        Me.txtTimeSpanInt = New Mooseworks.MwTextBox
        Me.chBxReminder = New System.Windows.Forms.CheckBox
        Me.lblRecurrence = New System.Windows.Forms.Label
        Me.chbxAllDayEvent = New System.Windows.Forms.CheckBox
        Me.lblReminder = New System.Windows.Forms.Label
        Me.lblEditApp = New System.Windows.Forms.Label
        Me.cmdOpenApp = New OpenNETCF.Windows.Forms.ButtonEx
        Me.dtAppEndDate = New OpenNETCF.Windows.Forms.DateTimePicker
        Me.dtAppStartDate = New OpenNETCF.Windows.Forms.DateTimePicker
        Me.txtEndDate = New Mooseworks.MwTextBox
        Me.txtStartDate = New Mooseworks.MwTextBox
        Me.txtSubject = New Mooseworks.MwTextBox
        Me.lblAlldayEvent = New System.Windows.Forms.Label
        Me.lblEnds = New System.Windows.Forms.Label
        Me.lblStart = New System.Windows.Forms.Label
        Me.lblSubject = New System.Windows.Forms.Label
        Me.cbxTimeSpanInt = New System.Windows.Forms.ComboBox
        Me.cBxTimeSpanType = New System.Windows.Forms.ComboBox
        Me.txtTimeSpanType = New Mooseworks.MwTextBox
        Me.lblST_TT = New Mooseworks.MwLabel
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.menuCancel = New System.Windows.Forms.MainMenu
        Me.menIt_Cancel = New System.Windows.Forms.MenuItem
        Me.timerSelect = New System.Windows.Forms.Timer
        '
        'pnlEditApp
        '
        Me.pnlEditApp.Controls.Add(Me.lblOpenInOutlook)
        Me.pnlEditApp.Controls.Add(Me.lblET_TT)
        Me.pnlEditApp.Controls.Add(Me.txtETMin)
        Me.pnlEditApp.Controls.Add(Me.txtET_Dev)
        Me.pnlEditApp.Controls.Add(Me.txtETBorder)
        Me.pnlEditApp.Controls.Add(Me.txtETHour)
        Me.pnlEditApp.Controls.Add(Me.txtSTMin)
        Me.pnlEditApp.Controls.Add(Me.txtST_Dev)
        Me.pnlEditApp.Controls.Add(Me.txtSTBorder)
        Me.pnlEditApp.Controls.Add(Me.txtSTHour)
        Me.pnlEditApp.Controls.Add(Me.rdioYearly)
        Me.pnlEditApp.Controls.Add(Me.rdioNone)
        Me.pnlEditApp.Controls.Add(Me.txtTimeSpanInt)
        Me.pnlEditApp.Controls.Add(Me.chBxReminder)
        Me.pnlEditApp.Controls.Add(Me.lblRecurrence)
        Me.pnlEditApp.Controls.Add(Me.chbxAllDayEvent)
        Me.pnlEditApp.Controls.Add(Me.lblReminder)
        Me.pnlEditApp.Controls.Add(Me.lblEditApp)
        Me.pnlEditApp.Controls.Add(Me.cmdOpenApp)
        Me.pnlEditApp.Controls.Add(Me.dtAppEndDate)
        Me.pnlEditApp.Controls.Add(Me.dtAppStartDate)
        Me.pnlEditApp.Controls.Add(Me.txtEndDate)
        Me.pnlEditApp.Controls.Add(Me.txtStartDate)
        Me.pnlEditApp.Controls.Add(Me.txtSubject)
        Me.pnlEditApp.Controls.Add(Me.lblAlldayEvent)
        Me.pnlEditApp.Controls.Add(Me.lblEnds)
        Me.pnlEditApp.Controls.Add(Me.lblStart)
        Me.pnlEditApp.Controls.Add(Me.lblSubject)
        Me.pnlEditApp.Controls.Add(Me.cbxTimeSpanInt)
        Me.pnlEditApp.Controls.Add(Me.cBxTimeSpanType)
        Me.pnlEditApp.Controls.Add(Me.txtTimeSpanType)
        Me.pnlEditApp.Controls.Add(Me.lblST_TT)
        Me.pnlEditApp.Size = New System.Drawing.Size(320, 192)
        '
        'lblOpenInOutlook
        '
        Me.lblOpenInOutlook.Location = New System.Drawing.Point(240, 96)
        Me.lblOpenInOutlook.Size = New System.Drawing.Size(80, 48)
        Me.lblOpenInOutlook.Text = "lblOpenInOutlook"
        Me.lblOpenInOutlook.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblET_TT
        '
        Me.lblET_TT.AutoSize = False
        Me.lblET_TT.BorderColor = System.Drawing.Color.Black
        Me.lblET_TT.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblET_TT.BorderSize = CType(1, Short)
        Me.lblET_TT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblET_TT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblET_TT.Location = New System.Drawing.Point(212, 95)
        Me.lblET_TT.MaxLimit = 0
        Me.lblET_TT.MinLimit = 0
        Me.lblET_TT.Size = New System.Drawing.Size(26, 16)
        Me.lblET_TT.Tag = ""
        Me.lblET_TT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblET_TT.Visible = False
        '
        'txtETMin
        '
        Me.txtETMin.AcceptsReturn = False
        Me.txtETMin.AcceptsTab = False
        Me.txtETMin.AutoSize = False
        Me.txtETMin.BorderColor = System.Drawing.Color.Black
        Me.txtETMin.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtETMin.BorderSize = CType(0, Short)
        Me.txtETMin.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtETMin.Location = New System.Drawing.Point(194, 96)
        Me.txtETMin.MaxLength = 2
        Me.txtETMin.MaxLimit = 2
        Me.txtETMin.MinLimit = 2
        Me.txtETMin.Multiline = False
        Me.txtETMin.PasswordChar = ChrW(0)
        Me.txtETMin.ReadOnlyText = False
        Me.txtETMin.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtETMin.Size = New System.Drawing.Size(20, 16)
        Me.txtETMin.Tag = ""
        Me.txtETMin.Text = "44"
        Me.txtETMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtETMin.Visible = False
        Me.txtETMin.WordWrap = True
        '
        'txtET_Dev
        '
        Me.txtET_Dev.AcceptsReturn = False
        Me.txtET_Dev.AcceptsTab = False
        Me.txtET_Dev.AutoSize = False
        Me.txtET_Dev.BorderColor = System.Drawing.Color.Black
        Me.txtET_Dev.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtET_Dev.BorderSize = CType(0, Short)
        Me.txtET_Dev.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtET_Dev.Location = New System.Drawing.Point(188, 96)
        Me.txtET_Dev.MaxLength = 32767
        Me.txtET_Dev.MaxLimit = 0
        Me.txtET_Dev.MinLimit = 0
        Me.txtET_Dev.Multiline = False
        Me.txtET_Dev.PasswordChar = ChrW(0)
        Me.txtET_Dev.ReadOnlyText = False
        Me.txtET_Dev.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtET_Dev.Size = New System.Drawing.Size(10, 16)
        Me.txtET_Dev.Tag = ""
        Me.txtET_Dev.Text = ":"
        Me.txtET_Dev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtET_Dev.Visible = False
        Me.txtET_Dev.WordWrap = True
        '
        'txtETBorder
        '
        Me.txtETBorder.BackColor = System.Drawing.Color.Black
        Me.txtETBorder.Location = New System.Drawing.Point(172, 112)
        Me.txtETBorder.Size = New System.Drawing.Size(64, 1)
        Me.txtETBorder.Visible = False
        '
        'txtETHour
        '
        Me.txtETHour.AcceptsReturn = False
        Me.txtETHour.AcceptsTab = False
        Me.txtETHour.AutoSize = False
        Me.txtETHour.BorderColor = System.Drawing.Color.Black
        Me.txtETHour.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtETHour.BorderSize = CType(0, Short)
        Me.txtETHour.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtETHour.Location = New System.Drawing.Point(171, 96)
        Me.txtETHour.MaxLength = 2
        Me.txtETHour.MaxLimit = 2
        Me.txtETHour.MinLimit = 2
        Me.txtETHour.Multiline = False
        Me.txtETHour.PasswordChar = ChrW(0)
        Me.txtETHour.ReadOnlyText = False
        Me.txtETHour.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtETHour.Size = New System.Drawing.Size(21, 16)
        Me.txtETHour.Tag = ""
        Me.txtETHour.Text = "18"
        Me.txtETHour.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtETHour.Visible = False
        Me.txtETHour.WordWrap = True
        '
        'txtSTMin
        '
        Me.txtSTMin.AcceptsReturn = False
        Me.txtSTMin.AcceptsTab = False
        Me.txtSTMin.AutoSize = False
        Me.txtSTMin.BorderColor = System.Drawing.Color.Black
        Me.txtSTMin.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtSTMin.BorderSize = CType(0, Short)
        Me.txtSTMin.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtSTMin.Location = New System.Drawing.Point(194, 72)
        Me.txtSTMin.MaxLength = 2
        Me.txtSTMin.MaxLimit = 2
        Me.txtSTMin.MinLimit = 2
        Me.txtSTMin.Multiline = False
        Me.txtSTMin.PasswordChar = ChrW(0)
        Me.txtSTMin.ReadOnlyText = False
        Me.txtSTMin.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSTMin.Size = New System.Drawing.Size(20, 16)
        Me.txtSTMin.Tag = ""
        Me.txtSTMin.Text = "44"
        Me.txtSTMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtSTMin.Visible = False
        Me.txtSTMin.WordWrap = True
        '
        'txtST_Dev
        '
        Me.txtST_Dev.AcceptsReturn = False
        Me.txtST_Dev.AcceptsTab = False
        Me.txtST_Dev.AutoSize = False
        Me.txtST_Dev.BorderColor = System.Drawing.Color.Black
        Me.txtST_Dev.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtST_Dev.BorderSize = CType(0, Short)
        Me.txtST_Dev.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtST_Dev.Location = New System.Drawing.Point(188, 72)
        Me.txtST_Dev.MaxLength = 32767
        Me.txtST_Dev.MaxLimit = 0
        Me.txtST_Dev.MinLimit = 0
        Me.txtST_Dev.Multiline = False
        Me.txtST_Dev.PasswordChar = ChrW(0)
        Me.txtST_Dev.ReadOnlyText = False
        Me.txtST_Dev.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtST_Dev.Size = New System.Drawing.Size(10, 16)
        Me.txtST_Dev.Tag = ""
        Me.txtST_Dev.Text = ":"
        Me.txtST_Dev.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtST_Dev.Visible = False
        Me.txtST_Dev.WordWrap = True
        '
        'txtSTBorder
        '
        Me.txtSTBorder.BackColor = System.Drawing.Color.Black
        Me.txtSTBorder.Location = New System.Drawing.Point(172, 88)
        Me.txtSTBorder.Size = New System.Drawing.Size(64, 1)
        Me.txtSTBorder.Visible = False
        '
        'txtSTHour
        '
        Me.txtSTHour.AcceptsReturn = False
        Me.txtSTHour.AcceptsTab = False
        Me.txtSTHour.AutoSize = False
        Me.txtSTHour.BorderColor = System.Drawing.Color.Black
        Me.txtSTHour.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtSTHour.BorderSize = CType(0, Short)
        Me.txtSTHour.BorderStyle = Mooseworks.MwBorderStyle.None
        Me.txtSTHour.Location = New System.Drawing.Point(171, 72)
        Me.txtSTHour.MaxLength = 2
        Me.txtSTHour.MaxLimit = 2
        Me.txtSTHour.MinLimit = 2
        Me.txtSTHour.Multiline = False
        Me.txtSTHour.PasswordChar = ChrW(0)
        Me.txtSTHour.ReadOnlyText = False
        Me.txtSTHour.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSTHour.Size = New System.Drawing.Size(21, 16)
        Me.txtSTHour.Tag = ""
        Me.txtSTHour.Text = "18"
        Me.txtSTHour.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtSTHour.Visible = False
        Me.txtSTHour.WordWrap = True
        '
        'rdioYearly
        '
        Me.rdioYearly.Location = New System.Drawing.Point(165, 118)
        Me.rdioYearly.Size = New System.Drawing.Size(80, 20)
        Me.rdioYearly.Text = "lblYearly"
        '
        'rdioNone
        '
        Me.rdioNone.Location = New System.Drawing.Point(89, 118)
        Me.rdioNone.Size = New System.Drawing.Size(64, 20)
        Me.rdioNone.Text = "lblNone"
        '
        'txtTimeSpanInt
        '
        Me.txtTimeSpanInt.AcceptsReturn = False
        Me.txtTimeSpanInt.AcceptsTab = False
        Me.txtTimeSpanInt.AutoSize = False
        Me.txtTimeSpanInt.BorderColor = System.Drawing.Color.Black
        Me.txtTimeSpanInt.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtTimeSpanInt.BorderSize = CType(1, Short)
        Me.txtTimeSpanInt.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        Me.txtTimeSpanInt.Location = New System.Drawing.Point(90, 162)
        Me.txtTimeSpanInt.MaxLength = 32767
        Me.txtTimeSpanInt.MaxLimit = 0
        Me.txtTimeSpanInt.MinLimit = 0
        Me.txtTimeSpanInt.Multiline = False
        Me.txtTimeSpanInt.PasswordChar = ChrW(0)
        Me.txtTimeSpanInt.ReadOnlyText = False
        Me.txtTimeSpanInt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTimeSpanInt.Size = New System.Drawing.Size(28, 17)
        Me.txtTimeSpanInt.Tag = ""
        Me.txtTimeSpanInt.Text = "Int"
        Me.txtTimeSpanInt.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.txtTimeSpanInt.Visible = False
        Me.txtTimeSpanInt.WordWrap = True
        '
        'chBxReminder
        '
        Me.chBxReminder.Location = New System.Drawing.Point(89, 144)
        Me.chBxReminder.Size = New System.Drawing.Size(16, 16)
        '
        'lblRecurrence
        '
        Me.lblRecurrence.Location = New System.Drawing.Point(-1, 120)
        Me.lblRecurrence.Size = New System.Drawing.Size(88, 16)
        Me.lblRecurrence.Text = "lblRecurrence"
        Me.lblRecurrence.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chbxAllDayEvent
        '
        Me.chbxAllDayEvent.Location = New System.Drawing.Point(89, 48)
        Me.chbxAllDayEvent.Size = New System.Drawing.Size(16, 16)
        '
        'lblReminder
        '
        Me.lblReminder.Location = New System.Drawing.Point(-1, 144)
        Me.lblReminder.Size = New System.Drawing.Size(88, 16)
        Me.lblReminder.Text = "lblReminder"
        Me.lblReminder.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEditApp
        '
        Me.lblEditApp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic)
        Me.lblEditApp.Location = New System.Drawing.Point(8, 3)
        Me.lblEditApp.Size = New System.Drawing.Size(224, 16)
        Me.lblEditApp.Text = "lblEditApp"
        '
        'cmdOpenApp
        '
        Me.cmdOpenApp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.cmdOpenApp.DisabledBackColor = System.Drawing.Color.LightGray
        Me.cmdOpenApp.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.cmdOpenApp.ImageAlign = OpenNETCF.Drawing.ContentAlignment.MiddleCenter
        Me.cmdOpenApp.Location = New System.Drawing.Point(240, 144)
        Me.cmdOpenApp.Size = New System.Drawing.Size(72, 28)
        Me.cmdOpenApp.Text = "Öffnen"
        '
        'dtAppEndDate
        '
        Me.dtAppEndDate.CalendarForeColor = System.Drawing.SystemColors.ControlText
        Me.dtAppEndDate.CalendarMonthBackground = System.Drawing.Color.RosyBrown
        Me.dtAppEndDate.CalendarTitleBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.dtAppEndDate.CalendarTitleForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dtAppEndDate.CalendarTrailingForeColor = System.Drawing.SystemColors.GrayText
        Me.dtAppEndDate.CustomFormat = Nothing
        Me.dtAppEndDate.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.[Long]
        Me.dtAppEndDate.Location = New System.Drawing.Point(88, 95)
        Me.dtAppEndDate.MaxDate = New Date(9990, 12, 31, 0, 0, 0, 0)
        Me.dtAppEndDate.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtAppEndDate.ShowCheckBox = False
        Me.dtAppEndDate.ShowUpDown = False
        Me.dtAppEndDate.Size = New System.Drawing.Size(83, 18)
        Me.dtAppEndDate.Text = "DateTimePicker1"
        Me.dtAppEndDate.Value = New Date(2005, 2, 27, 20, 23, 43, 262)
        Me.dtAppEndDate.Visible = False
        '
        'dtAppStartDate
        '
        Me.dtAppStartDate.CalendarForeColor = System.Drawing.SystemColors.ControlText
        Me.dtAppStartDate.CalendarMonthBackground = System.Drawing.SystemColors.Window
        Me.dtAppStartDate.CalendarTitleBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.dtAppStartDate.CalendarTitleForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.dtAppStartDate.CalendarTrailingForeColor = System.Drawing.SystemColors.GrayText
        Me.dtAppStartDate.CustomFormat = Nothing
        Me.dtAppStartDate.Format = OpenNETCF.Windows.Forms.DateTimePickerFormat.[Long]
        Me.dtAppStartDate.Location = New System.Drawing.Point(88, 71)
        Me.dtAppStartDate.MaxDate = New Date(9990, 12, 31, 0, 0, 0, 0)
        Me.dtAppStartDate.MinDate = New Date(1753, 1, 1, 0, 0, 0, 0)
        Me.dtAppStartDate.ShowCheckBox = False
        Me.dtAppStartDate.ShowUpDown = False
        Me.dtAppStartDate.Size = New System.Drawing.Size(83, 18)
        Me.dtAppStartDate.Text = "DateTimePicker1"
        Me.dtAppStartDate.Value = New Date(2005, 2, 27, 20, 23, 43, 262)
        Me.dtAppStartDate.Visible = False
        '
        'txtEndDate
        '
        Me.txtEndDate.AcceptsReturn = False
        Me.txtEndDate.AcceptsTab = False
        Me.txtEndDate.AutoSize = False
        Me.txtEndDate.BorderColor = System.Drawing.Color.Black
        Me.txtEndDate.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtEndDate.BorderSize = CType(1, Short)
        Me.txtEndDate.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        Me.txtEndDate.Location = New System.Drawing.Point(89, 97)
        Me.txtEndDate.MaxLength = 32767
        Me.txtEndDate.MaxLimit = 0
        Me.txtEndDate.MinLimit = 0
        Me.txtEndDate.Multiline = False
        Me.txtEndDate.PasswordChar = ChrW(0)
        Me.txtEndDate.ReadOnlyText = False
        Me.txtEndDate.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEndDate.Size = New System.Drawing.Size(80, 16)
        Me.txtEndDate.Tag = ""
        Me.txtEndDate.Text = "EndDate"
        Me.txtEndDate.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtEndDate.WordWrap = True
        '
        'txtStartDate
        '
        Me.txtStartDate.AcceptsReturn = False
        Me.txtStartDate.AcceptsTab = False
        Me.txtStartDate.AutoSize = False
        Me.txtStartDate.BorderColor = System.Drawing.Color.Black
        Me.txtStartDate.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtStartDate.BorderSize = CType(1, Short)
        Me.txtStartDate.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        Me.txtStartDate.Location = New System.Drawing.Point(89, 73)
        Me.txtStartDate.MaxLength = 32767
        Me.txtStartDate.MaxLimit = 0
        Me.txtStartDate.MinLimit = 0
        Me.txtStartDate.Multiline = False
        Me.txtStartDate.PasswordChar = ChrW(0)
        Me.txtStartDate.ReadOnlyText = False
        Me.txtStartDate.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStartDate.Size = New System.Drawing.Size(80, 16)
        Me.txtStartDate.Tag = ""
        Me.txtStartDate.Text = "txtStartDate"
        Me.txtStartDate.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtStartDate.WordWrap = True
        '
        'txtSubject
        '
        Me.txtSubject.AcceptsReturn = False
        Me.txtSubject.AcceptsTab = False
        Me.txtSubject.AutoSize = False
        Me.txtSubject.BorderColor = System.Drawing.Color.Black
        Me.txtSubject.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtSubject.BorderSize = CType(1, Short)
        Me.txtSubject.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        Me.txtSubject.Location = New System.Drawing.Point(89, 24)
        Me.txtSubject.MaxLength = 32767
        Me.txtSubject.MaxLimit = 0
        Me.txtSubject.MinLimit = 0
        Me.txtSubject.Multiline = False
        Me.txtSubject.PasswordChar = ChrW(0)
        Me.txtSubject.ReadOnlyText = False
        Me.txtSubject.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSubject.Size = New System.Drawing.Size(144, 16)
        Me.txtSubject.Tag = ""
        Me.txtSubject.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtSubject.WordWrap = True
        '
        'lblAlldayEvent
        '
        Me.lblAlldayEvent.Location = New System.Drawing.Point(-1, 48)
        Me.lblAlldayEvent.Size = New System.Drawing.Size(88, 16)
        Me.lblAlldayEvent.Text = "lblAlldayEvent"
        Me.lblAlldayEvent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblEnds
        '
        Me.lblEnds.Location = New System.Drawing.Point(-1, 96)
        Me.lblEnds.Size = New System.Drawing.Size(88, 16)
        Me.lblEnds.Text = "lblEnds"
        Me.lblEnds.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStart
        '
        Me.lblStart.Location = New System.Drawing.Point(7, 72)
        Me.lblStart.Size = New System.Drawing.Size(80, 16)
        Me.lblStart.Text = "lblStart"
        Me.lblStart.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblSubject
        '
        Me.lblSubject.Location = New System.Drawing.Point(7, 24)
        Me.lblSubject.Size = New System.Drawing.Size(80, 16)
        Me.lblSubject.Text = "lblSubject"
        Me.lblSubject.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbxTimeSpanInt
        '
        Me.cbxTimeSpanInt.Location = New System.Drawing.Point(87, 160)
        Me.cbxTimeSpanInt.Size = New System.Drawing.Size(48, 22)
        Me.cbxTimeSpanInt.Visible = False
        '
        'cBxTimeSpanType
        '
        Me.cBxTimeSpanType.Location = New System.Drawing.Point(119, 160)
        Me.cBxTimeSpanType.Size = New System.Drawing.Size(110, 22)
        Me.cBxTimeSpanType.Visible = False
        '
        'txtTimeSpanType
        '
        Me.txtTimeSpanType.AcceptsReturn = False
        Me.txtTimeSpanType.AcceptsTab = False
        Me.txtTimeSpanType.AutoSize = False
        Me.txtTimeSpanType.BorderColor = System.Drawing.Color.Black
        Me.txtTimeSpanType.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtTimeSpanType.BorderSize = CType(1, Short)
        Me.txtTimeSpanType.BorderStyle = Mooseworks.MwBorderStyle.BottomLine
        Me.txtTimeSpanType.Location = New System.Drawing.Point(119, 163)
        Me.txtTimeSpanType.MaxLength = 32767
        Me.txtTimeSpanType.MaxLimit = 0
        Me.txtTimeSpanType.MinLimit = 0
        Me.txtTimeSpanType.Multiline = False
        Me.txtTimeSpanType.PasswordChar = ChrW(0)
        Me.txtTimeSpanType.ReadOnlyText = False
        Me.txtTimeSpanType.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTimeSpanType.Size = New System.Drawing.Size(110, 16)
        Me.txtTimeSpanType.Tag = ""
        Me.txtTimeSpanType.Text = "Type"
        Me.txtTimeSpanType.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtTimeSpanType.Visible = False
        Me.txtTimeSpanType.WordWrap = True
        '
        'lblST_TT
        '
        Me.lblST_TT.AutoSize = False
        Me.lblST_TT.BorderColor = System.Drawing.Color.Black
        Me.lblST_TT.BorderShadowColor = System.Drawing.Color.LightGray
        Me.lblST_TT.BorderSize = CType(1, Short)
        Me.lblST_TT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblST_TT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular)
        Me.lblST_TT.Location = New System.Drawing.Point(213, 71)
        Me.lblST_TT.MaxLimit = 0
        Me.lblST_TT.MinLimit = 0
        Me.lblST_TT.Size = New System.Drawing.Size(26, 16)
        Me.lblST_TT.Tag = ""
        Me.lblST_TT.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblST_TT.Visible = False
        '
        'menuCancel
        '
        Me.menuCancel.MenuItems.Add(Me.menIt_Cancel)
        '
        'menIt_Cancel
        '
        Me.menIt_Cancel.Text = "abbr"
        '
        'frm_EditApp
        '
        Me.ClientSize = New System.Drawing.Size(482, 280)
        Me.Controls.Add(Me.pnlEditApp)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.menuCancel
        Me.MinimizeBox = False
        Me.Text = "myBirthdays"

    End Sub

#End Region

End Class

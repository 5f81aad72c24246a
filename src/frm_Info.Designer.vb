Option Strict Off
Option Explicit On
Imports Mooseworks
Partial Class frm_Info
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang der Basisklasse.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents menIt_Cancel As System.Windows.Forms.MenuItem

    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents HR_Info As System.Windows.Forms.Panel
    Friend WithEvents lblVersNr As System.Windows.Forms.Label
    Friend WithEvents lblOwnerName As System.Windows.Forms.Label
    Friend WithEvents lblLicenseKey As System.Windows.Forms.Label
    Friend WithEvents txtLicenseKey As Mooseworks.MwTextBox
    Friend WithEvents lblLicenseInfo As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SIP As Microsoft.WindowsCE.Forms.InputPanel

    Public WithEvents menuCancel As System.Windows.Forms.MainMenu

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frm_Info))
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.HR_Info = New System.Windows.Forms.Panel
        Me.lblVersNr = New System.Windows.Forms.Label
        Me.lblOwnerName = New System.Windows.Forms.Label
        Me.lblLicenseKey = New System.Windows.Forms.Label
        Me.txtLicenseKey = New Mooseworks.MwTextBox
        Me.lblLicenseInfo = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SIP = New Microsoft.WindowsCE.Forms.InputPanel
        Me.menuCancel = New System.Windows.Forms.MainMenu
        Me.menIt_Cancel = New System.Windows.Forms.MenuItem
        '
        'pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.HR_Info)
        Me.pnlInfo.Controls.Add(Me.lblVersNr)
        Me.pnlInfo.Controls.Add(Me.lblOwnerName)
        Me.pnlInfo.Controls.Add(Me.lblLicenseKey)
        Me.pnlInfo.Controls.Add(Me.txtLicenseKey)
        Me.pnlInfo.Controls.Add(Me.lblLicenseInfo)
        Me.pnlInfo.Controls.Add(Me.Label1)
        Me.pnlInfo.Controls.Add(Me.PictureBox1)
        Me.pnlInfo.Size = New System.Drawing.Size(240, 270)
        '
        'HR_Info
        '
        Me.HR_Info.Location = New System.Drawing.Point(8, 112)
        Me.HR_Info.Size = New System.Drawing.Size(224, 2)
        '
        'lblVersNr
        '
        Me.lblVersNr.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblVersNr.Location = New System.Drawing.Point(16, 248)
        Me.lblVersNr.Size = New System.Drawing.Size(208, 20)
        Me.lblVersNr.Text = "cylaRia - myBirthdays v1.0"
        Me.lblVersNr.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblOwnerName
        '
        Me.lblOwnerName.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOwnerName.Location = New System.Drawing.Point(8, 59)
        Me.lblOwnerName.Size = New System.Drawing.Size(224, 20)
        Me.lblOwnerName.Text = "lblOwner"
        Me.lblOwnerName.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblLicenseKey
        '
        Me.lblLicenseKey.Location = New System.Drawing.Point(8, 88)
        Me.lblLicenseKey.Text = "lblLicenseKey"
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.AcceptsReturn = False
        Me.txtLicenseKey.AcceptsTab = False
        Me.txtLicenseKey.AutoSize = False
        Me.txtLicenseKey.BorderColor = System.Drawing.Color.Black
        Me.txtLicenseKey.BorderShadowColor = System.Drawing.Color.LightGray
        Me.txtLicenseKey.BorderSize = CType(1, Short)
        Me.txtLicenseKey.BorderStyle = Mooseworks.MwBorderStyle.FixedSingle
        Me.txtLicenseKey.Location = New System.Drawing.Point(112, 88)
        Me.txtLicenseKey.MaxLength = 32767
        Me.txtLicenseKey.MaxLimit = 0
        Me.txtLicenseKey.MinLimit = 0
        Me.txtLicenseKey.Multiline = False
        Me.txtLicenseKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLicenseKey.ReadOnlyText = False
        Me.txtLicenseKey.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLicenseKey.Size = New System.Drawing.Size(120, 16)
        Me.txtLicenseKey.Tag = ""
        Me.txtLicenseKey.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.txtLicenseKey.WordWrap = True
        '
        'lblLicenseInfo
        '
        Me.lblLicenseInfo.Location = New System.Drawing.Point(8, 0)
        Me.lblLicenseInfo.Size = New System.Drawing.Size(224, 56)
        Me.lblLicenseInfo.Text = "lblRegister"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(8, 120)
        Me.Label1.Size = New System.Drawing.Size(224, 20)
        Me.Label1.Text = "cylaRia - myBirthdays"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 144)
        Me.PictureBox1.Size = New System.Drawing.Size(216, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'menuCancel
        '
        Me.menuCancel.MenuItems.Add(Me.menIt_Cancel)
        '
        'menIt_Cancel
        '
        Me.menIt_Cancel.Text = "abbr"
        '
        'frm_Info
        '
        Me.ClientSize = New System.Drawing.Size(490, 273)
        Me.Controls.Add(Me.pnlInfo)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.Menu = Me.menuCancel
        Me.MinimizeBox = False
        Me.Text = "myBirthdays"

    End Sub

End Class

' Shows licence and version information and takes a licence key, with colours copied from frmMain
' at load. Load fills the labels from License and shows the key box only when unregistered.
' Closing registers any entered key unless the menu cancel set swAbort first. A failed key stops
' the close and returns focus to the box. A good key makes frmMain reload its data and click its
' birthday button.
Imports Microsoft.WindowsCE.Forms
Imports cylaRia.dev.license
Imports System.Reflection
Imports Mooseworks
Partial Public Class frm_Info
    Inherits System.Windows.Forms.Form

#Region " Windows Form-Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region
    ''' <summary>
    ''' Set only by the cancel menu item, before Dispose, so the Closing handler skips all licence
    ''' work for that close.
    ''' </summary>
    Dim swAbort As Boolean = False

#Region "Form Handlers"

    Private Sub frm_Info_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim VersLang() As String
        Dim VersNummer As String

        pnlInfo.BackColor = frmMain.wkBackColor
        Me.BackColor = frmMain.wkBackColor
        HR_Info.BackColor = frmMain.wkMenuColor
        Me.txtLicenseKey.BackColor = frmMain.wkBackColor


        PictureBox1.Image = FakeTransparency(PictureBox1.Image, pnlInfo.BackColor)

        ' Registered owners see only the name near the top; otherwise the name moves down to y=59
        ' and the key label and box are shown.
        If License.REGISTERED Then
            lblOwnerName.Location = New System.Drawing.Point(8, 24)
            lblLicenseInfo.Text = int_pW_LanguageText.getMessage("lbl_Registered")
            lblOwnerName.ForeColor = Color.Black
            lblOwnerName.Text = License.OWNER_NAME
            lblLicenseKey.Visible = False
            txtLicenseKey.Visible = False
        Else
            lblOwnerName.Location = New System.Drawing.Point(8, 59)
            lblLicenseKey.Visible = True
            txtLicenseKey.Visible = True
            lblLicenseInfo.Text = int_pW_LanguageText.getMessage("lbl_FillLicense")
            ' An empty owner name shows a red message text in place of the name.
            If License.OWNER_NAME = "" Then
                lblOwnerName.ForeColor = Color.Red
                lblOwnerName.Text = int_pW_LanguageText.getMessage("msg_NoOwnerName")
            Else
                lblOwnerName.ForeColor = Color.Black
                lblOwnerName.Text = License.OWNER_NAME
            End If
            lblLicenseKey.Text = int_pW_LanguageText.getMessage("lbl_LicenseKey")
        End If
        ' An assembly full name has the form "Name, Version=…, Culture=…, PublicKeyToken=…", so
        ' element 1 after splitting on commas is the " Version=…" part, leading space included,
        ' followed here by the current culture name.
        VersNummer = System.Reflection.Assembly.GetExecutingAssembly.FullName
        VersLang = VersNummer.Split(CChar(","))
        lblVersNr.Text = VersLang(1) & " " & System.Globalization.CultureInfo.CurrentCulture.ToString
        menuCancel.MenuItems(0).Text = int_pW_LanguageText.getMessage("cmd_Cancel")
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub


    Private Sub txtLicenseKey_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLicenseKey.GotFocus
        Me.BackColor = Color.White
        ' Turns the soft input panel on so a key can be typed; cancel and a successful
        ' registration turn it off again.
        If Not Me.SIP.Enabled Then
            Me.SIP.Enabled = True
        End If
    End Sub

    Private Sub menIt_Cancel_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles menIt_Cancel.Click
        If Me.SIP.Enabled Then Me.SIP.Enabled = False
        swAbort = True
        Me.Dispose()
    End Sub


    Private Sub frm_Info_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If Not swAbort Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' With an empty box the form closes without touching the current licence.
            If Not txtLicenseKey.Text = "" Then
                ' UnRegister is called before every Register attempt, so this runs whether or not
                ' the new key is accepted.
                License.UnRegister()
                If Not License.Register(txtLicenseKey.Text) Then
                    System.Windows.Forms.MessageBox.Show(int_pW_LanguageText.getMessage("msgErr_WrongLicense"))
                    'Das Schließen ist abgebrochen, der Eingabebereich aktiviert und der Focus gesetzt
                    e.Cancel = True
                    pnlInfo.BringToFront()
                    txtLicenseKey.Focus()
                    txtLicenseKey.SelectAll()
                Else
                    If SIP.Enabled = True Then SIP.Enabled = False
                    ' After a key is accepted, frmMain reloads its data and its birthday view is
                    ' refreshed by clicking its button.
                    frmMain.LoadData()
                    frmMain.cmdBirthdays.PerformClick()
                End If
            End If
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub frm_Info_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The layout is chosen by height/width ratio. 240 wide by 320 high gives 1.33, which is at
        ' least 1, so the full 240x270 panel is used. 320 wide by 240 high gives exactly 0.75,
        ' which fails "> 0.75", so the else branch applies: a shorter panel shifted right, with
        ' the picture hidden.
        If ((Me.Height / Me.Width) > 0.75 And (Me.Height / Me.Width) < 1) Then
            pnlInfo.Size = New System.Drawing.Size(227, 270)
            pnlInfo.Location = New System.Drawing.Point(0, 0)
            PictureBox1.Visible = True
            lblVersNr.Location = New System.Drawing.Point(16, 248)
        ElseIf (Me.Height / Me.Width) >= 1 Then
            pnlInfo.Size = New System.Drawing.Size(240, 270)
            pnlInfo.Location = New System.Drawing.Point(0, 0)
            PictureBox1.Visible = True
            lblVersNr.Location = New System.Drawing.Point(16, 248)
        Else
            pnlInfo.Size = New System.Drawing.Size(240, 188)
            pnlInfo.Location = New System.Drawing.Point(40, 0)
            PictureBox1.Visible = False
            lblVersNr.Location = New System.Drawing.Point(16, 148)
        End If
    End Sub
#End Region
End Class

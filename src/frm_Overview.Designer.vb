Partial Class frm_Overview
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents pnlHelp As System.Windows.Forms.Panel
    Friend WithEvents ladvHelp As Resco.Controls.AdvancedList
    Friend WithEvents pnlHeaderHelp As System.Windows.Forms.Panel
    Friend WithEvents lblHeader_Help As System.Windows.Forms.Label

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim rowTemplate1 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim textCell1 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim rowTemplate2 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim textCell2 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim textCell3 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim rowTemplate3 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim imageCell1 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim textCell4 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim rowTemplate4 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim imageCell2 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim imageCell3 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim imageCell4 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim textCell5 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Dim rowTemplate5 As Resco.Controls.RowTemplate = New Resco.Controls.RowTemplate
        Dim imageCell5 As Resco.Controls.ImageCell = New Resco.Controls.ImageCell
        Dim textCell6 As Resco.Controls.TextCell = New Resco.Controls.TextCell
        Me.pnlHelp = New System.Windows.Forms.Panel
        Me.ladvHelp = New Resco.Controls.AdvancedList
        Me.pnlHeaderHelp = New System.Windows.Forms.Panel
        Me.lblHeader_Help = New System.Windows.Forms.Label
        Me.pnlHelp.Controls.Add(Me.ladvHelp)
        Me.pnlHelp.Controls.Add(Me.pnlHeaderHelp)
        Me.pnlHelp.Size = New System.Drawing.Size(240, 294)
        Me.ladvHelp.Location = New System.Drawing.Point(0, 24)
        Me.ladvHelp.Size = New System.Drawing.Size(240, 270)
        textCell1.Alignment = Resco.Controls.Alignment.MiddleLeft
        textCell1.AutoHeight = True
        textCell1.Bounds = New System.Drawing.Rectangle(0, 0, -1, 16)
        textCell1.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        rowTemplate1.CellTemplates.Add(textCell1)
        rowTemplate1.Name = "tmplHead"
        textCell2.AutoHeight = True
        textCell2.Bounds = New System.Drawing.Rectangle(0, 0, 24, 16)
        textCell2.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        textCell3.AutoHeight = True
        textCell3.Bounds = New System.Drawing.Rectangle(24, 0, -1, 16)
        textCell3.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        rowTemplate2.CellTemplates.Add(textCell2)
        rowTemplate2.CellTemplates.Add(textCell3)
        rowTemplate2.Name = "tmplSteps"
        imageCell1.AutoHeight = False
        imageCell1.AutoTransparent = True
        imageCell1.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        imageCell1.ImageList = Nothing
        textCell4.AutoHeight = True
        textCell4.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        textCell4.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        rowTemplate3.CellTemplates.Add(imageCell1)
        rowTemplate3.CellTemplates.Add(textCell4)
        rowTemplate3.Height = 24
        rowTemplate3.Name = "tmpl1Img"
        imageCell2.AutoHeight = False
        imageCell2.AutoTransparent = True
        imageCell2.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        imageCell2.ImageList = Nothing
        imageCell3.AutoHeight = False
        imageCell3.AutoTransparent = True
        imageCell3.Bounds = New System.Drawing.Rectangle(24, 0, 24, 24)
        imageCell3.ImageList = Nothing
        imageCell4.AutoHeight = False
        imageCell4.AutoTransparent = True
        imageCell4.Bounds = New System.Drawing.Rectangle(48, 0, 24, 24)
        imageCell4.ImageList = Nothing
        textCell5.AutoHeight = True
        textCell5.Bounds = New System.Drawing.Rectangle(72, 0, -1, 24)
        textCell5.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        rowTemplate4.CellTemplates.Add(imageCell2)
        rowTemplate4.CellTemplates.Add(imageCell3)
        rowTemplate4.CellTemplates.Add(imageCell4)
        rowTemplate4.CellTemplates.Add(textCell5)
        rowTemplate4.Height = 24
        rowTemplate4.Name = "tmpl3Img"
        imageCell5.AutoHeight = False
        imageCell5.AutoTransparent = True
        imageCell5.Bounds = New System.Drawing.Rectangle(0, 0, 24, 24)
        imageCell5.ImageList = Nothing
        textCell6.AutoHeight = True
        textCell6.Bounds = New System.Drawing.Rectangle(24, 0, -1, 24)
        textCell6.TextFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        rowTemplate5.CellTemplates.Add(imageCell5)
        rowTemplate5.CellTemplates.Add(textCell6)
        rowTemplate5.Height = 24
        rowTemplate5.Name = "tmplMenu"
        Me.ladvHelp.Templates.Add(rowTemplate1)
        Me.ladvHelp.Templates.Add(rowTemplate2)
        Me.ladvHelp.Templates.Add(rowTemplate3)
        Me.ladvHelp.Templates.Add(rowTemplate4)
        Me.ladvHelp.Templates.Add(rowTemplate5)
        Me.pnlHeaderHelp.Controls.Add(Me.lblHeader_Help)
        Me.pnlHeaderHelp.Size = New System.Drawing.Size(240, 24)
        Me.lblHeader_Help.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblHeader_Help.Location = New System.Drawing.Point(0, 4)
        Me.lblHeader_Help.Size = New System.Drawing.Size(240, 16)
        Me.lblHeader_Help.Text = "Hilfe"
        Me.lblHeader_Help.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ClientSize = New System.Drawing.Size(306, 296)
        Me.Controls.Add(Me.pnlHelp)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "myBirthdays"

    End Sub

#End Region

End Class

''' <summary>
''' Shows a localized help list inside the main form's visual style. On load it gives the list's
''' image cells the main form's button and menu image lists, copies the main form's colors onto the
''' list, header and all five row templates, and then adds one row per help line, with text fetched
''' from int_pW_LanguageText. The first Row argument picks the template: 0 is a heading, 1 a
''' numbered step, 2 one symbol, 3 three button icons and 4 one menu icon, each followed by text.
''' frmMain must exist with its image lists and colors set before this form loads. On resize it
''' picks one of three fixed layouts from the height-to-width ratio.
''' </summary>
Public Class frm_Overview

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frm_Overview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The numbers later stored in image cells are indexes into these lists: template 2 and all
        ' three icon cells of template 3 read imgLst_Buttons, and template 4 reads imgLst_Menu.
        CType(Me.ladvHelp.Templates(2).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
        CType(Me.ladvHelp.Templates(3).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
        CType(Me.ladvHelp.Templates(3).CellTemplates(1), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
        CType(Me.ladvHelp.Templates(3).CellTemplates(2), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Buttons
        CType(Me.ladvHelp.Templates(4).CellTemplates(0), Resco.Controls.ImageCell).ImageList = frmMain.imgLst_Menu

        Me.ladvHelp.BackColor = frmMain.wkTableBackColor
        Me.pnlHeaderHelp.BackColor = frmMain.wkMenuColor

        ' Each template gets its own color as well as the list, so rows show no other background.
        Me.ladvHelp.Templates(0).BackColor = frmMain.wkTableBackColor
        Me.ladvHelp.Templates(1).BackColor = frmMain.wkTableBackColor
        Me.ladvHelp.Templates(2).BackColor = frmMain.wkTableBackColor
        Me.ladvHelp.Templates(3).BackColor = frmMain.wkTableBackColor
        Me.ladvHelp.Templates(4).BackColor = frmMain.wkTableBackColor

        With int_pW_LanguageText
            'Language specific stuff:
            Me.lblHeader_Help.Text = .getMessage("lblOverV_Overview")

            Dim rowNew1 As Resco.Controls.Row
            ' The last argument equals the number of values set on the row: one for headings, two
            ' for step, symbol and menu rows, and four for three-icon rows.
            rowNew1 = New Resco.Controls.Row(0, 0, 1)
            rowNew1(0) = .getMessage("lblOverV_Thanks")
            Me.ladvHelp.DataRows.Add(rowNew1)


            'Überschrift: Erste Schritte
            rowNew1 = New Resco.Controls.Row(0, 0, 1)
            rowNew1(0) = .getMessage("lblOverV_FirstSteps")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(1, 1, 2)
            rowNew1(0) = "1."
            rowNew1(1) = .getMessage("lblOverV_Step1")
            Me.ladvHelp.DataRows.Add(rowNew1)

            ' Template 4 reads imgLst_Menu, so 0 here is a menu image index, not a button index.
            rowNew1 = New Resco.Controls.Row(4, 4, 2)
            rowNew1(0) = 0
            rowNew1(1) = .getMessage("lblOverV_Import")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(1, 1, 2)
            rowNew1(0) = "2."
            rowNew1(1) = .getMessage("lblOverV_Step2")
            Me.ladvHelp.DataRows.Add(rowNew1)

            ' The values 4, 15 and 16 are button image indexes shown side by side, and the fourth
            ' value is the caption.
            rowNew1 = New Resco.Controls.Row(3, 3, 4)
            rowNew1(0) = 4
            rowNew1(1) = 15
            rowNew1(2) = 16
            rowNew1(3) = .getMessage("lblOverV_Operations")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(3, 3, 4)
            rowNew1(0) = 8
            rowNew1(1) = 12
            rowNew1(2) = 13
            rowNew1(3) = .getMessage("lblOverV_SortFunct")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(1, 1, 2)
            rowNew1(0) = "3."
            rowNew1(1) = .getMessage("lblOverV_Step3")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(3, 3, 4)
            rowNew1(0) = 18
            rowNew1(1) = 19
            rowNew1(2) = 20
            rowNew1(3) = .getMessage("lblOverV_Operations")
            Me.ladvHelp.DataRows.Add(rowNew1)

            'Überschrift Übersicht Symbole
            rowNew1 = New Resco.Controls.Row(0, 0, 1)
            rowNew1(0) = .getMessage("lblOverV_OverviewSymbols")
            Me.ladvHelp.DataRows.Add(rowNew1)

            ' Template 2 shows one imgLst_Buttons image, so 0, 1 and 3 pick the birthday,
            ' anniversary and contact symbols.
            rowNew1 = New Resco.Controls.Row(2, 2, 2)
            rowNew1(0) = 0
            rowNew1(1) = .getMessage("lblOverV_Birthday")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(2, 2, 2)
            rowNew1(0) = 1
            rowNew1(1) = .getMessage("lblOverV_Anniversary")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(2, 2, 2)
            rowNew1(0) = 3
            rowNew1(1) = .getMessage("lblOverV_Contacts")
            Me.ladvHelp.DataRows.Add(rowNew1)

            ' Menu image indexes 3 and 4 are separate from the button indexes used above, even
            ' where the numbers are the same.
            rowNew1 = New Resco.Controls.Row(4, 4, 2)
            rowNew1(0) = 3
            rowNew1(1) = .getMessage("lblOverV_MenInfo")
            Me.ladvHelp.DataRows.Add(rowNew1)

            rowNew1 = New Resco.Controls.Row(4, 4, 2)
            rowNew1(0) = 4
            rowNew1(1) = .getMessage("lblOverV_MenShortHelp")
            Me.ladvHelp.DataRows.Add(rowNew1)
        End With

    End Sub

    Private Sub frm_Overview_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ' "/" on two integers gives a Double, so the ratio is exact. For example, a 240-wide,
        ' 200-high form gives 0.83 and takes this narrow, short layout, but exactly 0.75 does not.
        If Me.Height / Me.Width > 0.75 And Me.Height / Me.Width < 1 Then
            Me.pnlHelp.Size = New Size(240, 214)
            Me.pnlHeaderHelp.Width = 240
            Me.lblHeader_Help.Width = 240
            Me.ladvHelp.Size = New Size(240, 188)
        ElseIf Me.Height / Me.Width >= 1 Then
            Me.pnlHelp.Size = New Size(240, 290)
            Me.pnlHeaderHelp.Width = 240
            Me.lblHeader_Help.Width = 240
            Me.ladvHelp.Size = New Size(240, 268)
        Else
            Me.pnlHelp.Size = New Size(320, 210)
            Me.pnlHeaderHelp.Width = 320
            Me.lblHeader_Help.Width = 320
            Me.ladvHelp.Size = New Size(320, 188)
        End If

    End Sub
End Class

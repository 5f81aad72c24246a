Imports System.Xml.Linq

Namespace Global.cylaRia.int.ColorSelector

    ''' <summary>
    ''' Reads the program's six colours from the colour file, in this order: back, table back,
    ''' table header, table selected, menu, button.
    ''' </summary>
    Public Class pW_cls_Colors

        ''' <summary>
        ''' The order of ColorNames is shared. It gives the element names that are read and written,
        ''' and its index also matches the form's labels and buttons, so reordering it changes which
        ''' colour lands on which button and element.
        ''' </summary>
        Friend Shared ReadOnly ColorNames() As String = {"BackColor", "TableBackColor", "TableHeaderColor", "TableSelectedColor", "MenuColor", "ButtonColor"}

        Public Function GetUsedColors(ByVal FileName As String) As Color()
            ' Backslashes in the path are turned into this system's separator before loading. A
            ' missing file or malformed XML makes Load throw.
            Dim xmlColors As XElement = XElement.Load(FileName.Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' Each name picks the child element of that name and parses its text with FromHtml,
            ' giving six colours in ColorNames order. A missing element makes Element return
            ' Nothing, so reading Value throws.
            Return Array.ConvertAll(ColorNames, Function(name) ColorTranslator.FromHtml(xmlColors.Element(name).Value))
        End Function

    End Class

    ''' <summary>
    ''' Shows the six colours of the colour file, each changed through the colour dialog. OK writes
    ''' them to the file, Cancel leaves it as it was.
    ''' </summary>
    Public Class frm_pWColorSelector
        Inherits System.Windows.Forms.Form

        Private strFileName As String
        ''' <summary>
        ''' Indexes 0 to 5 match ColorNames, and each button's BackColor is the only copy of the
        ''' colour being edited.
        ''' </summary>
        Private cmdColors(5) As Button
        Friend WithEvents cmdOK As New Button
        Friend WithEvents cmdCancel As New Button

        Public Sub New(ByVal FileName As String)
            strFileName = FileName
            ' The file is read in the constructor, so an unreadable file stops the form from being
            ' created.
            Dim wkColors() As Color = New pW_cls_Colors().GetUsedColors(FileName)
            Dim wkLabels() As String = {"Background", "Table", "Table header", "Table selected", "Menu", "Buttons"}
            Me.Text = "Colors"
            Me.ClientSize = New Size(240, 268)
            ' Rows are 32 pixels apart. For the last row, i = 5, the button spans y 168 to 194,
            ' which leaves room for OK and Cancel at 216.
            For i As Integer = 0 To 5
                Me.Controls.Add(New Label With {.Text = wkLabels(i), .Location = New Point(8, 12 + i * 32), .Size = New Size(120, 20)})
                cmdColors(i) = New Button With {.BackColor = wkColors(i), .Location = New Point(136, 8 + i * 32), .Size = New Size(96, 26)}
                AddHandler cmdColors(i).Click, AddressOf cmdColor_Click
                Me.Controls.Add(cmdColors(i))
            Next
            cmdOK.Text = "OK"
            cmdOK.Location = New Point(16, 216)
            cmdCancel.Text = "Cancel"
            cmdCancel.Location = New Point(136, 216)
            Me.Controls.Add(cmdOK)
            Me.Controls.Add(cmdCancel)
        End Sub

        Private Sub cmdColor_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' The dialog opens on the button's current colour, and only its OK copies the choice
            ' back.
            Using dlgColor As New ColorDialog With {.Color = CType(sender, Button).BackColor}
                If dlgColor.ShowDialog() = DialogResult.OK Then CType(sender, Button).BackColor = dlgColor.Color
            End Using
        End Sub

        Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click
            ' The file is rebuilt from scratch under a ColorConfig root, so any other element in
            ' the old file is dropped.
            Dim xmlColors As New XElement("ColorConfig")
            For i As Integer = 0 To 5
                xmlColors.Add(New XElement(pW_cls_Colors.ColorNames(i), ColorTranslator.ToHtml(cmdColors(i).BackColor)))
            Next
            xmlColors.Save(strFileName.Replace("\"c, IO.Path.DirectorySeparatorChar))
            ' DialogResult is set only after Save. If Save throws, the form stays open.
            Me.DialogResult = DialogResult.OK
        End Sub

        Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
            ' Only DialogResult is set, so the file is never written.
            Me.DialogResult = DialogResult.Cancel
        End Sub

    End Class

End Namespace

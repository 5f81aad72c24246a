' Stand-in for Resco's AdvancedList list control (Resco.Controls): a Windows Forms control that
' draws its rows itself from row templates; only the members the program and its designers call.
Imports System.Collections.ObjectModel

Namespace Resco.Controls

    Public Enum Alignment
        TopLeft
        MiddleLeft
        MiddleCenter
    End Enum

    Public Enum BorderType
        None
    End Enum

    Public Enum SelectionMode
        One
        SelectFullRow
    End Enum

    Public Enum SeparatorType
        Line
        Vertical
    End Enum

    Public Class CellSource
        Public ColumnIndex As Integer = -1
        ''' <summary>A fixed value shown instead of the row's item.</summary>
        Public ConstantData As Object
    End Class

    Public Class Cell
        Public Name As String = ""
        ''' <summary>A width of -1 reaches the row's right edge; a width of 0 is not drawn.</summary>
        Public Bounds As Rectangle
        Public Alignment As Alignment = Alignment.MiddleLeft
        Public AutoHeight As Boolean
        Public AutoTransparent As Boolean
        Public Border As BorderType
        Public ReadOnly CellSource As New CellSource
        Public BackColor As Color = Color.Empty

        Friend Function Area(ByVal rowWidth As Integer) As Rectangle
            Return New Rectangle(Bounds.X, Bounds.Y, If(Bounds.Width = -1, rowWidth - Bounds.X, Bounds.Width), Bounds.Height)
        End Function
    End Class

    Public Class TextCell
        Inherits Cell
        Public TextFont As Font
    End Class

    Public Class ImageCell
        Inherits Cell
        Public ImageList As ImageList
        Public ImageIndex As Integer = -1
    End Class

    Public Class SeparatorCell
        Inherits Cell
        Public SeparatorType As SeparatorType
    End Class

    Public Class Template
        Public Name As String = ""
        Public Height As Integer = 16
        Public BackColor As Color = Color.Empty
        Public ReadOnly CellTemplates As New List(Of Cell)
    End Class

    Public Class RowTemplate
        Inherits Template
    End Class

    Public Class TemplateCollection
        Inherits List(Of RowTemplate)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As RowTemplate
            Get
                Return Find(Function(template) template.Name = name)
            End Get
        End Property
    End Class

    Public Class Row
        Private ReadOnly items() As Object
        Private isSelected As Boolean
        Public TemplateIndex As Integer
        Public SelectedTemplateIndex As Integer
        Friend Owner As AdvancedList

        Public Sub New(ByVal templateIndex As Integer, ByVal selectedTemplateIndex As Integer, ByVal itemCount As Integer)
            Me.TemplateIndex = templateIndex
            Me.SelectedTemplateIndex = selectedTemplateIndex
            ReDim items(itemCount - 1)
        End Sub

        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return items(index)
            End Get
            Set(ByVal value As Object)
                items(index) = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Friend ReadOnly Property Count As Integer
            Get
                Return items.Length
            End Get
        End Property

        ''' <summary>With SelectionMode One, selecting a row unselects the others.</summary>
        Public Property Selected As Boolean
            Get
                Return isSelected
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Owner IsNot Nothing AndAlso Owner.SelectionMode = SelectionMode.One Then
                    For Each other As Row In Owner.DataRows
                        other.isSelected = False
                    Next
                End If
                isSelected = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property

        Public ReadOnly Property CurrentTemplateIndex As Integer
            Get
                Return If(isSelected, SelectedTemplateIndex, TemplateIndex)
            End Get
        End Property
    End Class

    Public Class HeaderRow
        Inherits Row

        Public Sub New(ByVal templateIndex As Integer, ByVal texts As IList)
            MyBase.New(templateIndex, templateIndex, texts.Count)
            For i As Integer = 0 To texts.Count - 1
                Item(i) = texts(i)
            Next
        End Sub
    End Class

    Public Class RowCollection
        Inherits Collection(Of Row)
        Private ReadOnly owner As AdvancedList

        Friend Sub New(ByVal owner As AdvancedList)
            Me.owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Row)
            item.Owner = owner
            MyBase.InsertItem(index, item)
            owner.Relayout()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As Row)
            item.Owner = owner
            MyBase.SetItem(index, item)
            owner.Relayout()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            owner.Relayout()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Relayout()
        End Sub
    End Class

    Public Class DbConnector
        Public TemplateIndex As Integer
        Public SelectedTemplateIndex As Integer
    End Class

    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly RowIndex As Integer
        Public ReadOnly CellIndex As Integer
        Public ReadOnly DataRow As Row

        Public Sub New(ByVal rowIndex As Integer, ByVal cellIndex As Integer, ByVal dataRow As Row)
            Me.RowIndex = rowIndex
            Me.CellIndex = cellIndex
            Me.DataRow = dataRow
        End Sub
    End Class

    Public Delegate Sub CellEventHandler(ByVal sender As Object, ByVal e As CellEventArgs)

    Public Class AdvancedList
        Inherits Control

        Public ReadOnly Templates As New TemplateCollection
        Public ReadOnly DataRows As RowCollection
        Public ReadOnly DbConnector As New DbConnector
        Public TemplateIndex As Integer
        Public SelectedTemplateIndex As Integer
        Public SelectionMode As SelectionMode
        Public Border As Boolean = True
        Public GridColor As Color = Color.Gray
        Private header As HeaderRow
        Private headerShown As Boolean
        Private ReadOnly scroll As New VScrollBar

        Public Event CellClick As CellEventHandler
        Public Event HeaderClick As CellEventHandler

        Public Sub New()
            DataRows = New RowCollection(Me)
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            scroll.Dock = DockStyle.Right
            scroll.Visible = False
            AddHandler scroll.ValueChanged, Sub() Invalidate()
            Controls.Add(scroll)
        End Sub

        Public Property ScrollbarWidth As Integer
            Get
                Return scroll.Width
            End Get
            Set(ByVal value As Integer)
                scroll.Width = value
            End Set
        End Property

        Public Property HeaderRow As HeaderRow
            Get
                Return header
            End Get
            Set(ByVal value As HeaderRow)
                header = value
                Relayout()
            End Set
        End Property

        Public Property ShowHeader As Boolean
            Get
                Return headerShown
            End Get
            Set(ByVal value As Boolean)
                headerShown = value
                Relayout()
            End Set
        End Property

        Public Property SelectedRow As Row
            Get
                Return DataRows.FirstOrDefault(Function(row) row.Selected)
            End Get
            Set(ByVal value As Row)
                If value IsNot Nothing Then value.Selected = True
            End Set
        End Property

        Private ReadOnly Property RowWidth As Integer
            Get
                Return ClientSize.Width - If(scroll.Visible, scroll.Width, 0)
            End Get
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return If(headerShown AndAlso header IsNot Nothing, RowHeight(header), 0)
            End Get
        End Property

        ''' <summary>The template's height, grown to fit the wrapped text of its AutoHeight cells.</summary>
        Private Function RowHeight(ByVal row As Row) As Integer
            Dim template As RowTemplate = Templates(row.CurrentTemplateIndex)
            Dim height As Integer = template.Height
            For i As Integer = 0 To template.CellTemplates.Count - 1
                Dim cell As TextCell = TryCast(template.CellTemplates(i), TextCell)
                If cell IsNot Nothing AndAlso cell.AutoHeight Then
                    Dim area As Rectangle = cell.Area(RowWidth)
                    Dim needed As Size = TextRenderer.MeasureText(CStr(CellValue(row, cell, i)), If(cell.TextFont, Font), New Size(Math.Max(area.Width, 1), 0), TextFormatFlags.WordBreak)
                    height = Math.Max(height, area.Y + needed.Height)
                End If
            Next
            Return height
        End Function

        Private Shared Function CellValue(ByVal row As Row, ByVal cell As Cell, ByVal index As Integer) As Object
            If cell.CellSource.ConstantData IsNot Nothing Then Return cell.CellSource.ConstantData
            If index < row.Count Then Return row(index)
            Return Nothing
        End Function

        Friend Sub Relayout()
            Dim total As Integer = HeaderHeight
            For Each row As Row In DataRows
                total += RowHeight(row)
            Next
            scroll.Visible = total > ClientSize.Height
            scroll.Maximum = Math.Max(0, total - HeaderHeight)
            scroll.LargeChange = Math.Max(1, ClientSize.Height - HeaderHeight)
            scroll.SmallChange = 16
            If scroll.Value > Math.Max(0, scroll.Maximum - scroll.LargeChange + 1) Then scroll.Value = Math.Max(0, scroll.Maximum - scroll.LargeChange + 1)
            If Not scroll.Visible Then scroll.Value = 0
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Relayout()
        End Sub

        Private Function RowTop(ByVal index As Integer) As Integer
            Dim top As Integer = 0
            For i As Integer = 0 To index - 1
                top += RowHeight(DataRows(i))
            Next
            Return top
        End Function

        Public Sub EnsureVisible(ByVal index As Integer)
            Dim top As Integer = RowTop(index)
            Dim bottom As Integer = top + RowHeight(DataRows(index))
            Dim visible As Integer = ClientSize.Height - HeaderHeight
            If top < scroll.Value Then
                scroll.Value = top
            ElseIf bottom > scroll.Value + visible Then
                scroll.Value = Math.Min(top, Math.Max(0, bottom - visible))
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            Dim top As Integer = HeaderHeight - scroll.Value
            For Each row As Row In DataRows
                Dim height As Integer = RowHeight(row)
                If top + height > 0 AndAlso top < ClientSize.Height Then DrawRow(e.Graphics, row, top, height)
                top += height
            Next
            If HeaderHeight > 0 Then DrawRow(e.Graphics, header, 0, HeaderHeight)
            If Border Then
                Using pen As New Pen(GridColor)
                    e.Graphics.DrawRectangle(pen, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
                End Using
            End If
        End Sub

        Private Sub DrawRow(ByVal g As Graphics, ByVal row As Row, ByVal top As Integer, ByVal height As Integer)
            Dim template As RowTemplate = Templates(row.CurrentTemplateIndex)
            Using back As New SolidBrush(If(template.BackColor.IsEmpty, BackColor, template.BackColor))
                g.FillRectangle(back, 0, top, RowWidth, height)
            End Using
            For i As Integer = 0 To template.CellTemplates.Count - 1
                Dim cell As Cell = template.CellTemplates(i)
                Dim area As Rectangle = cell.Area(RowWidth)
                If area.Width = 0 Then Continue For
                area.Offset(0, top)
                If cell.AutoHeight Then area.Height = top + height - area.Y
                If Not cell.BackColor.IsEmpty Then
                    Using back As New SolidBrush(cell.BackColor)
                        g.FillRectangle(back, area)
                    End Using
                End If
                Dim value As Object = CellValue(row, cell, i)
                If TypeOf cell Is TextCell Then
                    Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.EndEllipsis
                    If cell.Alignment = Alignment.MiddleCenter Then flags = flags Or TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
                    If cell.Alignment = Alignment.MiddleLeft Then flags = flags Or TextFormatFlags.VerticalCenter
                    TextRenderer.DrawText(g, If(value Is Nothing, "", value.ToString()), If(CType(cell, TextCell).TextFont, Font), area, ForeColor, flags)
                ElseIf TypeOf cell Is ImageCell Then
                    Dim images As ImageList = CType(cell, ImageCell).ImageList
                    Dim index As Integer = If(value Is Nothing OrElse Not IsNumeric(value), -1, CInt(value))
                    If images IsNot Nothing AndAlso index >= 0 AndAlso index < images.Images.Count Then
                        Dim y As Integer = If(cell.Alignment = Alignment.TopLeft, area.Y, area.Y + (area.Height - images.ImageSize.Height) \ 2)
                        g.DrawImage(images.Images(index), area.X, y, images.ImageSize.Width, images.ImageSize.Height)
                    End If
                Else
                    Using pen As New Pen(GridColor)
                        g.DrawLine(pen, area.Left, area.Top, area.Right, area.Top)
                    End Using
                End If
            Next
        End Sub

        ''' <summary>The index of the cell under the point in the row's current template, or -1.</summary>
        Private Function CellAt(ByVal row As Row, ByVal x As Integer, ByVal y As Integer) As Integer
            Dim cells As List(Of Cell) = Templates(row.CurrentTemplateIndex).CellTemplates
            For i As Integer = cells.Count - 1 To 0 Step -1
                Dim area As Rectangle = cells(i).Area(RowWidth)
                If cells(i).AutoHeight Then area.Height = RowHeight(row) - area.Y
                If area.Width > 0 AndAlso area.Contains(x, y) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Y < HeaderHeight Then
                RaiseEvent HeaderClick(Me, New CellEventArgs(-1, CellAt(header, e.X, e.Y), header))
                Return
            End If
            Dim top As Integer = HeaderHeight - scroll.Value
            For index As Integer = 0 To DataRows.Count - 1
                Dim height As Integer = RowHeight(DataRows(index))
                If e.Y < top + height Then
                    RaiseEvent CellClick(Me, New CellEventArgs(index, CellAt(DataRows(index), e.X, e.Y - top), DataRows(index)))
                    Return
                End If
                top += height
            Next
        End Sub
    End Class

End Namespace

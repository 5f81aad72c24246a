' Stand-ins for the OpenNETCF device controls (OpenNETCF.Windows.Forms, OpenNETCF.Drawing,
' OpenNETCF.GuidEx), built on the Windows Forms controls that Mono has; only the members the
' program and its designers call.

Namespace OpenNETCF

    Public Class GuidEx
        Public Shared Function NewGuid() As Guid
            Return Guid.NewGuid()
        End Function
    End Class

End Namespace

Namespace OpenNETCF.Drawing

    ''' <summary>The same values as System.Drawing.ContentAlignment.</summary>
    Public Enum ContentAlignment
        TopLeft = 1
        TopCenter = 2
        TopRight = 4
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
        BottomLeft = 256
        BottomCenter = 512
        BottomRight = 1024
    End Enum

End Namespace

Namespace OpenNETCF.Windows.Forms

    ''' <summary>A button that draws itself, keeping its Disabled colours while Enabled is False.</summary>
    Public Class ButtonEx
        Inherits Button
        Public BorderStyle As BorderStyle = BorderStyle.FixedSingle
        Public BorderColor As Color = Color.Black
        Public DisabledBackColor As Color = SystemColors.Control
        Public DisabledForeColor As Color = SystemColors.GrayText
        Public DisabledBorderColor As Color = SystemColors.GrayText

        Public Shadows Property ImageAlign As OpenNETCF.Drawing.ContentAlignment
            Get
                Return CType(MyBase.ImageAlign, OpenNETCF.Drawing.ContentAlignment)
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                MyBase.ImageAlign = CType(value, System.Drawing.ContentAlignment)
            End Set
        End Property

        Public Shadows Property TextAlign As OpenNETCF.Drawing.ContentAlignment
            Get
                Return CType(MyBase.TextAlign, OpenNETCF.Drawing.ContentAlignment)
            End Get
            Set(ByVal value As OpenNETCF.Drawing.ContentAlignment)
                MyBase.TextAlign = CType(value, System.Drawing.ContentAlignment)
            End Set
        End Property

        ''' <summary>Raises Click as the device's button does, also while a dialog holds the window.</summary>
        Public Shadows Sub PerformClick()
            ' OnClick is called with no check, so Click fires even while the button is disabled or
            ' hidden, unlike Windows Forms' Button.PerformClick, which does nothing then.
            OnClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim area As Rectangle = ClientRectangle
            e.Graphics.Clear(If(Enabled, BackColor, DisabledBackColor))
            If Image IsNot Nothing Then
                Dim spot As Point = Place(Image.Size, MyBase.ImageAlign)
                e.Graphics.DrawImage(Image, spot.X, spot.Y, Image.Width, Image.Height)
            End If
            Dim flags As TextFormatFlags = TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter
            If TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleLeft Then flags = TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Left
            If TextAlign = OpenNETCF.Drawing.ContentAlignment.MiddleRight Then flags = TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.Right
            area.Inflate(-3, 0)
            TextRenderer.DrawText(e.Graphics, Text, Font, area, If(Enabled, ForeColor, DisabledForeColor), flags)
            If BorderStyle = BorderStyle.Fixed3D Then
                ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.Raised)
            ElseIf BorderStyle = BorderStyle.FixedSingle Then
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, If(Enabled, BorderColor, DisabledBorderColor), ButtonBorderStyle.Solid)
            End If
        End Sub

        Private Function Place(ByVal size As Size, ByVal align As System.Drawing.ContentAlignment) As Point
            Dim x As Integer = (Width - size.Width) \ 2
            Dim y As Integer = (Height - size.Height) \ 2
            If align = System.Drawing.ContentAlignment.MiddleLeft Then x = 3
            If align = System.Drawing.ContentAlignment.MiddleRight Then x = Width - size.Width - 3
            Return New Point(x, y)
        End Function
    End Class

    Public Enum DateTimePickerFormat
        [Long] = 1
        [Short] = 2
        Time = 4
        Custom = 8
    End Enum

    Public Class DateTimePicker
        Inherits System.Windows.Forms.DateTimePicker

        Public Shadows Property Format As DateTimePickerFormat
            Get
                Return CType(MyBase.Format, DateTimePickerFormat)
            End Get
            Set(ByVal value As DateTimePickerFormat)
                MyBase.Format = CType(value, System.Windows.Forms.DateTimePickerFormat)
            End Set
        End Property

        ''' <summary>Text that is no date, such as the designer's caption, leaves the value as it is.</summary>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                ' Windows Forms' DateTimePicker would throw a FormatException for such text and
                ' would reset the value for empty text; here both are ignored.
                If IsDate(value) Then MyBase.Text = value
            End Set
        End Property
    End Class

    Public Enum GradiantDrawMode
        Horizontal
        Vertical
    End Enum

    Public Enum ProgressBarExStyle
        Continuous
        Segmented
    End Enum

    ''' <summary>A progress bar that draws the bar colour over its value's share of the width.</summary>
    Public Class ProgressBarEx
        Inherits Control
        Public Minimum As Integer
        Public Maximum As Integer = 100
        Public [Step] As Integer
        Public BarColor As Color = SystemColors.Highlight
        Public BarGradientColor As Color = Color.White
        Public BorderColor As Color = Color.Black
        Public BorderStyle As BorderStyle
        Public GradiantDrawmode As GradiantDrawMode
        Public ProgressBarExStyle As ProgressBarExStyle
        Public ShowPercentValueText As Boolean
        Public ShowValueText As Boolean
        Private current As Integer

        Public Property Value As Integer
            Get
                Return current
            End Get
            Set(ByVal value As Integer)
                current = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If Maximum > Minimum Then
                Using bar As New SolidBrush(BarColor)
                    e.Graphics.FillRectangle(bar, 0, 0, CInt(Width * Math.Min(1, (current - Minimum) / (Maximum - Minimum))), Height)
                End Using
            End If
            If BorderStyle <> BorderStyle.None Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, BorderColor, ButtonBorderStyle.Solid)
        End Sub
    End Class

    ''' <summary>Plays a sound file where it exists; the device's own sounds are not here, and then it stays silent.</summary>
    Public Class SoundPlayer
        Inherits System.ComponentModel.Component
        Public SoundLocation As String = ""

        Public Sub Play()
            If Not IO.File.Exists(SoundLocation) Then Return
            Try
                Using player As New System.Media.SoundPlayer(SoundLocation)
                    player.Play()
                End Using
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace

' Stand-ins for the Mooseworks device controls (MwTextBox, MwLabel), built on Windows Forms' TextBox
' and Label; only the members the program and its designers call.

Namespace Mooseworks

    Public Enum MwBorderStyle
        Undefined
        None
        FixedSingle
        BottomLine
    End Enum

    Public Class MwTextBox
        Inherits TextBox
        Public BorderColor As Color = Color.Black
        Public BorderShadowColor As Color = Color.LightGray
        Public BorderSize As Short = 1
        Public MaxLimit As Integer
        Public MinLimit As Integer
        Private style As MwBorderStyle

        ''' <summary>Every style but None shows Windows Forms' single border.</summary>
        Public Shadows Property BorderStyle As MwBorderStyle
            Get
                Return style
            End Get
            Set(ByVal value As MwBorderStyle)
                style = value
                MyBase.BorderStyle = If(value = MwBorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public Shadows Property TextAlign As ContentAlignment
            Get
                Return If(MyBase.TextAlign = HorizontalAlignment.Right, ContentAlignment.TopRight, If(MyBase.TextAlign = HorizontalAlignment.Center, ContentAlignment.TopCenter, ContentAlignment.TopLeft))
            End Get
            Set(ByVal value As ContentAlignment)
                Dim name As String = value.ToString()
                MyBase.TextAlign = If(name.EndsWith("Right"), HorizontalAlignment.Right, If(name.EndsWith("Center"), HorizontalAlignment.Center, HorizontalAlignment.Left))
            End Set
        End Property

        Public Property ReadOnlyText As Boolean
            Get
                Return [ReadOnly]
            End Get
            Set(ByVal value As Boolean)
                [ReadOnly] = value
            End Set
        End Property
    End Class

    Public Class MwLabel
        Inherits Label
        Public BorderColor As Color = Color.Black
        Public BorderShadowColor As Color = Color.LightGray
        Public BorderSize As Short = 1
        Public MaxLimit As Integer
        Public MinLimit As Integer
    End Class

End Namespace

Namespace Microsoft.WindowsCE.Forms

    ''' <summary>Stand-in for the device's soft keyboard: there is none here, so only its state is kept.</summary>
    Public Class InputPanel
        Public Enabled As Boolean
    End Class

End Namespace

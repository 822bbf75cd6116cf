' Stand-in for the SunnyUI control library (Sunny.UI), which no registry serves here. Each control
' is the matching Windows Forms control with only the extra members that ImageTools sets or calls.
Namespace Sunny.UI

    Public Enum UIStyle
        Custom
    End Enum

    ' The values agree with ComboBoxStyle, since ImagesConvert casts one to the other.
    Public Enum UIDropDownStyle
        DropDown = ComboBoxStyle.DropDown
        DropDownList = ComboBoxStyle.DropDownList
    End Enum

    Public Class UIButton
        Inherits Button

        ''' <summary>
        ''' Radius and the plain colour, side and alignment properties in these classes only hold
        ''' what is set, and nothing here paints with them, while SunnyUI draws its rounded corners,
        ''' fills and borders from such settings.
        ''' </summary>
        Public Property Style As UIStyle
        Public Property Radius As Integer
        Public Property TipsFont As Font
        Public Property RectSides As ToolStripStatusLabelBorderSides
        Public Property FillColor2 As Color
        Public Property FillDisableColor As Color
        Public Property FillHoverColor As Color
        Public Property FillPressColor As Color
        Public Property FillSelectedColor As Color
        Public Property ForeDisableColor As Color
        Public Property LightColor As Color
        Public Property RectColor As Color
        Public Property RectDisableColor As Color
        Public Property RectHoverColor As Color
        Public Property RectPressColor As Color
        Public Property RectSelectedColor As Color

        Public Property FillColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
    End Class

    Public Class UICheckBox
        Inherits CheckBox
    End Class

    Public Class UIRadioButton
        Inherits RadioButton
    End Class

    Public Class UILabel
        Inherits Label
    End Class

    Public Class UITextBox
        Inherits TextBox

        ' SunnyUI's text box takes a transparent background (viewForm sets one).
        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property Watermark As String
        Public Property Radius As Integer
        Public Property ShowText As Boolean
        Public Property FillColor2 As Color
        Public Property FillReadOnlyColor As Color
        Public Property ForeDisableColor As Color
        Public Property ForeReadOnlyColor As Color
        Public Property RectReadOnlyColor As Color

        Public Property TextAlignment As ContentAlignment
            Get
                Return If(TextAlign = HorizontalAlignment.Center, ContentAlignment.MiddleCenter, If(TextAlign = HorizontalAlignment.Right, ContentAlignment.MiddleRight, ContentAlignment.MiddleLeft))
            End Get
            Set(value As ContentAlignment)
                Dim name As String = value.ToString()
                TextAlign = If(name.EndsWith("Center"), HorizontalAlignment.Center, If(name.EndsWith("Right"), HorizontalAlignment.Right, HorizontalAlignment.Left))
            End Set
        End Property

        Public Property ShowScrollBar As Boolean
            Get
                Return ScrollBars <> ScrollBars.None
            End Get
            Set(value As Boolean)
                ScrollBars = If(value, ScrollBars.Vertical, ScrollBars.None)
            End Set
        End Property

        Public Property IntValue As Integer
            Get
                Dim value As Integer
                Integer.TryParse(Text, value)
                Return value
            End Get
            Set(value As Integer)
                Text = value.ToString()
            End Set
        End Property

        Public Property DoubleValue As Double
            Get
                Dim value As Double
                Double.TryParse(Text, value)
                Return value
            End Get
            Set(value As Double)
                Text = value.ToString()
            End Set
        End Property
    End Class

    Public Class UIComboBox
        Inherits ComboBox

        Public Property Watermark As String
        Public Property SymbolSize As Integer
        Public Property TextAlignment As ContentAlignment
        Public Property FillColor As Color
        Public Property ItemHoverColor As Color
        Public Property ItemSelectForeColor As Color

        Public Shadows Property DropDownStyle As UIDropDownStyle
            Get
                Return CType(MyBase.DropDownStyle, UIDropDownStyle)
            End Get
            Set(value As UIDropDownStyle)
                MyBase.DropDownStyle = CType(value, ComboBoxStyle)
            End Set
        End Property
    End Class

    Public Class UIPanel
        Inherits Panel

        Public Property Radius As Integer
        Public Property RectSize As Integer
        Public Property TextAlignment As ContentAlignment
    End Class

    Public Class UIGroupBox
        Inherits GroupBox

        Public Property Radius As Integer
        Public Property FillColor As Color
        Public Property FillColor2 As Color
        Public Property TextAlignment As ContentAlignment
    End Class

    Public Class UIProcessBar
        Inherits ProgressBar

        Public Property Radius As Integer
        Public Property FillColor As Color
    End Class

End Namespace

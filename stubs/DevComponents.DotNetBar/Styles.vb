' Stand-in for DevComponents.DotNetBar : enums, style holders and colour schemes (appearance only, they just keep the values set).

Namespace Global.DevComponents.DotNetBar

    Public Enum eCornerType
        Square
        Rounded
    End Enum

    Public Enum eColorSchemePart
        None
        PanelBorder
        PanelText
        PanelBackground
        PanelBackground2
        ItemText
        BarBackground
        BarBackground2
        ItemPressedBackground
        ItemPressedBackground2
        BarDockedBorder
    End Enum

    Public Enum eStyleBorderType
        None
        Solid
    End Enum

    <Flags()> Public Enum eBorderSide
        None = 0
        Left = 1
        Right = 2
        Top = 4
        Bottom = 8
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eDotNetBarStyle
        Office2007
    End Enum

    Public Enum eButtonColor
        BlueWithBackground
        OrangeWithBackground
    End Enum

    Public Enum eImagePosition
        Left
        Right
        Top
        Bottom
    End Enum

    Public Enum eStyleTextAlignment
        Near
        Center
        Far
    End Enum

    Public Enum eSplitterStyle
        Office2007
    End Enum

    Public Enum eTabLayoutType
        FixedWithNavigationBox
    End Enum

    Public Enum eTabStripStyle
        Office2007Document
    End Enum

    Public Enum eOrientation
        Horizontal
        Vertical
    End Enum

    ''' <summary>A colour with the scheme part it was taken from.</summary>
    Public Class ColorEx
        Public Property Color As Color
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>Style of a PanelEx or TabControlPanel.</summary>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ColorEx
        Public ReadOnly Property BackColor2 As New ColorEx
        Public ReadOnly Property BorderColor As New ColorEx
        Public ReadOnly Property ForeColor As New ColorEx
        Public Property Border As eBorderType
        Public Property BorderSide As eBorderSide
        Public Property GradientAngle As Integer
    End Class

    ''' <summary>Style of labels, group panels and tree nodes.</summary>
    Public Class ElementStyle
        Inherits Component
        Public Property [Class] As String
        Public Property Name As String
        Public Property CornerType As eCornerType
        Public Property TextColor As Color
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property BackColorSchemePart As eColorSchemePart
        Public Property BackColor2SchemePart As eColorSchemePart
        Public Property BorderColorSchemePart As eColorSchemePart
        Public Property TextColorSchemePart As eColorSchemePart
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property CornerDiameter As Integer
        Public Property TextLineAlignment As eStyleTextAlignment
    End Class

    Public Class BackgroundColorBlend
        Public Property Color As Color
        Public Property Position As Single

        Public Sub New(ByVal Color As Color, ByVal Position As Single)
            Me.Color = Color
            Me.Position = Position
        End Sub
    End Class

    Public Class BackgroundColorBlendCollection
        Inherits System.Collections.ObjectModel.Collection(Of BackgroundColorBlend)

        Public Sub AddRange(ByVal Blends As BackgroundColorBlend())
            For Each b As BackgroundColorBlend In Blends
                Add(b)
            Next
        End Sub
    End Class

    ''' <summary>Colours of a TabControl's strip.</summary>
    Public Class TabColorScheme
        Public Property TabBackground As Color
        Public Property TabBackground2 As Color
        Public Property TabBackgroundGradientAngle As Integer
        Public Property TabItemSelectedBorder As Color
        Public Property TabPanelBackground2 As Color
        Public Property TabPanelBorder As Color
        Public ReadOnly Property TabItemBackgroundColorBlend As New BackgroundColorBlendCollection
        Public ReadOnly Property TabItemHotBackgroundColorBlend As New BackgroundColorBlendCollection
        Public ReadOnly Property TabItemSelectedBackgroundColorBlend As New BackgroundColorBlendCollection
    End Class

    ''' <summary>
    ''' This stub only keeps LicenseKey and shows nothing, unlike DotNetBar's SuperTooltip, which
    ''' shows rich tooltips for the controls it is attached to.
    ''' </summary>
    Public Class SuperTooltip
        Inherits Component
        Public Property LicenseKey As String
    End Class

End Namespace

Namespace Global.DevComponents.DotNetBar.Rendering

    Public Enum eOffice2007ColorScheme
        Blue
        Silver
        Black
        VistaGlass
    End Enum

End Namespace

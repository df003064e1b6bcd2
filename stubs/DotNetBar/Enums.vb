' Stand-in for the DevComponents.DotNetBar control library (commercial, not served by any
' registry): the enums the program's forms name, with the members they use.
Namespace DevComponents.DotNetBar
    Public Enum eToastPosition
        MiddleCenter
    End Enum
    Public Enum eDotNetBarStyle
        StyleManagerControlled
    End Enum
    Public Enum eButtonColor
        Standard
    End Enum
    Public Enum eButtonStyle
        ImageAndText
    End Enum
    Public Enum eBarType
        StatusBar
    End Enum
    Public Enum eItemAlignment
        Far
    End Enum
    Public Enum eMenuVisibility
        VisibleAlways
    End Enum
    Public Enum eCornerType
        Square
    End Enum
    Public Enum eMicroChartType
        Pie
    End Enum
    Public Enum eColorSchemePart
        PanelBorder
        PanelBackground
        ItemText
        BarBackground
        ItemPressedBackground
        ItemPressedBackground2
    End Enum
    Public Enum eSplitterStyle
        Office2007
    End Enum
    Public Enum eBorderSide
        None
    End Enum

    ''' <summary>The look of a border or background as the designer sets it; drawing ignores it.</summary>
    Public Class ElementStyle
        Public [Class] As String
        Public CornerType As eCornerType
    End Class
End Namespace

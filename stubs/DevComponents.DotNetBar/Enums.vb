' Stand-in for DevComponents.DotNetBar (enumerations): only the members the program names.
Imports System.Windows.Forms

Namespace DevComponents.DotNetBar

    ''' <summary>Keyboard shortcuts, valued as the WinForms key combination they stand for.</summary>
    Public Enum eShortcut
        F1 = Keys.F1
        CtrlA = Keys.Control Or Keys.A
        CtrlC = Keys.Control Or Keys.C
        CtrlV = Keys.Control Or Keys.V
        CtrlX = Keys.Control Or Keys.X
        CtrlZ = Keys.Control Or Keys.Z
        Del = Keys.Delete
        Ins = Keys.Insert
    End Enum

    Public Enum eDotNetBarStyle
        Office2003
    End Enum

    Public Enum eButtonStyle
        [Default]
        ImageAndText
    End Enum

    Public Enum eTabItemColor
        [Default]
    End Enum

    Public Enum eBallonStyle
        Alert
    End Enum

    Public Enum eAlertAnimation
        None
        BottomToTop
    End Enum

    Public Enum eColorSchemePart
        None
        TitlePanelBackground
        TitlePanelBackground2
        PanelBorder
        ItemText
        PanelBackground
        PanelBackground2
        PanelText
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eBackgroundImagePosition
        Tile
    End Enum

End Namespace

' Stand-in for the ProEssentials enumerations: only the members that the TORLEVO forms name.
Namespace Enums
    Public Enum AllowZooming
        None = 0
        HorzAndVert = 3
    End Enum
    Public Enum CursorPromptLocation
        Text = 1
    End Enum
    Public Enum CursorPromptStyle
        None = 0
        XYValues = 3
    End Enum
    Public Enum DataShadows
        None = 0
    End Enum
    Public Enum FontSize
        Large = 0
        Medium = 1
    End Enum
    Public Enum GridLineControl
        Both = 0
        XAxis = 2
    End Enum
    Public Enum GridStyle
        Thin = 0
        Dot = 2
    End Enum
    Public Enum LegendLocation
        Top = 0
    End Enum
    Public Enum LineAnnotationType
        Thin = 0
        ExtraThickSolid = 9
    End Enum
    Public Enum LineType
        ThinSolid = 0
        ExtraThickSolid = 9
    End Enum
    Public Enum ManualScaleControl
        None = 0
        MinMax = 3
    End Enum
    Public Enum MenuControl
        Hide = 1
    End Enum
    Public Enum PointType
        DotSolid = 2
    End Enum
    Public Enum ScaleForY
        Normal = 0
    End Enum
    ''' <summary>How a graph draws its subsets; Bar and the ColumnsFromZero kinds draw bars.</summary>
    Public Enum SGraphPlottingMethod
        Line = 0
        Bar = 9
        ColumnsFromZeroXY = 12
    End Enum
    Public Enum SGraphPlottingMethods
        Line = 0
        StepXY = 10
    End Enum
    Public Enum TextShadows
        None = 0
        [Shadows] = 2
    End Enum
    Public Enum ZoomStyle
        FramedRect = 1
    End Enum
End Namespace

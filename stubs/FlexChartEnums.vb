' Stand-in for the ComponentOne FlexChart enumerations and ElementSize, written for GaEst from its own callers.
' Only the values GaEst names are declared; the numbering is this stand-in's own.

Namespace C1.Chart
    Public Enum AnimationDirection
        Y = 0
        Up = 1
    End Enum
    Public Enum AnimationSettings
        None = 0
    End Enum
    Public Enum AnimationType
        All = 0
    End Enum
    Public Enum AxisGroupSeparator
        None = 0
    End Enum
    Public Enum AxisLabelAlignment
        Center = 0
    End Enum
    Public Enum AxisType
        X = 0
        Y = 1
    End Enum
    Public Enum ChartType
        LineSymbols = 0
        XYPlot = 1
    End Enum
    Public Enum ContentOptions
        PointOptions = 1
        WordWrap = 2
    End Enum
    Public Enum Easing
        Linear = 0
    End Enum
    Public Enum ElementSizeType
        Percentage = 0
        Pixel = 1
    End Enum
    Public Enum LabelOverlapping
        Show = 0
        Hide = 1
    End Enum
    Public Enum LabelOverlappingOptions
        OverlapDataPoints = 1
        OutsidePlotArea = 2
    End Enum
    Public Enum LabelPosition
        None = 0
    End Enum
    Public Enum LegendScrollBars
        None = 0
        Auto = 1
    End Enum
    ' Solid is 0 so a new style draws solid lines.
    Public Enum LinePatternEnum
        Solid = 0
        None = 1
        Dash = 2
        DashDash = 3
        DashDot = 4
        DashDotDot = 5
        Dot = 6
    End Enum
    Public Enum Orientation
        Auto = 0
        Horizontal = 1
    End Enum
    ' A new legend is not shown; Auto puts it on the right.
    Public Enum Position
        None = 0
        Left = 1
        Top = 2
        Right = 3
        Auto = 4
    End Enum
    ' 0 (the default) plots the series and lists it in the legend; Legend only lists it.
    Public Enum SeriesVisibility
        Legend = 1
    End Enum
    Public Enum SymbolMarker
        Dot = 0
        None
        Box
        BoxMinus
        BoxPlus
        Cross
        Diamond
        DownArrow
        Hexagon
        Plus
        Star
        TriangleDown
        TriangleLeft
        TriangleRight
        TriangleUp
        X
    End Enum
    Public Enum TextWrapping
        None = 0
        Auto = 1
    End Enum
    ' 0 (the default) draws ticks outside the plot area.
    Public Enum TickMark
        Inside = 1
        Cross = 2
    End Enum
    Public Enum TimeUnits
        Automatic = 0
        Day = 1
    End Enum

    Public Class ElementSize
        Public Property SizeType As ElementSizeType
        Public Property Value As Double
    End Class
End Namespace

Namespace C1.Chart.Annotation
    Public Enum AnnotationAttachment
        ' Location is in data coordinates (X and Y axis values).
        DataCoordinate = 0
        ' SeriesIndex and PointIndex pick a data point of a series.
        DataIndex = 1
    End Enum
    Public Enum AnnotationPosition
        Center = 0
    End Enum
End Namespace

' Namespaces GaEst only imports: one type each so the Imports resolve.
Namespace C1.Win.FlexChart
    Public NotInheritable Class ImportsAnchor
        Private Sub New()
        End Sub
    End Class
End Namespace
Namespace C1.Win.Chart.Layers
    Public NotInheritable Class ImportsAnchor
        Private Sub New()
        End Sub
    End Class
End Namespace
Namespace C1.Util.Localization
    Public NotInheritable Class ImportsAnchor
        Private Sub New()
        End Sub
    End Class
End Namespace
Namespace C1.Framework
    Public NotInheritable Class ImportsAnchor
        Private Sub New()
        End Sub
    End Class
End Namespace

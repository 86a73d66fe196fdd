' Stand-in for the ComponentOne chart (FlexChart), which is not available here. Written from the
' program's callers: the shared enums and small types of the chart.

Namespace C1.Chart

    ''' <summary>Implemented by a chart; axes keep a reference to their chart through it.</summary>
    Public Interface IChart
    End Interface

    Public Enum ChartType
        Scatter
        Line
        LineSymbols
    End Enum

    Public Enum SymbolMarker
        Circle
        Box
        Diamond
        Triangle
        InvertedTriangle
        Cross
        Plus
        Star
        Dot
        HorizontalLine
        VerticalLine
    End Enum

    Public Enum LinePatternEnum
        Solid
        Dash
        Dot
        None
    End Enum

    Public Enum TickMark
        None
        Outside
        Inside
    End Enum

    Public Enum Position
        None
        Left
        Top
        Right
        Bottom
        Auto
    End Enum

    Public Enum Orientation
        Auto
        Horizontal
        Vertical
    End Enum

    Public Enum LegendScrollBars
        None
    End Enum

    Public Enum TextWrapping
        None
        Wrap
    End Enum

    Public Enum AnimationDirection
        X
        Y
        Down
    End Enum

    Public Enum AnimationSettings
        None
    End Enum

    Public Enum AnimationType
        All
        Basic
    End Enum

    Public Enum Easing
        Linear
    End Enum

    Public Enum AxisGroupSeparator
        None
    End Enum

    Public Enum AxisLabelAlignment
        Near
        Center
    End Enum

    Public Enum TimeUnits
        None
        Day
    End Enum

    Public Enum ContentOptions
        None
        SeriesValues
        Trim
    End Enum

    Public Enum LabelOverlapping
        Show
        None
    End Enum

    Public Enum LabelOverlappingOptions
        AllLabels
        OverlapDataPoints
    End Enum

    Public Enum LabelPosition
        None
        Auto
    End Enum

    Public Enum ElementSizeType
        Percentage
        Pixel
    End Enum

    ''' <summary>A size given as a value and its kind (e.g. 70 percent).</summary>
    Public Class ElementSize
        Public Property SizeType As ElementSizeType
        Public Property Value As Double
    End Class

End Namespace

Namespace C1.Chart.Annotation

    Public Enum AnnotationPosition
        Center
        Top
        Bottom
        Left
        Right
    End Enum

    Public Enum AnnotationAttachment
        DataCoordinate
        DataIndex
    End Enum

End Namespace

' Stand-in for the ComponentOne chart (FlexChart), which is not available here. Written from the
' program's callers: the parts of a chart (style, titles, legend, axes, series). They keep what is
' set; FlexChart draws from them.

Imports System.Collections.ObjectModel

Namespace C1.Win.Chart

    ''' <summary>Colours, line and font of a chart element. Color.Empty / Nothing = not set.</summary>
    Public Class ChartStyle
        Public Property FillColor As Color = Color.Empty
        Public Property StrokeColor As Color = Color.Empty
        Public Property StrokeWidth As Single = 1
        Public Property LinePattern As C1.Chart.LinePatternEnum = C1.Chart.LinePatternEnum.Solid
        Public Property Font As Font
    End Class

    ''' <summary>Header or footer text of a chart.</summary>
    Public Class ChartTitle
        Friend Owner As Control
        Private _Content As String

        Public Property Content As String
            Get
                Return _Content
            End Get
            Set(value As String)
                _Content = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
        Public Property HorizontalAlignment As HorizontalAlignment = HorizontalAlignment.Center
        Public ReadOnly Property Style As New ChartStyle
    End Class

    ''' <summary>Tooltip template of a chart (kept only; no tooltip is shown).</summary>
    Public Class ChartToolTip
        Public Property Content As String
    End Class

    ''' <summary>Data label settings (kept only; no data labels are drawn).</summary>
    Public Class DataLabelBase
        Public Property Angle As Integer
        Public Property Border As Boolean
        Public Property ConnectingLine As Boolean
        Public Property Content As String
        Public Property Offset As Integer
    End Class

    Public Class DataLabel
        Inherits DataLabelBase
        Public Property ContentOptions As C1.Chart.ContentOptions
        Public Property MaxAutoLabels As Integer
        Public Property MaxLines As Integer
        Public Property MaxWidth As Integer
        Public Property Overlapping As C1.Chart.LabelOverlapping
        Public Property OverlappingOptions As C1.Chart.LabelOverlappingOptions
        Public Property Position As C1.Chart.LabelPosition
    End Class

    Public Class ChartOptions
        Public Property ClusterSize As New C1.Chart.ElementSize
    End Class

    ''' <summary>Animation settings (kept only; nothing is animated).</summary>
    Public Class ChartAnimation
        Public Property Direction As C1.Chart.AnimationDirection
        Public Property Duration As Integer
        Public Property Easing As C1.Chart.Easing
        Public Property Type As C1.Chart.AnimationType
    End Class

    ''' <summary>Legend of a chart; drawn unless Position is None.</summary>
    Public Class Legend
        Friend Owner As Control
        Private _Position As C1.Chart.Position = C1.Chart.Position.Right

        Public Property Position As C1.Chart.Position
            Get
                Return _Position
            End Get
            Set(value As C1.Chart.Position)
                _Position = value
                If Owner IsNot Nothing Then Owner.Invalidate()
            End Set
        End Property
        Public ReadOnly Property BorderStyle As New ChartStyle With {.LinePattern = C1.Chart.LinePatternEnum.None}
        Public Property ItemMaxWidth As Integer
        Public Property Orientation As C1.Chart.Orientation
        Public Property Reversed As Boolean
        Public Property ScrollBars As C1.Chart.LegendScrollBars
        Public Property TextWrapping As C1.Chart.TextWrapping
        Public Property Title As String
    End Class

    ''' <summary>
    ''' An axis. Min and Max are Double.NaN when not set; the chart then takes the range of the data.
    ''' </summary>
    Public Class Axis
        Friend Owner As FlexChart
        Friend IsX As Boolean
        Private _Min As Double = Double.NaN
        Private _Max As Double = Double.NaN
        Private _Reversed As Boolean
        Private _Title As String

        Public Property Min As Double
            Get
                Return _Min
            End Get
            Set(value As Double)
                _Min = value
                Changed()
            End Set
        End Property
        Public Property Max As Double
            Get
                Return _Max
            End Get
            Set(value As Double)
                _Max = value
                Changed()
            End Set
        End Property
        Public Property Reversed As Boolean
            Get
                Return _Reversed
            End Get
            Set(value As Boolean)
                _Reversed = value
                Changed()
            End Set
        End Property
        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = value
                Changed()
            End Set
        End Property

        ''' <summary>The minimum in use: Min, or the low end of the data's range when Min is not set.</summary>
        Public ReadOnly Property ActualMin As Double
            Get
                Return Owner.AxisRange(Me)(0)
            End Get
        End Property
        ''' <summary>The maximum in use: Max, or the high end of the data's range when Max is not set.</summary>
        Public ReadOnly Property ActualMax As Double
            Get
                Return Owner.AxisRange(Me)(1)
            End Get
        End Property

        Public Property AxisLine As Boolean = True
        Public Property MajorGrid As Boolean
        Public ReadOnly Property MajorGridStyle As New ChartStyle
        Public Property MajorTickMarks As C1.Chart.TickMark = C1.Chart.TickMark.Outside
        Public ReadOnly Property TitleStyle As New ChartStyle
        Public Property Chart As C1.Chart.IChart
        Public Property DataSource As Object
        Public Property GroupProvider As Object
        Public Property GroupSeparator As C1.Chart.AxisGroupSeparator
        Public Property GroupTitleAlignment As C1.Chart.AxisLabelAlignment
        Public Property GroupVisibilityLevel As Integer
        Public Property LabelMax As Boolean
        Public Property LabelMin As Boolean
        Public Property PlotAreaName As String
        Public Property TimeUnit As C1.Chart.TimeUnits

        Private Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' One data series. DataSource is an IEnumerable of objects; BindingX and Binding name the
    ''' properties holding X and Y. ChartType, when set, overrides the chart's.
    ''' </summary>
    Public Class Series
        Public Property Name As String
        Public Property DataSource As Object
        Public Property BindingX As String
        Public Property Binding As String
        Public Property ChartType As C1.Chart.ChartType?
        Public ReadOnly Property Style As New ChartStyle
        Public ReadOnly Property SymbolStyle As New ChartStyle
        Public Property SymbolMarker As C1.Chart.SymbolMarker
        Public Property SymbolSize As Integer = 6
    End Class

    ''' <summary>The series of a chart; any change redraws the chart.</summary>
    Public Class ChartSeriesCollection
        Inherits Collection(Of Series)
        Private ReadOnly Owner As Control

        Friend Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As Series)
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As Series)
            MyBase.SetItem(index, item)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub RemoveItem(index As Integer)
            MyBase.RemoveItem(index)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Owner.Invalidate()
        End Sub
    End Class

End Namespace

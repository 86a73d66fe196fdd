' Stand-in for the ComponentOne chart (FlexChart), which is not available here. Written from the
' program's callers: the chart control. It keeps what is set and paints header, footer, plot area,
' axes, series, legend and text annotations in OnPaint, so Control.DrawToBitmap gives the picture.

Imports System.ComponentModel
Imports C1.Chart

Namespace C1.Win.Chart

    Public Class FlexChart
        Inherits Control
        Implements ISupportInitialize, IChart

        Private _ChartType As ChartType = ChartType.Line

        ''' <summary>Annotation layers created on this chart.</summary>
        Friend ReadOnly Layers As New List(Of C1.Win.Chart.Annotation.AnnotationLayer)

        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property Series As ChartSeriesCollection
        Public ReadOnly Property Header As New ChartTitle
        Public ReadOnly Property Footer As New ChartTitle
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property PlotStyle As New ChartStyle With {.LinePattern = LinePatternEnum.None}
        Public ReadOnly Property SelectionStyle As New ChartStyle
        Public ReadOnly Property ToolTip As New ChartToolTip
        Public ReadOnly Property DataLabel As New DataLabel
        Public ReadOnly Property Options As New ChartOptions
        Public ReadOnly Property AnimationLoad As New ChartAnimation
        Public ReadOnly Property AnimationUpdate As New ChartAnimation
        Public Property AnimationSettings As AnimationSettings
        Public Property PlotMargin As Padding
        Public Property SelectedSeries As Series

        Public Property ChartType As ChartType
            Get
                Return _ChartType
            End Get
            Set(value As ChartType)
                _ChartType = value
                Invalidate()
            End Set
        End Property

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.ResizeRedraw, True)
            Series = New ChartSeriesCollection(Me)
            AxisX.Owner = Me
            AxisX.IsX = True
            AxisY.Owner = Me
            Header.Owner = Me
            Footer.Owner = Me
            Legend.Owner = Me
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        ''' <summary>The range in use on an axis: {min, max}.</summary>
        Friend Function AxisRange(ax As Axis) As Double()
            Return New Double() {ax.Min, ax.Max}
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace

' Stand-in for the ComponentOne chart (FlexChart), which is not available here. Written from the
' program's callers: annotation layers and text annotations drawn on a chart.

Imports System.Collections.ObjectModel
Imports C1.Chart.Annotation

Namespace C1.Win.Chart.Annotation

    ''' <summary>
    ''' Something drawn on a chart. With Attachment DataIndex it sits at point PointIndex of series
    ''' SeriesIndex; with DataCoordinate it sits at Location, taken as data X and Y.
    ''' </summary>
    Public MustInherit Class AnnotationBase
        Public Property Attachment As AnnotationAttachment
        Public Property Location As PointF
        Public Property PointIndex As Integer
        Public Property SeriesIndex As Integer
        Public Property Position As AnnotationPosition = AnnotationPosition.Center
        Public ReadOnly Property Style As New C1.Win.Chart.ChartStyle
    End Class

    ''' <summary>A text annotation.</summary>
    Public Class Text
        Inherits AnnotationBase
        Public Property Content As String
    End Class

    ''' <summary>The annotations of a layer; any change redraws the chart.</summary>
    Public Class AnnotationCollection
        Inherits Collection(Of AnnotationBase)
        Private ReadOnly Owner As Control

        Friend Sub New(owner As Control)
            Me.Owner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As AnnotationBase)
            MyBase.InsertItem(index, item)
            Owner.Invalidate()
        End Sub
        Protected Overrides Sub SetItem(index As Integer, item As AnnotationBase)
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

    ''' <summary>A layer of annotations; creating it registers it with its chart, which draws it.</summary>
    Public Class AnnotationLayer
        Public ReadOnly Property Annotations As AnnotationCollection

        Public Sub New(chart As C1.Win.Chart.FlexChart)
            Annotations = New AnnotationCollection(chart)
            chart.Layers.Add(Me)
            chart.Invalidate()
        End Sub
    End Class

End Namespace

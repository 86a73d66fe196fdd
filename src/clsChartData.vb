Option Explicit On

''' <summary>
''' One point of a chart series; the charts bind to X and Y by name, and Tag (the reach number)
''' shows in the tooltip.
''' </summary>
Public Class clsChartData

    Public Property X As Double
    Public Property Y As Double
    Public Property Tag As Object

    Public Sub New(ByVal X As Double, ByVal Y As Double, ByVal Tag As Object)
        Me.X = X
        Me.Y = Y
        Me.Tag = Tag
    End Sub

End Class

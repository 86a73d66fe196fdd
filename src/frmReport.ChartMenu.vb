Option Strict Off
Option Explicit On

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the chart that Show Graph draws over a table, so the table shows again. It is
    ''' called before a table is rebuilt, since the chart would no longer match it.
    ''' </summary>
    Private Sub HideChart()
        If ThisChart Is Nothing Then Exit Sub
        ThisChart.Parent.Controls.Remove(ThisChart)
        ThisChart.Dispose()
        ThisChart = Nothing
    End Sub

#Region "Chart context menu"
    Private Sub mnuReturn_Click(sender As Object, e As EventArgs) Handles mnuReturn.Click
        HideChart()
    End Sub

    Private Sub mnuGraphOptions_Click(sender As Object, e As EventArgs) Handles mnuGraphOptions.Click
        SetGraphOptions()
    End Sub

    ''' <summary>
    ''' Draws the table under the menu as a chart over it (ThisChart, named chtGrid so that its
    ''' menu offers Return to Spreadsheet): each column with numbers right of the River Mile column
    ''' becomes a series against river mile.
    ''' </summary>
    Private Sub mnuShowGraph_Click(sender As Object, e As EventArgs) Handles mnuShowGraph.Click
        Try
            Dim fg As MyFlexGrid = If(TypeOf sender Is MyFlexGrid, sender, mnuPopup.SourceControl)
            Dim XCol As Integer = -1
            For c As Integer = fg.Cols.Count - 1 To 0 Step -1
                If CStr(fg.Item(0, c)) Like "*River*Mile*" Then XCol = c
            Next
            If XCol = -1 Then Exit Sub
            HideChart()
            ThisChart = New C1.Win.Chart.FlexChart
            With ThisChart
                .Name = "chtGrid"
                .Bounds = fg.Bounds
                .Anchor = fg.Anchor
                .ContextMenuStrip = mnuPopup
                .ChartType = C1.Chart.ChartType.LineSymbols
            End With
            SetupChart(ThisChart, TabMain.SelectedTab.Text, "River Mile", "")
            SetupChartContextMenu(ThisChart, False, False)
            ThisChart.AxisX.Reversed = True
            For c As Integer = XCol + 1 To fg.Cols.Count - 1
                Dim Points As New List(Of clsChartData)
                For r As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                    If IsNumeric(fg.Item(r, XCol)) AndAlso IsNumeric(fg.Item(r, c)) Then Points.Add(New clsChartData(fg.Item(r, XCol), fg.Item(r, c), fg.Item(r, 0)))
                Next
                If Points.Count > 0 Then
                    ThisChart.Series.Add(New C1.Win.Chart.Series With {.Name = CStr(fg.Item(0, c)).Replace(vbCrLf, " "), .DataSource = Points, .BindingX = "X", .Binding = "Y"})
                End If
            Next
            fg.Parent.Controls.Add(ThisChart)
            ThisChart.BringToFront()
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ' Graph on a table's own right-click menu.
    Private Sub fg_BeforeContextMenu(sender As Object, e As ContextMenuEventArgs) Handles fgSummary.BeforeContextMenu, fgDetails.BeforeContextMenu, fgPartition.BeforeContextMenu, fgCalibration.BeforeContextMenu
        If e.ContextMenuType = ContextMenuEventArgs.ContextMenuTypeEnum.Graph Then mnuShowGraph_Click(sender, EventArgs.Empty)
    End Sub
#End Region

End Class

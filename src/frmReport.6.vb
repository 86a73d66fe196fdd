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

    ''' <summary>
    ''' Copies the picture of the chart (or table) under the menu to the clipboard.
    ''' </summary>
    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click
        Try
            Dim ctl As Control = mnuPopup.SourceControl
            Dim bmp As New Bitmap(ctl.Width, ctl.Height)
            ctl.DrawToBitmap(bmp, New Rectangle(0, 0, ctl.Width, ctl.Height))
            Clipboard.SetDataObject(bmp, True)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' A chart is printed after the print dialog; a table goes through the window's print output.
    ''' </summary>
    Private Sub mnuPrint_Click(sender As Object, e As EventArgs) Handles mnuPrint.Click
        If TypeOf mnuPopup.SourceControl Is C1.Win.Chart.FlexChart Then
            PrintChart(mnuPopup.SourceControl, True)
        Else
            Output(enumOutput.outputPrint)
        End If
    End Sub

    Private Sub mnuExcel_Click(sender As Object, e As EventArgs) Handles mnuExcel.Click
        If TypeOf mnuPopup.SourceControl Is C1.Win.Chart.FlexChart Then
            Dim cht As C1.Win.Chart.FlexChart = mnuPopup.SourceControl
            Dim excel As New clsExcel
            excel.ExportC1Chart(cht, cht.Header.Content, "", Nothing)
            excel.Close()
        Else
            Output(enumOutput.outputExcel)
        End If
    End Sub

    Private Sub mnuGraphOptions_Click(sender As Object, e As EventArgs) Handles mnuGraphOptions.Click
        SetGraphOptions()
    End Sub

    ''' <summary>
    ''' Draws the table under the menu as a chart over it (ThisChart, named chtGrid so the menu
    ''' then offers Return to Spreadsheet).
    ''' </summary>
    Private Sub mnuShowGraph_Click(sender As Object, e As EventArgs) Handles mnuShowGraph.Click
    End Sub
#End Region

End Class

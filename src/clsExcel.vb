Option Explicit On
Imports OfficeOpenXml

''' <summary>
''' Excel export of a chart's data (frmReport "Send to Excel" of a single chart). Each exported
''' chart becomes one worksheet; Close saves the workbook.
''' </summary>
Public Class clsExcel

    Public Sub New()
    End Sub

    Public Sub ExportC1Chart(ByVal Chart As C1.Win.Chart.FlexChart, ByVal Title As String, ByVal FileName As String, ByVal Sheet As Object)
    End Sub

    Public Sub Close()
    End Sub

End Class

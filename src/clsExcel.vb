Option Explicit On
Imports OfficeOpenXml

''' <summary>
''' An Excel workbook written with EPPlus: each exported chart (or table, from frmPrint) is one
''' worksheet, and Close saves the workbook, asking for the file name when none was given.
''' </summary>
Public Class clsExcel

    Private Package As ExcelPackage
    Private FileName As String = ""

    Public Sub New()
        Package = New ExcelPackage
    End Sub

    '**********************************************************************
    '*  ExportC1Chart	()
    '*		Writes a chart's data to a worksheet: the title, then an X and a Y column per series.
    '*		FileName "" leaves the choice of file to Close; Sheet Nothing adds a new worksheet.
    '**********************************************************************
    Public Sub ExportC1Chart(ByVal Chart As C1.Win.Chart.FlexChart, ByVal Title As String, ByVal FileName As String, ByVal Sheet As Object)
        Try
            If FileName <> "" Then Me.FileName = FileName
            Dim ws As ExcelWorksheet = If(Sheet Is Nothing, AddSheet(Title), CType(Sheet, ExcelWorksheet))
            ' A chart added to a sheet that has rows goes one blank row under them.
            Dim Row As Integer = If(ws.Dimension Is Nothing, 1, ws.Dimension.End.Row + 2)
            ws.Cells(Row, 1).Value = Title
            ws.Cells(Row, 1).Style.Font.Bold = True
            For Each Values() As Object In ChartData(Chart)
                Row += 1
                WriteRow(ws, Row, Values)
            Next
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  Close	()
    '*		Saves the workbook (when it has a sheet) and lets it go.
    '**********************************************************************
    Public Sub Close()
        Try
            If Package Is Nothing Then Exit Sub
            If Package.Workbook.Worksheets.Count > 0 Then
                If FileName = "" Then
                    Using dlg As New SaveFileDialog
                        dlg.Title = "Send to Excel"
                        dlg.Filter = "Excel Workbooks (*.xlsx)|*.xlsx|All Files (*.*)|*.*"
                        dlg.DefaultExt = "xlsx"
                        dlg.FileName = Package.Workbook.Worksheets(1).Name & ".xlsx"
                        If dlg.ShowDialog() = DialogResult.OK Then FileName = dlg.FileName
                    End Using
                End If
                If FileName <> "" Then
                    ' The save dialog has already asked before an existing file is replaced.
                    If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
                    Package.SaveAs(New IO.FileInfo(FileName))
                End If
            End If
            Package.Dispose()
            Package = Nothing
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    '**********************************************************************
    '*  AddSheet	()
    '*		Adds a worksheet named after Title. Excel names hold at most 31 characters, none of
    '*		: \ / ? * [ ], and must differ, so "Branch 2/3" becomes "Branch 2_3" and a repeat
    '*		gets " (2)".
    '**********************************************************************
    Friend Function AddSheet(ByVal Title As String) As ExcelWorksheet
        Dim Name As String = Title
        For i As Integer = 0 To ":\/?*[]".Length - 1
            Name = Name.Replace(":\/?*[]"(i), "_")
        Next
        Name = Name.Trim
        If Name = "" Then Name = "Sheet" & Package.Workbook.Worksheets.Count + 1
        If Name.Length > 31 Then Name = Name.Substring(0, 31)
        Dim Unique As String = Name
        Dim n As Integer = 1
        Do While Package.Workbook.Worksheets(Unique) IsNot Nothing
            n += 1
            Unique = Left(Name, 31 - (" (" & n & ")").Length) & " (" & n & ")"
        Loop
        Return Package.Workbook.Worksheets.Add(Unique)
    End Function

    '**********************************************************************
    '*  WriteRow	()
    '*		Writes one row of cells; text that reads as a number is stored as a number.
    '**********************************************************************
    Friend Shared Sub WriteRow(ByVal ws As ExcelWorksheet, ByVal Row As Integer, ByVal Values() As Object)
        For c As Integer = 0 To Values.Length - 1
            Dim Value As Object = Values(c)
            Dim Number As Double
            If TypeOf Value Is String AndAlso Double.TryParse(Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, Number) Then Value = Number
            If Value IsNot Nothing AndAlso CStr(Value) <> "" Then ws.Cells(Row, c + 1).Value = Value
        Next
    End Sub

    '**********************************************************************
    '*  ChartData	()
    '*		A chart's data as rows: a heading row (the X axis title and the series name for each
    '*		series), then one row per point with an X and a Y cell per series.
    '**********************************************************************
    Friend Shared Function ChartData(ByVal Chart As C1.Win.Chart.FlexChart) As List(Of Object())
        Dim Rows As New List(Of Object())
        Dim NumSeries As Integer = Chart.Series.Count
        Dim Heading(NumSeries * 2 - 1) As Object
        Rows.Add(Heading)
        For s As Integer = 0 To NumSeries - 1
            With Chart.Series(s)
                Heading(s * 2) = IIf(Chart.AxisX.Title = "", "X", Chart.AxisX.Title)
                Heading(s * 2 + 1) = IIf(.Name = "", "Series " & s + 1, .Name)
                If .DataSource Is Nothing Then Continue For
                Dim Row As Integer = 1
                For Each Item As Object In .DataSource
                    If Rows.Count <= Row Then
                        Dim NewRow(NumSeries * 2 - 1) As Object
                        Rows.Add(NewRow)
                    End If
                    Rows(Row)(s * 2) = CallByName(Item, IIf(.BindingX = "", "X", .BindingX), CallType.Get)
                    Rows(Row)(s * 2 + 1) = CallByName(Item, IIf(.Binding = "", "Y", .Binding), CallType.Get)
                    Row += 1
                Next
            End With
        Next
        Return Rows
    End Function

End Class

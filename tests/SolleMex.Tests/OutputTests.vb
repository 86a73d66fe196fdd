Imports OfficeOpenXml

''' <summary>
''' Reports and their destinations on the sample project: the report grid, print preview of the
''' input reports, text file, Excel, the printer, multiple reports, report options and the results
''' window's output. The dialogs the program shows are answered as a user would, by a timer.
''' </summary>
Public Class OutputTests
    Implements IDisposable

    Private Shared ReadOnly SamplePath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample.sag")
    Private ReadOnly Main As New frmMain
    Private ReadOnly Answers As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly Answered As New List(Of Form)
    Private ReadOnly Unexpected As New List(Of String)
    Private ReadOnly Tmr As New Timer With {.Interval = 100}
    Private ReadOnly TempDir As String = IO.Path.Combine(IO.Path.GetTempPath, "OutputTests" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(TempDir)
        ' Each answer goes to the next dialog shown when it is the dialog expected; any other (an
        ' error message) is closed and noted. The answer runs after the tick, so a dialog it opens
        ' gets its answer too.
        AddHandler Tmr.Tick, Sub()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible And x IsNot Main And Not Answered.Contains(x) And Not TypeOf x Is frmReport)
                                 If f Is Nothing Then Exit Sub
                                 Answered.Add(f)
                                 If Answers.Count = 0 OrElse Not Answers.Peek.Key(f) Then
                                     Unexpected.Add(f.Text & " " & f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f))
                                     f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                                 Else
                                     Dim Act As Action(Of Form) = Answers.Dequeue().Value
                                     Main.BeginInvoke(Sub() Act(f))
                                 End If
                             End Sub
        Tmr.Start()
        Main.Show()
        ' The project a test before has changed is not to be saved.
        ThisProject.ProjectData.Modified = False
        Main.mnuFileMRU_Click(1, SamplePath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Dispose()
        ' Disposed rather than closed: closing the main window would ask to save.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        IO.Directory.Delete(TempDir, True)
        Assert.True(Unexpected.Count = 0, String.Join(vbLf, Unexpected))
    End Sub

    Private Sub Answer(Expected As Func(Of Form, Boolean), Act As Action(Of Form))
        Answers.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Expected, Act))
    End Sub

    Private Sub Answer(Of T As Form)(Act As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) Act(f))
    End Sub

    ''' <summary>A dialog's button pressed.</summary>
    Private Shared Function Button(f As Form, Text As String) As Button
        Return f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = Text)
    End Function

    ''' <summary>A save dialog: the file name typed and Save pressed.</summary>
    Private Sub AnswerSave(FileName As String)
        Answer(Function(f) Button(f, "Save") IsNot Nothing,
               Sub(f)
                   f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                   Button(f, "Save").PerformClick()
               End Sub)
    End Sub

    ''' <summary>A print preview: its pages counted and the preview closed.</summary>
    Private Sub AnswerPreview(Pages As List(Of Integer), Names As List(Of String))
        Answer(Of MyPrintPreviewDialog)(Sub(f)
                            Dim Doc = f.Document
                            Dim Ctrl As New Printing.PreviewPrintController
                            Doc.PrintController = Ctrl
                            Doc.Print()
                            Doc.PrintController = Nothing
                            Pages.Add(Ctrl.GetPreviewPageInfo.Length)
                            Names.Add(Doc.DocumentName)
                            f.Close()
                        End Sub)
    End Sub

    Private Function Report(Reports() As clsProject.enumReports) As MyFlexGrid
        Dim Grid As New MyFlexGrid
        ThisProject.BuildReport(Reports, Grid, enumOutput.outputNone, 0, Main)
        Return Grid
    End Function

    <Fact>
    Public Sub StructureReportListsEachBranchAndReach()
        Dim Grid = Report({clsProject.enumReports.StructureInput})
        With ThisProject.ProjectData
            Assert.Matches("^Reach\s+No\.$", Grid(0, 0))
            ' Per branch: a blank row, the branch heading, its reaches and the row after its mouth.
            Dim Rows As Integer = 1
            For b As Integer = 1 To .NumBranches
                Rows += 3 + .Branch(b).NumReaches
            Next
            Assert.Equal(Rows, Grid.Rows.Count)
            Assert.Equal("_Branch 1:  " & .Branch(1).Name, Grid(2, 1))
            Assert.Equal(CStr(.Branch(1).USReach), Grid(3, 0))
            Assert.Equal(.Reach(.Branch(1).USReach).Name, Grid(3, 1))
        End With
    End Sub

    <Fact>
    Public Sub EachInputReportOpensInPrintPreview()
        Dim Pages As New List(Of Integer), Names As New List(Of String)
        Dim Items = {Main.msReportsGeneral, Main.msReportsBranch, Main.msReportsReach, Main.msReportsGeometry, Main.msReportsFlow, Main.msReportsWQ, Main.msReportsIntakes, Main.msReportsDecay, Main.msReportsReaer, Main.msReportsAll}
        For Each Item In Items
            AnswerPreview(Pages, Names)
            Item.PerformClick()
        Next
        Assert.Equal({"General Settings Report", "Branch/Headwater Data Report", "Model Reach Structure", "Stream Geometry", "Stream Flow & Velocity", "Water Quality Input", "Water Intake & Wastewater Discharge Summary", "Rates: BOD, TNH3, Arbitrary Substance (Base e at 20°C)", "Rates: Reaeration, SOD, Net P/R (Base e at 20°C)", "All Input Data"}, Names)
        Assert.All(Pages, Sub(n) Assert.InRange(n, 1, 5))
    End Sub

    <Fact>
    Public Sub InputDataGoesToTextFileAndExcel()
        Dim TextFile = IO.Path.Combine(TempDir, "input.txt"), ExcelFile = IO.Path.Combine(TempDir, "input.xlsx")
        AnswerSave(TextFile)
        Main.msFileText.PerformClick()
        AnswerSave(ExcelFile)
        Main.msFileExcel.PerformClick()

        Dim FirstReach = ThisProject.ProjectData.Reach(ThisProject.ProjectData.Branch(1).USReach)
        Dim Lines = IO.File.ReadAllLines(TextFile)
        Dim Title = Array.IndexOf(Lines, "Model Reach Structure")
        Assert.True(Title > 0)
        Assert.Equal("Reach No." & vbTab & "Reach Name", String.Join(vbTab, Lines(Title + 1).Split(vbTab).Take(2)))
        Assert.Contains(vbTab & "Branch 1:  " & ThisProject.ProjectData.Branch(1).Name, Lines)

        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            ' One sheet per table: the general settings tables, the branch tables, then one per report.
            Dim ws = Pkg.Workbook.Worksheets("Model Reach Structure")
            Assert.Equal("Model Reach Structure", ws.Cells(1, 1).Value)
            Assert.Equal("Reach|No.".Replace("|", " "), ws.Cells(2, 1).Value)
            Assert.Equal(CDbl(ThisProject.ProjectData.Branch(1).USReach), ws.Cells(5, 1).Value)
            Assert.Equal(FirstReach.Name, ws.Cells(5, 2).Value)
            Assert.Equal("Dam Reach Data", Pkg.Workbook.Worksheets(1).Name)
        End Using
    End Sub

    <Fact>
    Public Sub PrintSendsPagesToThePrinter()
        ' The stand-in printer (CUPS-PDF) writes each job to ~/PDF.
        Dim Dir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Before = If(IO.Directory.Exists(Dir), IO.Directory.GetFiles(Dir).Length, 0)
        Main.msFilePrint.PerformClick()
        Dim Waited = 0
        Do While Waited < 200 AndAlso If(IO.Directory.Exists(Dir), IO.Directory.GetFiles(Dir).Length, 0) = Before
            Threading.Thread.Sleep(100) : Waited += 1
        Loop
        Assert.True(IO.Directory.GetFiles(Dir).Length > Before)
    End Sub

    <Fact>
    Public Sub MultipleReportsCombineIntoOneFile()
        Dim TextFile = IO.Path.Combine(TempDir, "multiple.txt")
        Answer(Of frmMultipleReports)(Sub(f)
                            With f
                                For i = 0 To .lstReports.Items.Count - 1
                                    .lstReports.SetItemChecked(i, i = 2 Or i = 6)
                                Next
                                .chkCombine.Checked = True
                                .OutputTo = enumOutput.outputFile
                                .btnOK.PerformClick()
                            End With
                        End Sub)
        AnswerSave(TextFile)
        Main.tsBtnMult.PerformClick()
        Dim Lines = IO.File.ReadAllLines(TextFile)
        Assert.Contains("Model Reach Structure", Lines)
        Assert.Contains("Water Intake & Wastewater Discharge Summary", Lines)
        ' One document: the file name line closes it once.
        Assert.Single(Lines, Function(l) l.StartsWith("Filename: "))
    End Sub

    <Fact>
    Public Sub ReportOptionsChangeThePrintedHeadings()
        Answer(Of frmReportOptions)(Sub(f)
                            With f
                                .chkLinked.Checked = False
                                .txtHeading0.Text = "Upper Creek study"
                                .txtHeading1.Text = ""
                                .txtHeading2.Text = "  "
                                .txtHeading3.Text = "Draft"
                                .chkPrintHeader.Checked = True
                                .btnOK.PerformClick()
                            End With
                        End Sub)
        Main.msReportsOptions.PerformClick()
        Assert.False(ThisProject.ProjectData.ReportHeadingLinked)

        Dim TextFile = IO.Path.Combine(TempDir, "headings.txt")
        Answer(Of frmMultipleReports)(Sub(f)
                            With f
                                For i = 0 To .lstReports.Items.Count - 1
                                    .lstReports.SetItemChecked(i, i = 2)
                                Next
                                .OutputTo = enumOutput.outputFile
                                .btnOK.PerformClick()
                            End With
                        End Sub)
        AnswerSave(TextFile)
        Main.msReportsMultiple.PerformClick()
        ' Blank headings are left out.
        Assert.Equal({"Upper Creek study", "Draft", "", "Model Reach Structure"}, IO.File.ReadAllLines(TextFile).Take(4))
    End Sub

    <Fact>
    Public Sub PageSetupShowsThePreviewAgain()
        Dim Pages As New List(Of Integer), Names As New List(Of String)
        Answer(Of MyPrintPreviewDialog)(Sub(f) f.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "&Page Setup...").PerformClick())
        Answer(Function(f) f.Text = "Page Setup", Sub(f) Button(f, "OK").PerformClick())
        AnswerPreview(Pages, Names)
        Main.msReportsReach.PerformClick()
        Assert.Equal({"Model Reach Structure"}, Names)
    End Sub

    <Fact>
    Public Sub ResultsGoToExcelWithTheirGraphs()
        Main.msModelRun.PerformClick()
        Dim Results = Application.OpenForms.OfType(Of frmReport).Single
        Dim ExcelFile = IO.Path.Combine(TempDir, "results.xlsx")
        Answer(Of frmPrintOptions)(Sub(f)
                            With f
                                .optAllTabs.Checked = True
                                .chkAllGraphs.Checked = True
                                .btnOK.PerformClick()
                            End With
                        End Sub)
        AnswerSave(ExcelFile)
        Results.msFileSendToExcel.PerformClick()
        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            Dim Names = Pkg.Workbook.Worksheets.Select(Function(w) w.Name).ToList
            Assert.Equal("Dissolved Oxygen Summary", Names(0))
            Assert.Contains(Names, Function(n) n.StartsWith("Tabular Results"))
            ' A graph's sheet holds its data: X and Y columns under the series names.
            Dim Graph = Pkg.Workbook.Worksheets.First(Function(w) w.Name.StartsWith("All Branches--"))
            Assert.IsType(Of Double)(Graph.Cells(3, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub OneGraphGoesToExcelAsItsData()
        Main.msModelRun.PerformClick()
        Dim Results = Application.OpenForms.OfType(Of frmReport).Single
        Results.TabMain.SelectedIndex = 3
        Dim ExcelFile = IO.Path.Combine(TempDir, "graph.xlsx")
        Answer(Of frmPrintOptions)(Sub(f) f.btnOK.PerformClick())
        AnswerSave(ExcelFile)
        Results.msFileSendToExcel.PerformClick()
        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            Dim ws = Pkg.Workbook.Worksheets(1)
            Assert.Equal(Results.chtData.Series(0).Name, ws.Cells(2, 2).Value)
            Dim Points = CType(Results.chtData.Series(0).DataSource, IEnumerable(Of clsChartData)).ToList
            Assert.Equal(Points(0).X, ws.Cells(3, 1).Value)
            Assert.Equal(Points(0).Y, ws.Cells(3, 2).Value)
        End Using
    End Sub

End Class

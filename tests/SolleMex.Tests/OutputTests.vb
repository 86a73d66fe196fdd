Imports OfficeOpenXml

''' <summary>
''' Reports of the sample project and their destinations. The dialogs the program shows are
''' answered by a timer, as a user would; any other dialog (an error message) fails the test.
''' </summary>
Public Class OutputTests
    Implements IDisposable

    ''' <summary>
    ''' The main window every test drives; Dispose disposes it with the other open forms instead of
    ''' closing it.
    ''' </summary>
    Private ReadOnly Main As New frmMain
    ''' <summary>
    ''' Each queued answer pairs a test that recognises a dialog with the action that answers it;
    ''' they are used strictly in order, one per dialog, so a test queues them in the order its
    ''' dialogs will appear.
    ''' </summary>
    Private ReadOnly Answers As New Queue(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    ''' <summary>
    ''' Answered stops a form from being handled on two ticks; Unexpected gathers a line per dialog
    ''' that no answer matched, and Dispose fails the test when it is not empty.
    ''' </summary>
    Private ReadOnly Answered As New List(Of Form), Unexpected As New List(Of String)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, inside the message loop of any modal dialog, so a
    ''' dialog shown by a PerformClick is answered while that click is still waiting for it.
    ''' </summary>
    Private ReadOnly Tmr As New Timer With {.Interval = 100}
    ''' <summary>
    ''' A folder of its own per test instance, named by a GUID in 32-digit form without hyphens;
    ''' saved files go here and Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath, Guid.NewGuid.ToString("N"))).FullName

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets a fresh main window, timer,
    ''' answer queue and freshly opened sample project.
    ''' </summary>
    Public Sub New()
        AddHandler Tmr.Tick, Sub()
                                 ' The last matching form in OpenForms is the most recently
                                 ' opened, so a dialog opened from another dialog is handled
                                 ' before its parent; results windows and the main window are
                                 ' never answered.
                                 Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) Not x.InvokeRequired AndAlso x.Visible And x IsNot Main And Not Answered.Contains(x) And Not TypeOf x Is frmReport)
                                 If f Is Nothing Then Exit Sub
                                 Answered.Add(f)
                                 ' With no answer queued, or a head answer whose test rejects this
                                 ' form, the dialog counts as unexpected and the head answer stays
                                 ' queued for a later dialog.
                                 If Answers.Count = 0 OrElse Not Answers.Peek.Key(f) Then
                                     ' The private field is read by reflection; where the form has
                                     ' no such field the null-conditional yields Nothing and only
                                     ' the caption is kept.
                                     Unexpected.Add(f.Text & " " & f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f))
                                     ' Closing after the tick returns ends the dialog's modal
                                     ' loop, so the click that showed it returns and the test goes
                                     ' on.
                                     f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
                                 Else
                                     ' Run after the tick, so that a dialog the answer opens is answered too.
                                     Dim Act = Answers.Dequeue().Value
                                     ' The answer is dequeued now, before it runs, so a dialog its
                                     ' action opens is checked against the next answer in the
                                     ' queue.
                                     Main.BeginInvoke(Sub() Act(f))
                                 End If
                             End Sub
        ' Started before the sample is opened, so a dialog shown while it is read is caught too.
        Tmr.Start()
        Main.Show()
        ' As at the program's start: no project open (a test before has left one).
        ThisProject.ProjectData.Modified = False
        ' With no file name and no changes, opening the sample below does not ask to save a
        ' project a test before left open.
        modDosag.FileName = ""
        Main.mnuFileMRU_Click(1, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "sample.sag"))
    End Sub

    ''' <summary>
    ''' Runs after each test: the timer goes first so no tick answers a form while the forms are
    ''' disposed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Tmr.Dispose()
        ' Disposed, not closed: closing the main window would ask to save.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            f.Dispose()
        Next
        IO.Directory.Delete(Dir, True)
        ' Asserted last, so the forms and the folder are cleaned up even when it fails; each
        ' unexpected dialog is on a line of its own in the message.
        Assert.True(Unexpected.Count = 0, String.Join(vbLf, Unexpected))
    End Sub

    ''' <summary>
    ''' Without Expected, any form of type T matches; with T as Form, any dialog at all would match,
    ''' so the save and page setup answers pass their own test.
    ''' </summary>
    Private Sub Answer(Of T As Form)(Act As Action(Of T), Optional Expected As Func(Of Form, Boolean) = Nothing)
        Answers.Enqueue(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(If(Expected, Function(f) TypeOf f Is T), Sub(f) Act(f)))
    End Sub

    ''' <summary>
    ''' Looks only among the form's direct child controls for exact text, and gives Nothing when
    ''' none matches, which lets it serve as a test that a form is the save dialog.
    ''' </summary>
    Private Shared Function Button(f As Form, Text As String) As Button
        Return f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = Text)
    End Function

    ''' <summary>The save dialog: the file name typed and Save pressed. Returns the path.</summary>
    Private Function AnswerSave(Name As String) As String
        ' The path is returned before the dialog appears, so the caller knows where to read the
        ' file once the click returns.
        Dim Path = IO.Path.Combine(Dir, Name)
        Answer(Of Form)(Sub(f)
                            ' The file name box is the first combo box that is not a drop-down
                            ' list.
                            f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = Path
                            Button(f, "Save").PerformClick()
                        End Sub, Function(f) Button(f, "Save") IsNot Nothing)
        Return Path
    End Function

    ''' <summary>The print preview: its pages counted and the preview closed.</summary>
    Private Sub AnswerPreview(Pages As List(Of String))
        ' Printing through a PreviewPrintController renders the pages without a printer; the entry
        ' records the document name and the page count, joined by "|".
        Answer(Of MyPrintPreviewDialog)(Sub(f)
                                            Dim Ctrl As New Printing.PreviewPrintController
                                            f.Document.PrintController = Ctrl
                                            f.Document.Print()
                                            Pages.Add(f.Document.DocumentName & "|" & Ctrl.GetPreviewPageInfo.Length)
                                            f.Close()
                                        End Sub)
    End Sub

    <Fact>
    Public Sub StructureReportListsEachBranchAndReach()
        Dim Grid As New MyFlexGrid
        ' With no output, BuildReport only fills the grid.
        ThisProject.BuildReport({clsProject.enumReports.StructureInput}, Grid, enumOutput.outputNone, 0, Main)
        With ThisProject.ProjectData
            Assert.Matches("^Reach\s+No\.$", Grid(0, 0))
            ' Per branch: a blank row, the branch heading, its reaches and the row past its mouth.
            Assert.Equal(1 + Enumerable.Range(1, .NumBranches).Sum(Function(b) 3 + .Branch(b).NumReaches), Grid.Rows.Count)
            ' For branches of 5 and 1 reaches the count above is 1 + (3 + 5) + (3 + 1) = 13 rows,
            ' with the first branch's heading on row 2 and its upstream reach on row 3.
            Assert.Equal("_Branch 1:  " & .Branch(1).Name, Grid(2, 1))
            Assert.Equal(.Reach(.Branch(1).USReach).Name, Grid(3, 1))
        End With
        ' The calibration data report lists the observed columns; reach 5 has an observed DO.
        Dim Cal As New MyFlexGrid
        ThisProject.BuildReport({clsProject.enumReports.CalibrationInput}, Cal, enumOutput.outputNone, 0, Main)
        Assert.Equal(13, Cal.Cols.Count)
        ' Row 7, column 7 holds reach 5's observed DO, written with two decimals.
        Assert.Equal("6.80", Cal(7, 7))
        ' Under a comma-decimal culture a fraction is kept: the North Fork's headwater DO of 7.5
        ' and a scale factor of 1.5.
        Dim Culture = Threading.Thread.CurrentThread.CurrentCulture
        ' de-DE writes a comma as the decimal sign; the Finally puts back the culture and the CBOD
        ' scale factor so later tests see neither change.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim WQ As New MyFlexGrid
            ThisProject.BuildReport({clsProject.enumReports.WaterQualityInput}, WQ, enumOutput.outputNone, 0, Main)
            Assert.Equal("7,50", WQ(11, 5))
            ThisProject.ProjectData.ScaleFactor.CBOD = 1.5
            Assert.Equal("1,50", ThisProject.GetReportSF(enumReportVars.CBODInput))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
            ThisProject.ProjectData.ScaleFactor.CBOD = 1
        End Try
    End Sub

    <Fact>
    Public Sub EachInputReportOpensInPrintPreview()
        Dim Pages As New List(Of String)
        For Each Item In {Main.msReportsGeneral, Main.msReportsBranch, Main.msReportsReach, Main.msReportsGeometry, Main.msReportsFlow, Main.msReportsWQ, Main.msReportsIntakes, Main.msReportsDecay, Main.msReportsReaer, Main.msReportsAll}
            ' Queued before each click, since the click shows the preview modally and returns only
            ' once the answer has closed it.
            AnswerPreview(Pages)
            Item.PerformClick()
        Next
        ' Compared in order, so each menu item must give its own report's name.
        Assert.Equal({"General Settings Report", "Branch/Headwater Data Report", "Model Reach Structure", "Stream Geometry", "Stream Flow & Velocity", "Water Quality Input", "Water Intake & Wastewater Discharge Summary", "Rates: BOD, TNH3, Arbitrary Substance (Base e at 20°C)", "Rates: Reaeration, SOD, Net P/R (Base e at 20°C)", "All Input Data"}, Pages.Select(Function(p) p.Split("|")(0)))
        Assert.All(Pages, Sub(p) Assert.InRange(CInt(p.Split("|")(1)), 1, 4))
    End Sub

    <Fact>
    Public Sub InputDataGoesToTextFileAndExcel()
        ' The two answers are used in order: the text file's save dialog first, then the
        ' workbook's.
        Dim TextFile = AnswerSave("input.txt")
        Main.msFileText.PerformClick()
        Dim ExcelFile = AnswerSave("input.xlsx")
        Main.msFileExcel.PerformClick()

        Dim Lines = IO.File.ReadAllLines(TextFile)
        ' The table's heading row lies directly under the exact title line.
        Dim Title = Array.IndexOf(Lines, "Model Reach Structure")
        Assert.StartsWith("Reach No." & vbTab & "Reach Name" & vbTab, Lines(Title + 1))
        Assert.Contains(vbTab & "Branch 1:  " & ThisProject.ProjectData.Branch(1).Name, Lines)
        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            ' A sheet per table: title, headings, a blank row, the branch, then the reaches.
            Assert.Equal("Dam Reach Data", Pkg.Workbook.Worksheets(1).Name)
            Dim ws = Pkg.Workbook.Worksheets("Model Reach Structure")
            Assert.Equal("Reach No.", ws.Cells(2, 1).Value)
            ' EPPlus reads numeric cells as Double, so the reach number is converted to compare;
            ' row 5 holds the first reach after title, headings, blank row and branch.
            Assert.Equal(CDbl(ThisProject.ProjectData.Branch(1).USReach), ws.Cells(5, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub PrintSendsPagesToThePrinter()
        ' The stand-in printer (CUPS-PDF) writes each job to ~/PDF.
        Dim PdfDir = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' While the folder does not exist the count is 0.
        Dim Count = Function() If(IO.Directory.Exists(PdfDir), IO.Directory.GetFiles(PdfDir).Length, 0)
        Dim Before = Count()
        Main.msFilePrint.PerformClick()
        ' Polls up to 200 times, 100 ms apart, about 20 seconds, for a new file.
        For i = 1 To 200
            If Count() > Before Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(Count() > Before)
    End Sub

    <Fact>
    Public Sub ReportOptionHeadingsTopCombinedReports()
        Answer(Of frmReportOptions)(Sub(f)
                                        f.chkLinked.Checked = False
                                        f.txtHeading0.Text = "Upper Creek study"
                                        ' A heading of only a space is one of the blank headings
                                        ' the output must leave out.
                                        f.txtHeading1.Text = " "
                                        f.txtHeading2.Text = "Draft"
                                        f.chkPrintHeader.Checked = True
                                        f.btnOK.PerformClick()
                                    End Sub)
        Main.msReportsOptions.PerformClick()
        Answer(Of frmMultipleReports)(Sub(f)
                                          For i = 0 To f.lstReports.Items.Count - 1
                                              ' Only the reports at positions 2 and 6 are ticked;
                                              ' every other item is unticked.
                                              f.lstReports.SetItemChecked(i, i = 2 Or i = 6)
                                          Next
                                          f.chkCombine.Checked = True
                                          ' File output brings up the save dialog answered by the
                                          ' next queued answer.
                                          f.OutputTo = enumOutput.outputFile
                                          f.btnOK.PerformClick()
                                      End Sub)
        Dim TextFile = AnswerSave("multiple.txt")
        Main.msReportsMultiple.PerformClick()

        Dim Lines = IO.File.ReadAllLines(TextFile)
        ' Blank headings are left out.
        Assert.Equal({"Upper Creek study", "Draft", "", "Model Reach Structure"}, Lines.Take(4))
        Assert.Contains("Water Intake & Wastewater Discharge Summary", Lines)
        Assert.Single(Lines, Function(l) l.StartsWith("Filename: "))
    End Sub

    <Fact>
    Public Sub ToolbarMultipleReportsOpensOneDialog()
        ' Only one answer is queued, so a second dialog from the toolbar button would be recorded
        ' as unexpected.
        Answer(Of frmMultipleReports)(Sub(f) f.btnCancel.PerformClick())
        ClickToolbar(Main, Main.tsBtnMult)
        Assert.Empty(Unexpected)
    End Sub

    <Fact>
    Public Sub RateThetasSitUnderTheirRates()
        Dim TextFile = AnswerSave("input.txt")
        Main.msFileText.PerformClick()
        Dim Rows = IO.File.ReadAllLines(TextFile).Select(Function(l) l.Split(vbTab)).ToList
        With ThisProject.ProjectData.Theta
            For Each Pair In {("K-NBOD 1/day", .K3d), ("Reaeration Used, 1/day", .K2)}
                Dim Heading = Rows.FindIndex(Function(r) r.Contains(Pair.Item1))
                ' The search starts at the heading row, so it finds the first "Theta" row at or
                ' below that heading.
                Dim Theta = Rows.FindIndex(Heading, Function(r) r(0) = "Theta")
                ' The theta, written with three decimals, must be in the same column as its rate's
                ' heading.
                Assert.Equal(Array.IndexOf(Rows(Heading), Pair.Item1), Array.IndexOf(Rows(Theta), Pair.Item2.ToString("0.000")))
            Next
        End With
    End Sub

    <Fact>
    Public Sub PageSetupShowsThePreviewAgain()
        Dim Pages As New List(Of String)
        ' Three answers in the order they appear: the preview's Page Setup item, the Page Setup
        ' dialog's OK, then the preview shown again, which is counted.
        Answer(Of MyPrintPreviewDialog)(Sub(f) f.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = "&Page Setup...").PerformClick())
        Answer(Of Form)(Sub(f) Button(f, "OK").PerformClick(), Function(f) f.Text = "Page Setup")
        AnswerPreview(Pages)
        Main.msReportsReach.PerformClick()
        Assert.Equal({"Model Reach Structure|1"}, Pages)
    End Sub

    <Fact>
    Public Sub NetworkPrintPreviewsTheDiagram()
        Dim Pages As New List(Of String)
        AnswerPreview(Pages)
        Main.mnuNetworkPrint.PerformClick()
        Assert.Equal({"Network: " & ThisProject.ProjectData.Name & "|1"}, Pages)
    End Sub

    ''' <summary>
    ''' Single fails when the run opens no results window or more than one.
    ''' </summary>
    Private Function Results() As frmReport
        Main.msModelRun.PerformClick()
        Return Application.OpenForms.OfType(Of frmReport).Single
    End Function

    <Fact>
    Public Sub ResultsGoToExcelWithTheirGraphs()
        Answer(Of frmPrintOptions)(Sub(f)
                                       f.optAllTabs.Checked = True
                                       f.chkAllGraphs.Checked = True
                                       f.btnOK.PerformClick()
                                   End Sub)
        Dim ExcelFile = AnswerSave("results.xlsx")
        Results().msFileSendToExcel.PerformClick()
        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            Assert.Equal("Dissolved Oxygen Summary", Pkg.Workbook.Worksheets(1).Name)
            ' A graph's sheet holds its data: the title, then X and Y columns under the series names.
            Dim Graph = Pkg.Workbook.Worksheets.First(Function(w) w.Name.StartsWith("All Branches--"))
            ' Row 3, column 1 holds the first X value, stored as a number.
            Assert.IsType(Of Double)(Graph.Cells(3, 1).Value)
        End Using
    End Sub

    <Fact>
    Public Sub CustomTableOnAFreshSetupShowsTheTickedColumns()
        Try
            ' DeleteSetting throws ArgumentException when the setting is absent, which on a fresh
            ' setup it already is.
            DeleteSetting("DOSAG", "CustomReportVars")
        Catch ex As ArgumentException
        End Try
        Dim Pages As New List(Of String)
        AnswerPreview(Pages)
        Results().msReportCustom.PerformClick()
        Assert.Equal("Custom Table", Pages.Single.Split("|")(0))
    End Sub

    <Fact>
    Public Sub OneGraphGoesToExcelAsItsData()
        Dim Report = Results()
        Report.TabMain.SelectedIndex = 3
        Answer(Of frmPrintOptions)(Sub(f) f.btnOK.PerformClick())
        Dim ExcelFile = AnswerSave("graph.xlsx")
        Report.msFileSendToExcel.PerformClick()
        ' The first point bound to the first series must match row 3 of the sheet, under the
        ' series name in row 2.
        Dim First = CType(Report.chtData.Series(0).DataSource, IEnumerable(Of clsChartData)).First
        Using Pkg As New ExcelPackage(New IO.FileInfo(ExcelFile))
            Dim ws = Pkg.Workbook.Worksheets(1)
            Assert.Equal(Report.chtData.Series(0).Name, ws.Cells(2, 2).Value)
            Assert.Equal(New Object() {First.X, First.Y}, New Object() {ws.Cells(3, 1).Value, ws.Cells(3, 2).Value})
        End Using
    End Sub

    ' All tabs without graphs page through the calibration categories and put that
    ' combo, not the table's, back on its first item.
    <Fact>
    Public Sub AllTablesPutTheCalibrationCategoryBack()
        Dim Report = Results()
        Answer(Of frmPrintOptions)(Sub(f)
                                       f.optAllTabs.Checked = True
                                       f.btnOK.PerformClick()
                                   End Sub)
        ' The returned path is not needed: only the category combo is checked afterwards.
        AnswerSave("tables.txt")
        Report.msFileSendToTextFile.PerformClick()
        Assert.Equal(0, Report.cboCategoryCal.SelectedIndex)
    End Sub

    ' Graph on a results table's menu draws it over the table; Return shows the table.
    <Fact>
    Public Sub TableGraphAndReturn()
        Dim Table = Results().fgSummary
        Table.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(m) m.Text = "&Graph").PerformClick()
        Dim Chart = Table.Parent.Controls.OfType(Of C1.Win.Chart.FlexChart).Single
        Assert.Equal({"Minimum DO (mg/L)"}, Chart.Series.Cast(Of C1.Win.Chart.Series).Select(Function(x) x.Name))
        ' Index 0 of the parent's controls is the front of the z-order, so the chart covers the
        ' table.
        Assert.Same(Chart, Table.Parent.Controls(0))
        Chart.ContextMenuStrip.Items.Cast(Of ToolStripItem).First(Function(m) m.Text = "&Return to Spreadsheet").PerformClick()
        ' Return takes the chart away entirely rather than hiding it.
        Assert.Empty(Table.Parent.Controls.OfType(Of C1.Win.Chart.FlexChart))
        Assert.True(Table.Visible)
    End Sub

End Class

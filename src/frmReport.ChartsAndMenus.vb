' Adds to the report form its chart formatting helpers, a deviation table for the calibration and
' partition views, and the handlers that connect menus, toolbar buttons and option controls to
' drawing, output and report building. FillTableDiff walks each selected branch from its upstream
' reach along DSReach links. For each reach it compares one chosen quantity in the current project
' data against either the measured calibration values or another project version, then appends
' summary statistics. Version, option and legend controls call FillTableDiff and DrawGraph with an
' enumChart value. Report menu items map to clsProject.enumReports values that are passed to
' ThisProject.BuildReport.
Imports C1.Chart
Imports C1.Chart.Annotation
Imports C1.Win.Chart.Annotation

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Groups the report charts' choices: what to display, which labels to draw, whether to use
    ''' monochrome or a coloured background, and the X and Y ranges with their Auto flags.
    ''' </summary>
    Friend Structure GraphOptionsStruct
        Dim Display_computed As Boolean
        Dim Display_calibration As Boolean
        Dim Display_DO_standards As Boolean
        Dim Label_computed_number As Boolean
        Dim Label_calibration_number As Boolean
        Dim Label_DOStd_number As Boolean
        Dim Label_computed_name As Boolean
        Dim Label_calibration_name As Boolean
        Dim Label_DOStd_name As Boolean
        Dim Label_streams As Boolean
        Dim Label_discharges As Boolean
        Dim Label_intakes As Boolean
        Dim Label_tributaries As Boolean
        Dim Label_branches As Boolean
        Dim Label_dams As Boolean
        Dim Display_flyovers As Boolean
        Dim Computed_symbols As Boolean
        Dim Colored_background As Boolean
        Dim Monochrome_plots As Boolean
        Dim AutoX As Boolean
        Dim MinX As Double              'Added from options form
        Dim MaxX As Double              'Added from options form
        Dim AutoY As Boolean
        Dim MinY As Double              'Added from options form
        Dim MaxY As Double              'Added from options form
        Dim Footnote As String
    End Structure

#Region "Charts"
    ''' <summary>
    ''' Identifies which of the form's three charts DrawGraph should redraw.
    ''' </summary>
    Public Enum enumChart
        chtData = 0
        chtCalibration = 1
        chtPartition = 2
    End Enum
    ''' <summary>
    ''' Applies the shared look to a FlexChart: a bold 11 pt title, 10 pt axis titles in the chart's
    ''' own font family, outside tick marks, solid gray major grids and a vertical legend on the
    ''' right. It sets no data or series.
    ''' </summary>
    Private Sub SetupChart(ByVal cht As C1.Win.Chart.FlexChart, ByVal ChartTitle As String, ByVal XTitle As String, ByVal YTitle As String)
        'Basic formatting options for FlexChart
        With cht
            With .Header
                .Content = ChartTitle
                .Style.Font = New Font(cht.Font.FontFamily, 11, FontStyle.Bold)
            End With
            With .AxisX
                .Title = XTitle
                .TitleStyle.Font = New Font(cht.Font.FontFamily, 10)
                .AxisLine = True
                .MajorTickMarks = TickMark.Outside
                .MajorGrid = True
                .MajorGridStyle.LinePattern = LinePatternEnum.Solid
                .MajorGridStyle.StrokeColor = Color.Gray
            End With
            With .AxisY
                .Title = YTitle
                .TitleStyle.Font = New Font(cht.Font.FontFamily, 10)
                .AxisLine = True
                .MajorTickMarks = TickMark.Outside
                .MajorGrid = True
                .MajorGridStyle.LinePattern = LinePatternEnum.Solid
                .MajorGridStyle.StrokeColor = Color.Gray
            End With
            With .PlotStyle
                .LinePattern = LinePatternEnum.None
                .StrokeColor = Color.Black
                ' The plot area is filled with the system tooltip background colour and has no
                ' border line.
                .FillColor = SystemColors.Info
            End With
            With .Legend
                .Position = Position.Right
                .BorderStyle.StrokeColor = Color.Black
                .Orientation = C1.Chart.Orientation.Vertical
            End With
            ' When flyovers are off, the tooltip content is not touched, so any template already
            ' on the chart stays.
            If GraphOptions.Display_flyovers Then .ToolTip.Content = "{seriesName}: (X={X:N2}; Y={Y:N2})"
        End With
    End Sub
    ''' <summary>
    ''' Does a linear search by name and returns the first match. Returns Nothing when no series has
    ''' that name, so callers must check before using the result.
    ''' </summary>
    Private Function GetSeries(ByVal cht As C1.Win.Chart.FlexChart, ByVal SeriesName As String) As C1.Win.Chart.Series
        'Return a reference to a specific Series object
        For Each ser As C1.Win.Chart.Series In cht.Series
            If ser.Name = SeriesName Then Return ser
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Adds a text annotation to the given layer at data coordinate x, sitting on the Y axis'
    ''' actual minimum. Any exception is reported through ErrorMsg and is not passed on to the
    ''' caller.
    ''' </summary>
    Private Sub AddBottomLabel(ByRef cht As C1.Win.Chart.FlexChart, ByRef lyr As AnnotationLayer, ByVal x As Double, ByVal text As String, Optional ByVal clr As Object = Nothing)
        Try
            'Place label at Y minimum
            Dim lbl As New C1.Win.Chart.Annotation.Text
            With lbl
                .Content = text
                .Position = AnnotationPosition.Top                     'Places label at Y.Min; actually it slightly over laps it
                .Attachment = AnnotationAttachment.DataCoordinate
                ' PointF stores Single values, so x and the axis minimum are narrowed from Double
                ' here.
                .Location = New PointF(x, cht.AxisY.ActualMin)
            End With
            With lbl
                ' clr is typed Object so it can be optional; a missing colour becomes black.
                If clr Is Nothing Then clr = Color.Black
                .Style.StrokeColor = clr
            End With
            lyr.Annotations.Add(lbl)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

#Region "Tables"
    ''' <summary>
    ''' When the last table category is selected, item 0 of the variable list cannot be unchecked.
    ''' The first variable therefore always stays in that table.
    ''' </summary>
    Private Sub lstVariables_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstVariables.ItemCheck
        If cboCategoryTable.SelectedIndex = cboCategoryTable.Items.Count - 1 Then
            If e.Index = 0 Then e.NewValue = CheckState.Checked     'Always check the first
        End If
    End Sub
    ''' <summary>
    ''' ItemCheck fires before the new check state is stored, so the table is rebuilt on MouseUp,
    ''' when the list already holds the new state.
    ''' </summary>
    Private Sub lstVariables_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstVariables.MouseUp
        FillTable()
    End Sub
    ''' <summary>
    ''' Handles both the All and None buttons and tells them apart by the sender's Name. Item 0 is
    ''' skipped, so its state is never changed here.
    ''' </summary>
    Private Sub btnVarAll_Click(sender As Object, e As System.EventArgs) Handles btnVarAll.Click, btnVarNone.Click
        With lstVariables
            For I As Integer = 1 To .Items.Count - 1
                .SetItemChecked(I, CType(sender, Button).Name = "btnVarAll")
            Next
        End With
        FillTable()
    End Sub
    ''' <summary>
    ''' Fills the calibration or partition grid with one row per reach and one end-of-branch row per
    ''' branch for the category picked in the matching combo box, then adds average, maximum and RMS
    ''' deviation rows.
    ''' </summary>
    Private Sub FillTableDiff(ByVal IsCalibration As Boolean)
        'Shows deviations between calibration data and computed results; both for partition and calibration at Measured Stations
        Dim grd As MyFlexGrid
        Dim cbo As ComboBox
        Dim Present, Past As clsProject.structProject
        Dim Sum2, Avg, MaxDev As Double, Num As Integer
        Try : HideChart()
            If cboBranch.SelectedIndex = -1 Then Exit Sub
            ' IIf evaluates both branches, but here both are plain field reads, so only the
            ' selection matters.
            grd = IIf(IsCalibration, fgCalibration, fgPartition)
            cbo = IIf(IsCalibration, cboCategoryCal, cboCategoryPart)
            ' In calibration mode the comparison values come from each reach's Calibration record,
            ' so Past is filled but never read on this path.
            If IsCalibration Then               'Calibration
                Present = ThisProject.ProjectData.Copy                      'Calculated values
                Past = ThisProject.ProjectData.Copy                         'Use measured values
            Else                                'Partition
                ' Partition mode needs a chosen version. Index 0 means the last run's data; any
                ' other index is matched against Project(J) by its name.
                If cboVersion2.SelectedIndex = -1 Then Exit Sub
                Present = ThisProject.ProjectData.Copy
                If cboVersion2.SelectedIndex = 0 Then
                    Past = ThisProject.LastProjectData.Copy
                Else
                    For J As Integer = 0 To NumProjects - 1
                        If Project(J).ProjectData.Name = cboVersion2.SelectedItem Then
                            Past = Project(J).ProjectData.Copy      'we should find it during for loop
                            Exit For
                        End If
                    Next
                End If
            End If
            grd.Visible = False
            Dim BranchSelected As Integer = cboBranch.SelectedIndex
            ' Columns are separated by "~" and "|" splits a heading over two lines. A version text
            ' beginning with "(" becomes "Previous|Run"; otherwise any parentheses are stripped,
            ' so "Plan (B)" shows as "Plan B".
            grd.SetHeadings("Reach|No.~" & _
                            "Reach|Name~" & _
                            "Reach|Type~" & _
                            "River|Mile~" & _
                            IIf(IsCalibration, "Calculated~Measured", _
                                   "Current Version~" & IIf(cboVersion2.Text.StartsWith("("), "Previous|Run", cboVersion2.Text.Replace("(", "").Replace(")", ""))) & "~" & _
                            "Difference")
            ' Branches are numbered from 1. Branch combo index 0 means all branches, and any other
            ' index is the branch number itself.
            For Branch = 1 To Present.NumBranches
                If BranchSelected = 0 Or BranchSelected = Branch Then       'Process all branches
                    ' The walk starts at the branch's upstream reach and follows DSReach for
                    ' NumReaches steps, which gives the rows in downstream order.
                    Dim USReach As Integer = Present.Branch(Branch).USReach
                    Dim CurValue, CmpValue As Double
                    For PresentRch = 1 To Present.Branch(Branch).NumReaches
                        With Present.Reach(USReach)
                            ' Choose is 1-based, so combo index k picks argument k+1. For example,
                            ' index 1 gives xDO and index 10 gives the calculated velocity. The
                            ' category list order must stay in step with these 14 arguments and
                            ' with the matching lists below.
                            CurValue = Choose(cbo.SelectedIndex + 1, .SumFlow, .xDO, .DoMin, .xDoDef, .DOSat, .xCBOD, .xCBOD2, .xNBOD, .xNH3, .xSubstance, .Velocity.CalcVelocity, .Depth.CalcDepth, .Temp, .xPH)
                            ' Categories from index 10 on (velocity, depth, temperature, pH) apply
                            ' only to stream reaches. Other reach types get NaN, so they are left
                            ' out of the statistics.
                            If cbo.SelectedIndex >= 10 And .Type <> clsProject.enumReachType.rtStream Then CurValue = Double.NaN
                            If IsCalibration Then
                                With .Calibration
                                    ' Minimum DO (index 2) has no measured counterpart, so it is
                                    ' NaN and those rows are left out of the statistics.
                                    CmpValue = Choose(cbo.SelectedIndex + 1, .Flow, .DOx, Double.NaN, .DODef, .DOSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Velocity, .Depth, .Temp, .pH)
                                End With
                            Else
                                ' Reaches are paired by number, so the other version is read at
                                ' the same USReach index as the current one.
                                With Past.Reach(USReach)
                                    CmpValue = Choose(cbo.SelectedIndex + 1, .SumFlow, .xDO, .DoMin, .xDoDef, .DOSat, .xCBOD, .xCBOD2, .xNBOD, .xNH3, .xSubstance, .Velocity.CalcVelocity, .Depth.CalcDepth, .Temp, .xPH)
                                End With
                            End If
                            grd.AddRow(String.Format("{0}~{1}~{2}~{3:0.00}~{4:0.00}~{5:0.00}~{6:0.00}", USReach, .Name, clsProject.ReachDesc(.Type), .RMile, TestNull(CurValue, ""), TestNull(CmpValue, ""), TestNull(CurValue - CmpValue, "")))
                            ' A row counts toward the statistics only when both values are
                            ' numbers. A blank cell in either column leaves it out.
                            If Not Double.IsNaN(CurValue) And Not Double.IsNaN(CmpValue) Then
                                Sum2 += (CurValue - CmpValue) ^ 2
                                Avg += CurValue - CmpValue
                                ' MaxDev keeps the sign of the largest-magnitude deviation. For
                                ' deviations 0.3, -0.8 and 0.5, MaxDev ends as -0.8.
                                If Math.Abs(CurValue - CmpValue) > Math.Abs(MaxDev) Then MaxDev = CurValue - CmpValue
                                Num += 1
                            End If
                            USReach = .DSReach
                        End With
                    Next PresentRch
                    With Present.Branch(Branch)
                        ' Branches have no velocity, depth, temperature, pH or minimum DO values,
                        ' so those categories give NaN for the end-of-branch row.
                        Dim CurEOB As Double = Choose(cbo.SelectedIndex + 1, .Flow, .DOx.CalcDO, Double.NaN, .DoDef, .DoSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, Double.NaN, Double.NaN, Double.NaN, Double.NaN)
                        Dim CmpEOB As Double
                        If IsCalibration Then
                            ' The end of the model is the branch's own EOM row; a branch junction
                            ' reads the junction reach's calibration.
                            With If(.DSReach = clsProject.EOM, .Calibration, ThisProject.ProjectData.Reach(.DSReach).Calibration)
                                ' The measured values use the same index-to-field mapping as the
                                ' reach Calibration lookup above.
                                CmpEOB = Choose(cbo.SelectedIndex + 1, .Flow, .DOx, Double.NaN, .DODef, .DOSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Velocity, .Depth, .Temp, .pH)
                            End With
                        Else
                            With Past.Branch(Branch)
                                CmpEOB = Choose(cbo.SelectedIndex + 1, .Flow, .DOx.CalcDO, Double.NaN, .DoDef, .DoSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, Double.NaN, Double.NaN, Double.NaN, Double.NaN)
                            End With
                        End If
                        ' The end-of-branch row uses the branch's river mile and an empty type
                        ' cell.
                        grd.AddRow(String.Format("{0}~{1}~{2}~{3:0.00}~{4:0.00}~{5:0.00}~{6:0.00}", "EOB", "End of Branch", "", .RMile, TestNull(CurEOB, ""), TestNull(CmpEOB, ""), TestNull(CurEOB - CmpEOB, "")))
                        If Not Double.IsNaN(CurEOB) And Not Double.IsNaN(CmpEOB) Then
                            Sum2 += (CurEOB - CmpEOB) ^ 2
                            Avg += CurEOB - CmpEOB
                            If Math.Abs(CurEOB - CmpEOB) > Math.Abs(MaxDev) Then MaxDev = CurEOB - CmpEOB
                            Num += 1
                        End If
                    End With
                End If
            Next Branch
            ' With no comparable rows, the statistics are set to 0 instead of dividing by zero.
            If Num = 0 Then
                Sum2 = 0
                Avg = 0
            Else
                ' Sum2 is reused to hold the RMS value. For deviations 1 and -3, the average is
                ' -1, the RMS is sqrt((1+9)/2) ≈ 2.24 and the maximum is -3.
                Sum2 = Math.Sqrt(Sum2 / Num)
                Avg /= Num
            End If
            ' The five leading separators put each statistic's label in the sixth column and its
            ' value under Difference.
            grd.AddRow(String.Format("~~~~~{0}~{1:0.00}", "Avg Deviation:", TestNull(Avg, "")))
            grd.AddRow(String.Format("~~~~~{0}~{1:0.00}", "Max Deviation:", TestNull(MaxDev, "")))
            grd.AddRow(String.Format("~~~~~{0}~{1:0.00}", "RMS Deviation:", TestNull(Sum2, "")))
            grd.AddNote("River Miles represent 'Head of Reach' values." & IIf(IsCalibration, "Thus 'Measured' data MUST correspond to Head of Reach River Miles.", ""))
            ' The grid stays hidden while rows are added and is shown only after the cursor is
            ' placed on the first data cell.
            grd.Row = 1 : grd.Col = 1 : grd.Visible = True

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Does the same work as cboVersion2_SelectedIndexChanged: it refills the partition table and
    ''' redraws the partition chart.
    ''' </summary>
    Private Sub cboVersion_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FillTableDiff(False) : DrawGraph(enumChart.chtPartition)
    End Sub
    ''' <summary>
    ''' All three calibration display options redraw the calibration chart.
    ''' </summary>
    Private Sub optTwoSeriesCal_Click(sender As Object, e As EventArgs) Handles optTwoSeriesCal.Click, optDifferencesCal.Click, optRegressionCal.Click
        DrawGraph(enumChart.chtCalibration)
    End Sub
    Private Sub optTwoSeriesPart_Click(sender As Object, e As EventArgs) Handles optTwoSeriesPart.Click, optDifferencesPart.Click, optRegressionPart.Click
        DrawGraph(enumChart.chtPartition)
    End Sub
    ''' <summary>
    ''' Any of the three legend check boxes redraws all three charts.
    ''' </summary>
    Private Sub chkLegend_Click(sender As Object, e As EventArgs) Handles chkLegend.Click, chkLegendCal.Click, chkLegendPart.Click
        DrawGraph(enumChart.chtData)
        DrawGraph(enumChart.chtCalibration)
        DrawGraph(enumChart.chtPartition)
    End Sub
    Private Sub cboVersion2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVersion2.SelectedIndexChanged
        FillTableDiff(False) : DrawGraph(enumChart.chtPartition)
    End Sub
    Private Sub msFileSendToTextFile_Click(sender As Object, e As EventArgs) Handles msFileSendToTextFile.Click
        Output(enumOutput.outputFile)
    End Sub
    Private Sub mnuRptExcel_Click(sender As Object, e As EventArgs) Handles msFileSendToExcel.Click, tsBtnExcel.Click
        Output(enumOutput.outputExcel)
    End Sub
    Private Sub mnuFilePreview_Click(sender As Object, e As EventArgs) Handles msFilePrintPreview.Click, tsBtnPreview.Click
        Output(enumOutput.outputPreview)
    End Sub
    Private Sub mnuRptPrint_Click(sender As Object, e As EventArgs) Handles msFilePrint.Click, tsBtnPrint.Click
        Output(enumOutput.outputPrint)
    End Sub
    Private Sub mnuRptClose_Click(sender As Object, e As EventArgs) Handles msFileClose.Click, tsBtnClose.Click
        Me.Close()
    End Sub
    Private Sub mnuRptPageSetup_Click(sender As Object, e As EventArgs) Handles msFilePageSetup.Click
        PageSetup()
    End Sub
    Private Sub mnuRptHelp_Click(sender As Object, e As EventArgs)
        Help.ShowHelp(Me, HelpFile)
    End Sub
    ''' <summary>
    ''' Toggles What's This help. WinForms shows the caption help button only when both the minimize
    ''' and maximize boxes are off, so turning help on hides them, and turning it off restores them.
    ''' The menu check and the toolbar button are then flipped together.
    ''' </summary>
    Private Sub mnuRptWhatsThis_Click(sender As Object, e As EventArgs) Handles msHelpWhatsThis.Click
        Dim WTFlag As Object
        ' sender is read late-bound, so this relies on Option Strict being off and on the sender
        ' having a Checked property.
        WTFlag = sender.Checked
        MinimizeBox = WTFlag : MaximizeBox = WTFlag : HelpButton = Not WTFlag
        sender.Checked = Not WTFlag : tsBtnHelp.Checked = Not WTFlag
    End Sub
    Private Sub tsBtnHelp_Click(sender As Object, e As EventArgs) Handles tsBtnHelp.Click
        ' The toolbar button goes through the menu item, so the toggle logic lives in one place.
        msHelpWhatsThis.PerformClick()
    End Sub
    ''' <summary>
    ''' After OK in the options dialog, the linked flag and the four report headings are copied from
    ''' modDosag.ThisProject into this form's project data.
    ''' </summary>
    Private Sub mnuRptOptions_Click(sender As Object, e As EventArgs) Handles msReportOptions.Click
        Dim frm As New frmReportOptions
        Dim i As Integer
        If frm.ShowDialog(Me) = DialogResult.OK Then
            With Me.ThisProject.ProjectData         'Get any changes in report headings
                .ReportHeadingLinked = modDosag.ThisProject.ProjectData.ReportHeadingLinked
                For i = 0 To 3
                    .ReportHeading(i) = modDosag.ThisProject.ProjectData.ReportHeading(i)
                Next
            End With
        End If
        frm.Dispose() : frm = Nothing
    End Sub
    ''' <summary>
    ''' Lets the user pick several reports, restores and saves each one's checked state under the
    ''' DOSAG/Reports settings keyed by title, and builds them either as one combined report or one
    ''' after another.
    ''' </summary>
    Private Sub mnuRptMult_Click(sender As Object, e As EventArgs) Handles msReportMultiple.Click, tsBtnMult.Click
        Dim frm As New frmMultipleReports
        With frm
            ' This order must match the Choose lists below, which turn a list position into a
            ' report enum.
            Dim Reps() As String = New String() {"Calculated Reach Results", "Wastewater Discharges", "Processed Reach Data", "Dissolved Oxygen Summary", "Decay Rates", "Reaeration, SOD, Net P/R", "Dissolved Oxygen Deficit Partition", "Ammonia Toxicity Results", "Custom Table"}
            With .lstReports
                For i As Integer = 0 To Reps.Length - 1
                    .Items.Add(Reps(i), CBool(GetSetting("DOSAG", "Reports", Reps(i), False)))
                Next
            End With
            If .ShowDialog(Me) = DialogResult.OK Then
                Dim Grid As New MyFlexGrid
                With frm.lstReports
                    If frm.chkCombine.Checked Then
                        ' The array is sized to the checked count and filled in list order through
                        ' Idx.
                        Dim Reports(.CheckedItems.Count - 1) As clsProject.enumReports
                        Dim Idx As Integer = 0
                        For I As Integer = 0 To .Items.Count - 1
                            SaveSetting("DOSAG", "Reports", .Items(I), .GetItemChecked(I))
                            If .GetItemChecked(I) Then
                                Reports(Idx) = Choose(I + 1, clsProject.enumReports.CalculatedReachRpt, clsProject.enumReports.WastewaterRpt, clsProject.enumReports.ProcessedReachRpt, clsProject.enumReports.DoSummaryRpt, clsProject.enumReports.DecayRatesRpt, clsProject.enumReports.ReaerationRpt, clsProject.enumReports.DoDefPart, clsProject.enumReports.AmmoniaRpt, clsProject.enumReports.Custom)
                                Idx += 1
                            End If
                        Next
                        ' Combined mode makes a single BuildReport call with every checked report.
                        ThisProject.BuildReport(Reports, Grid, frm.OutputTo, 0, Nothing)
                    Else
                        ' Separate mode reuses a one-element array and calls BuildReport once for
                        ' each checked report, all with the same grid.
                        Dim Reports(0) As clsProject.enumReports
                        For I As Integer = 0 To .Items.Count - 1
                            SaveSetting("DOSAG", "Reports", .Items(I), .GetItemChecked(I))
                            If .GetItemChecked(I) Then
                                Reports(0) = Choose(I + 1, clsProject.enumReports.CalculatedReachRpt, clsProject.enumReports.WastewaterRpt, clsProject.enumReports.ProcessedReachRpt, clsProject.enumReports.DoSummaryRpt, clsProject.enumReports.DecayRatesRpt, clsProject.enumReports.ReaerationRpt, clsProject.enumReports.DoDefPart, clsProject.enumReports.AmmoniaRpt, clsProject.enumReports.Custom)
                                ThisProject.BuildReport(Reports, Grid, frm.OutputTo, 0, Nothing)
                            End If
                        Next
                    End If
                End With
            End If
        End With
        frm.Dispose() : frm = Nothing
    End Sub
    Private Sub mnuRptCalculatedReach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles msReportCalculated.Click, msReportWastewater.Click, msReportProcessed.Click,
                            msReportDOSummary.Click, msReportDecayRates.Click, msReportReaeration.Click,
                            msReportDODeficit.Click, msReportAmmonia.Click, msReportCustom.Click

        Dim ReportGrid As New MyFlexGrid
        Dim Reports As clsProject.enumReports
        Dim ReportsList() As clsProject.enumReports

        ' The report is chosen by matching the clicked item's Text against each menu item's Text.
        ' If two items shared the same text, the first Case would win.
        Select Case CType(sender, ToolStripMenuItem).Text
            Case msReportCalculated.Text
                Reports = clsProject.enumReports.CalculatedReachRpt
            Case msReportWastewater.Text
                Reports = clsProject.enumReports.WastewaterRpt
            Case msReportDecayRates.Text
                Reports = clsProject.enumReports.DecayRatesRpt
            Case msReportDOSummary.Text
                Reports = clsProject.enumReports.DoSummaryRpt
            Case msReportProcessed.Text
                Reports = clsProject.enumReports.ProcessedReachRpt
            Case msReportReaeration.Text
                Reports = clsProject.enumReports.ReaerationRpt
            Case msReportDODeficit.Text
                Reports = clsProject.enumReports.DoDefPart
            Case msReportAmmonia.Text
                Reports = clsProject.enumReports.AmmoniaRpt
            Case msReportCustom.Text
                Reports = clsProject.enumReports.Custom
        End Select

        ReportsList = New clsProject.enumReports() {Reports}
        ' Single reports from this menu always go to the preview.
        ThisProject.BuildReport(ReportsList, ReportGrid, enumOutput.outputPreview, 0, Nothing)
    End Sub

    ''' <summary>
    ''' After an explanatory OK/Cancel prompt, writes this run's computed DO values to an .ndo file
    ''' through WriteStdData.
    ''' </summary>
    Private Sub mnuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileSaveAs.Click, tsBtnSave.Click
        If MessageBox.Show("This will allow you to save computed DO values for this run to a Natural DO (NDO) file. This file can be subsequently loaded into this or another project to be used as a basis for a natural DO standard (do this by selecting the Natural DO Standard, changing to the Standards subtab and clicking on the 'Import Natural DO' button." & vbCr & vbCr & "If you want to save your input data, switch back to the SolleMex Editor and select File|Save Project.", "Save As...", _
         MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then Exit Sub
        Dim dlg As New SaveFileDialog
        With dlg
            .DefaultExt = "ndo"
            .Filter = "Dosag natural DO files (*.ndo)|*.ndo"
            .AddExtension = True
            .ValidateNames = True
            ' The dialog's own overwrite prompt is off because the code below asks itself and
            ' deletes the old file before writing.
            .OverwritePrompt = False
            If .ShowDialog(Me) = DialogResult.OK Then
                FixFilename(.FileName)
                ' Dir returns an empty string when the file does not exist. Answering No leaves
                ' the existing file alone and writes nothing.
                If Dir(.FileName) <> "" Then
                    If MessageBox.Show(.FileName & " already exists." & vbCr & _
                        "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
                    Kill(.FileName)
                End If
                ThisProject.WriteStdData(.FileName, True)
            End If
        End With
    End Sub
End Class

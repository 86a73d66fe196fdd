' Rebuilds one of three reach-by-reach charts on the report form: a data chart, a calibration
' chart and a partition chart that compares the project with a second chosen version. DrawGraph
' picks the chart, annotation layer, category combo and option flags for the requested chart, sets
' titles, axes and background from GraphOptions, and clears old series and annotations. For each
' plotted branch it builds up to three bound series (DO standard, observed or partition, and
' computed). It walks the branch's reaches from upstream to downstream filling their lists,
' appends one branch-end point, and adds text labels tied to point indexes, plus optional bottom
' labels. The point counter iPoint must stay in step with every list so that each label lands on
' the right point.
Option Explicit On

Imports C1.Chart
Imports C1.Chart.Annotation
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the chart named by whichChart from cboBranch, that chart's category combo and
    ''' GraphOptions. It returns early, leaving the chart unchanged, when a needed selection is
    ''' empty.
    ''' </summary>
    Private Sub DrawGraph(ByVal whichChart As enumChart)
        ' Create Graph
        Try
            ' chtPlot, lyrAnnotations, chkLegendHere and cboCategory are set per chart in the
            ' Select Case below, and the rest of the method works only through them.
            Dim chtPlot As FlexChart = Nothing
            Dim lyrAnnotations As AnnotationLayer = Nothing
            Dim chkLegendHere As CheckBox = Nothing
            Dim cboCategory As ComboBox = Nothing
            ' projData is the project being plotted; version2 is read only on the partition chart,
            ' as the second set of values.
            Dim projData As clsProject.structProject
            Dim version2 As clsProject.structProject
            Dim blnDraw As Boolean
            Dim blnDifferences As Boolean
            Dim blnRegression As Boolean
            Dim i As Integer
            Dim iBranch As Integer
            Dim iReach As Integer
            Dim ubmarker As Single
            Dim ubColor As Color
            Dim ubsymbol As SymbolMarker
            Dim iPoint As Integer
            ' ubStd, ubcalibration and ubprojected are recreated for each branch and serve as the
            ' DataSource of the matching series, with X and Y read through the "X" and "Y"
            ' bindings.
            Dim ubStd As List(Of clsChartData)
            Dim ubprojected As List(Of clsChartData)
            Dim ubcalibration As List(Of clsChartData)
            Dim serProjected As Series
            Dim serProjectedPoints As Series
            ' dblProjected and dblCalibration carry one reach's computed and comparison values
            ' from the Choose lookups into the point lists; in differences mode dblProjected
            ' becomes the difference.
            Dim dblProjected As Double
            Dim dblCalibration As Double

            ' Pick the controls and flags for this chart. On the calibration and partition charts,
            ' blnDifferences holds the Differences option and blnRegression holds the Regression
            ' option.
            Select Case whichChart
                Case enumChart.chtData
                    chtPlot = chtData
                    lyrAnnotations = lyrData
                    cboCategory = cboCategoryGraph
                    projData = ThisProject.ProjectData
                    ' An empty structure keeps version2 assigned; the data and calibration charts
                    ' compare against each reach's own Calibration record instead.
                    version2 = New clsProject.structProject
                    blnDraw = GraphOptions.Display_calibration
                    blnDifferences = False
                    blnRegression = False
                    chkLegendHere = chkLegend

                Case enumChart.chtCalibration
                    chtPlot = chtCalibration
                    lyrAnnotations = lyrCalibration
                    cboCategory = cboCategoryCal
                    projData = ThisProject.ProjectData
                    version2 = New clsProject.structProject
                    ' Here blnDraw follows the two-series option, so the observed series is drawn
                    ' only when that option is chosen.
                    blnDraw = Me.optTwoSeriesCal.Checked
                    blnDifferences = Me.optDifferencesCal.Checked
                    blnRegression = Me.optRegressionCal.Checked
                    chkLegendHere = chkLegendCal

                Case enumChart.chtPartition
                    chtPlot = chtPartition
                    lyrAnnotations = lyrPartition
                    cboCategory = cboCategoryPart

                    ' With no second version chosen there is nothing to compare against, so the
                    ' partition chart is left as it is.
                    If (Me.cboVersion2.SelectedIndex = -1) Then Exit Sub

                    projData = ThisProject.ProjectData
                    ' Entry 0 of cboVersion2 stands for ThisProject.LastProjectData; any other
                    ' entry is matched by name against the loaded projects, and the first match is
                    ' used.
                    If (Me.cboVersion2.SelectedIndex = 0) Then
                        version2 = ThisProject.LastProjectData.Copy
                    Else
                        For i = 0 To Me.NumProjects - 1
                            If (Project(i).ProjectData.Name = Me.cboVersion2.SelectedItem) Then
                                version2 = Project(i).ProjectData.Copy
                                Exit For
                            End If
                        Next i
                    End If

                    blnDraw = Me.optTwoSeriesPart.Checked
                    blnDifferences = Me.optDifferencesPart.Checked
                    blnRegression = Me.optRegressionPart.Checked
                    chkLegendHere = chkLegendPart
            End Select

            ' Without a category no field can be picked from the reach records, so nothing is
            ' drawn.
            If (cboCategory.SelectedIndex = -1) Then Exit Sub
            ' Branch index 0 means all branches; any other index is used directly as the branch
            ' number, both for the title and for the filter in the branch loop.
            iBranch = cboBranch.SelectedIndex
            ' Now set up the graph
            Call SetupChart(chtPlot, CStr(IIf(iBranch = 0, "All Branches", projData.Branch(iBranch).Name)), CStr(IIf(blnRegression, cboCategory.Text & IIf(whichChart = enumChart.chtPartition, " (Partition)", " (Observed)"), "River Mile")), cboCategory.Text & IIf(blnRegression, " (Computed)", ""))
            ' The legend shows at the bottom only while this chart's own legend check box is
            ' ticked.
            chtPlot.Legend.Position = CType(IIf(chkLegendHere.Checked, C1.Chart.Position.Bottom, C1.Chart.Position.None), C1.Chart.Position)
            ' Regression charts draw line-and-symbol points, since each point pairs two values;
            ' profile charts default to plain lines, though each series may set its own type
            ' below.
            chtPlot.ChartType = CType(IIf(blnRegression, C1.Chart.ChartType.LineSymbols, C1.Chart.ChartType.Line), C1.Chart.ChartType)

            ' Profiles put river mile on X, and the reversed axis places larger river-mile values
            ' on the left; regression charts plot value against value and keep the normal
            ' direction.
            chtPlot.AxisX.Reversed = Not blnRegression
            ' Clearing both here keeps repeated calls from piling up series and labels from
            ' earlier draws.
            lyrAnnotations.Annotations.Clear()         ' Remove any annotations previously set up
            chtPlot.Series.Clear()                     ' Remove any previous series
            With Me.GraphOptions
                chtPlot.Footer.Content = .Footnote
                chtPlot.Footer.HorizontalAlignment = HorizontalAlignment.Left

                ' Set up the axes
                If .AutoX Then
                    chtPlot.AxisX.Max = Double.NaN
                    If blnRegression Then
                        chtPlot.AxisX.Min = Double.NaN
                    Else
                        chtPlot.AxisX.Min = 0
                    End If
                Else
                    chtPlot.AxisX.Min = .MinX
                    chtPlot.AxisX.Max = .MaxX
                End If
                If .AutoY Then
                    chtPlot.AxisY.Max = Double.NaN
                    If blnRegression Then
                        chtPlot.AxisY.Min = Double.NaN
                    Else
                        chtPlot.AxisY.Min = 0
                    End If
                Else
                    chtPlot.AxisY.Min = .MinY
                    chtPlot.AxisY.Max = .MaxY
                End If
                If .Colored_background Then
                    chtPlot.PlotStyle.FillColor = SystemColors.Info
                Else
                    chtPlot.PlotStyle.FillColor = SystemColors.Window
                End If

                ' Set up the data
                Dim legendColor() As Color = New Color() {Color.Blue, Color.Red, Color.Green, Color.Cyan, Color.Magenta, Color.Tan, Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.DarkCyan, Color.DarkMagenta, Color.Brown}

                ' Branch numbers run from 1 to NumBranches; the If below keeps only the chosen
                ' branch, or every branch when index 0 is selected.
                For iBranch = 1 To projData.NumBranches
                    ' UB stands for upstream to downstream so I don't have to type as much
                    If iBranch = cboBranch.SelectedIndex Or cboBranch.SelectedIndex = 0 Then
                        If Me.GraphOptions.Monochrome_plots Then
                            ubColor = Color.Black
                        Else
                            ' Colors repeat every 12 branches: branch 13 gives (13 - 1) Mod 12 =
                            ' 0, which is Blue again.
                            ubColor = legendColor((iBranch - 1) Mod 12)
                        End If
                        ' The marker number is (iBranch + 1) Mod 16, so branch 1 gets 2, branch 14
                        ' gets 15 and branch 15 wraps to 0.
                        ubmarker = (iBranch - 1 + 2) Mod 16
                        ubsymbol = modCommon.ConvertToFlexChartMarker(CInt(ubmarker))
                        ubStd = New List(Of clsChartData)

                        ' Standard?
                        Dim serDOStds As C1.Win.Chart.Series = Nothing
                        ' The DO standard line is built only on the data chart, for the two
                        ' Dissolved Oxygen categories.
                        If whichChart = enumChart.chtData And Me.GraphOptions.Display_DO_standards And cboCategory.SelectedItem Like "*Dissolved Oxygen (mg/L)" Then
                            ' The series holds ubStd as its source; the list is still empty here
                            ' and gets its points in the reach loop and at the branch end.
                            serDOStds = New C1.Win.Chart.Series
                            With serDOStds
                                .Name = projData.Branch(iBranch).Name & " - DO Std"
                                .DataSource = ubStd
                                .BindingX = "X"
                                .Binding = "Y"
                                .Style.StrokeColor = ubColor
                                .Style.StrokeWidth = 2
                                .SymbolStyle.LinePattern = LinePatternEnum.Solid
                            End With
                        End If

                        ubcalibration = Nothing
                        Dim serCalibrations As C1.Win.Chart.Series = Nothing
                        ' Observed or partition points go in ubcalibration; when blnDraw is False
                        ' the list stays Nothing, and each later use is also guarded by blnDraw.
                        If blnDraw Then
                            ubcalibration = New List(Of clsChartData)
                            serCalibrations = New C1.Win.Chart.Series
                            With serCalibrations
                                .ChartType = C1.Chart.ChartType.LineSymbols
                                .Name = projData.Branch(iBranch).Name & IIf(whichChart = enumChart.chtPartition, " - Partition", " - Observed")
                                .DataSource = ubcalibration
                                .BindingX = "X"
                                .Binding = "Y"
                                .Style.LinePattern = LinePatternEnum.Solid
                                .Style.StrokeColor = ubColor
                                .SymbolStyle.StrokeColor = ubColor
                                .SymbolStyle.FillColor = ubColor
                                .SymbolMarker = ubsymbol
                                .SymbolSize = 4
                            End With
                        End If

                        ubprojected = Nothing
                        serProjected = Nothing
                        serProjectedPoints = Nothing
                        ' When Display_computed is off, ubprojected stays Nothing; every use of it
                        ' below sits inside a Display_computed check.
                        If Me.GraphOptions.Display_computed Then
                            ubprojected = New List(Of clsChartData)
                            serProjected = New C1.Win.Chart.Series
                            serProjectedPoints = New Series
                            With serProjected
                                .Name = projData.Branch(iBranch).Name
                                .DataSource = ubprojected
                                .BindingX = "X"
                                .Binding = "Y"
                                .SymbolMarker = ubsymbol
                                .Style.LinePattern = LinePatternEnum.Dash
                                .Style.StrokeColor = ubColor
                                .Style.StrokeWidth = 1
                                ' Regression, and differences on the calibration chart, show the
                                ' computed values as line-and-symbol; otherwise Computed_symbols
                                ' chooses scatter points or a plain line.
                                If (whichChart = enumChart.chtCalibration And blnDifferences) Or blnRegression Then
                                    .ChartType = C1.Chart.ChartType.LineSymbols
                                Else
                                    If Me.GraphOptions.Computed_symbols Then
                                        .ChartType = C1.Chart.ChartType.Scatter
                                    Else
                                        .ChartType = C1.Chart.ChartType.Line
                                    End If
                                End If

                                .SymbolStyle.StrokeColor = ubColor
                                .SymbolStyle.FillColor = Color.Transparent
                                .SymbolSize = 4
                            End With
                        End If

                        ' The series are added before any points or labels exist because each
                        ' label's SeriesIndex comes from chtPlot.Series.IndexOf; with all branches
                        ' drawn, that index also counts every series added for earlier branches.
                        If serDOStds IsNot Nothing Then Call chtPlot.Series.Add(serDOStds)
                        If serCalibrations IsNot Nothing Then Call chtPlot.Series.Add(serCalibrations)
                        If serProjected IsNot Nothing Then Call chtPlot.Series.Add(serProjected)
                        If serProjectedPoints IsNot Nothing Then Call chtPlot.Series.Add(serProjectedPoints)

                        ' The reaches of a branch form a chain: start at USReach and follow
                        ' DSReach NumReaches times. iPoint counts only the reaches that get
                        ' points, so it equals the index of the next point in each list.
                        iReach = projData.Branch(iBranch).USReach
                        iPoint = 0
                        For i = 1 To projData.Branch(iBranch).NumReaches
                            With projData.Reach(iReach)
                                ' Categories from index 10 on are plotted only for stream reaches.
                                ' Skipped reaches add no point and do not advance iPoint.
                                If cboCategory.SelectedIndex < 10 Or .Type = clsProject.enumReachType.rtStream Then
                                    If (Me.GraphOptions.Display_computed) Then
                                        ' Choose is 1-based, so SelectedIndex + 1 picks the field:
                                        ' index 0 gives SumFlow, 1 gives xDO, 10 gives the
                                        ' calculated velocity and 13 gives xPH. Choose receives
                                        ' all its arguments as values, so every listed field is
                                        ' read for each reach.
                                        dblProjected = CDbl(Choose(cboCategory.SelectedIndex + 1, .SumFlow, .xDO, .DoMin, .xDoDef, .DOSat, .xCBOD, .xCBOD2, .xNBOD, .xNH3, .xSubstance, .Velocity.CalcVelocity, .Depth.CalcDepth, .Temp, .xPH))
                                        ' On the partition chart the comparison value is the same
                                        ' field of the same reach number in version2; otherwise it
                                        ' comes from the reach's Calibration record, which has no
                                        ' DoMin entry and gives NaN for index 2.
                                        If whichChart = enumChart.chtPartition Then
                                            With version2.Reach(iReach)
                                                dblCalibration = CDbl(Choose(cboCategory.SelectedIndex + 1, .SumFlow, .xDO, .DoMin, .xDoDef, .DOSat, .xCBOD, .xCBOD2, .xNBOD, .xNH3, .xSubstance, .Velocity.CalcVelocity, .Depth.CalcDepth, .Temp, .xPH))
                                            End With
                                        Else
                                            With .Calibration
                                                dblCalibration = CDbl(Choose(cboCategory.SelectedIndex + 1, .Flow, .DOx, Double.NaN, .DODef, .DOSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Velocity, .Depth, .Temp, .pH))
                                            End With
                                        End If

                                        ' Differences mode plots computed minus comparison, so a
                                        ' reach where they agree sits at zero; for example,
                                        ' computed 6.5 and observed 7.0 give -0.5.
                                        If blnDifferences Then
                                            If dblCalibration = Double.NaN Then
                                                dblProjected = Double.NaN
                                            Else
                                                dblProjected = dblProjected - dblCalibration
                                            End If
                                            ' A negative value would fall below the zero minimum
                                            ' set earlier, so under AutoY the Y minimum is
                                            ' released to automatic.
                                            If GraphOptions.AutoY And dblCalibration < 0 Then
                                                chtPlot.AxisY.Min = Double.NaN
                                            End If
                                        End If

                                        ' In regression mode X is the comparison value and Y the
                                        ' computed value; otherwise X is the reach's river mile.
                                        If blnRegression Then
                                            ubprojected.Add(New clsChartData(dblCalibration, dblProjected, iReach))
                                        Else
                                            ubprojected.Add(New clsChartData(projData.Reach(iReach).RMile, dblProjected, iReach))
                                        End If
                                        If GraphOptions.AutoY And dblProjected < 0 Then
                                            chtPlot.AxisY.Min = Double.NaN
                                        End If
                                        ' The label text is the reach number followed by ". " and
                                        ' the name as chosen: reach 7 gives "7. " with numbers
                                        ' only, or "7. " plus the reach name with both options on.
                                        If Me.GraphOptions.Label_computed_number Or Me.GraphOptions.Label_computed_name Then
                                            Dim ubtext = New C1.Win.Chart.Annotation.Text()
                                            ubtext.Content = CStr(IIf(Me.GraphOptions.Label_computed_number, CStr(iReach) & ". ", "") & IIf(Me.GraphOptions.Label_computed_name, projData.Reach(iReach).Name, ""))
                                            ubtext.Position = AnnotationPosition.Top
                                            ' DataIndex attachment with PointIndex iPoint ties the
                                            ' label to the point just added at that index of
                                            ' serProjected.
                                            ubtext.PointIndex = iPoint
                                            ubtext.Attachment = AnnotationAttachment.DataIndex
                                            ubtext.SeriesIndex = chtPlot.Series.IndexOf(serProjected)
                                            lyrAnnotations.Annotations.Add(ubtext)
                                        End If
                                    End If

                                    If blnDraw Then
                                        ' The point is added even when its value is NaN, so list
                                        ' indexes stay equal to iPoint; only the label is skipped
                                        ' for NaN.
                                        ubcalibration.Add(New clsChartData(projData.Reach(iReach).RMile, dblCalibration, iReach))
                                        If Not Double.IsNaN(dblCalibration) AndAlso (Me.GraphOptions.Label_calibration_number Or Me.GraphOptions.Label_calibration_name) Then
                                            Dim ubcalibrationtext = New C1.Win.Chart.Annotation.Text()
                                            With ubcalibrationtext
                                                ' With names on, the text is the number, ". " and
                                                ' the name; otherwise Choose uses the reach Type as
                                                ' a 1-based index for a suffix, so reach 12 of type
                                                ' 3 gives "12 (D)".
                                                .Content = iReach & IIf(Me.GraphOptions.Label_calibration_name, ". " & projData.Reach(iReach).Name, Choose(projData.Reach(iReach).Type, "", " (I)", " (D)", " (T)", " (B)", " (DAM)"))
                                                .Position = AnnotationPosition.Top
                                                .Attachment = AnnotationAttachment.DataIndex
                                                .SeriesIndex = chtPlot.Series.IndexOf(serCalibrations)
                                                .PointIndex = iPoint
                                            End With
                                            lyrAnnotations.Annotations.Add(ubcalibrationtext)
                                        End If
                                    End If

                                    ' DO standard points take each reach's minimum DO from
                                    ' DoStd.CalcMinDO, placed at its river mile.
                                    If whichChart = enumChart.chtData And Me.GraphOptions.Display_DO_standards And cboCategory.SelectedItem Like "*Dissolved Oxygen (mg/L)" Then
                                        ubStd.Add(New clsChartData(projData.Reach(iReach).RMile, projData.Reach(iReach).DoStd.CalcMinDO, iReach))

                                        If Me.GraphOptions.Label_DOStd_number Or Me.GraphOptions.Label_DOStd_name Then
                                            Dim ubStdText = New C1.Win.Chart.Annotation.Text()
                                            With ubStdText
                                                .Content = iReach & IIf(Me.GraphOptions.Label_DOStd_name, ". " & projData.Reach(iReach).Name, Choose(projData.Reach(iReach).Type, "", " (I)", " (D)", " (T)", " (B)", " (DAM)"))
                                                .Position = AnnotationPosition.Top
                                                .PointIndex = iPoint
                                                .Attachment = AnnotationAttachment.DataIndex
                                                .SeriesIndex = chtPlot.Series.IndexOf(serDOStds)
                                            End With
                                            lyrAnnotations.Annotations.Add(ubStdText)
                                        End If
                                    End If

                                    ' Skipped reaches never reach this line, so the counter stays
                                    ' equal to the number of points in each list built for this
                                    ' branch.
                                    iPoint = iPoint + 1
                                End If
                                ' Following DSReach for skipped reaches too keeps the walk on the
                                ' chain; after the last reach, iReach holds the reach below the
                                ' branch, which the branch-end labels use.
                                iReach = .DSReach
                            End With
                        Next

                        ' One extra point per branch is added for the branch itself at its RMile,
                        ' tagged with its DSReach. Only categories 0 to 9 add it.
                        With projData.Branch(iBranch)
                            If cboCategory.SelectedIndex < 10 Then
                                If (Me.GraphOptions.Display_computed) Then
                                    ' Then check the branch itself
                                    dblProjected = CDbl(Choose(cboCategory.SelectedIndex + 1, .Flow, .DOx.CalcDO, Double.NaN, .DoDef, .DoSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, Double.NaN, Double.NaN, .Temp, Double.NaN))
                                    If whichChart = enumChart.chtPartition Then
                                        With version2.Branch(iBranch)
                                            dblCalibration = CDbl(Choose(cboCategory.SelectedIndex + 1, .Flow, .DOx.CalcDO, Double.NaN, .DoDef, .DoSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, Double.NaN, Double.NaN, Double.NaN, Double.NaN))
                                        End With
                                    Else
                                        With .Calibration
                                            dblCalibration = CDbl(Choose(cboCategory.SelectedIndex + 1, .Flow, .DOx, Double.NaN, .DODef, .DOSat, .CBOD, .CBOD2, .NBOD, .NH3, .Substance, .Velocity, .Depth, .Temp, .pH))
                                        End With
                                    End If

                                    If blnDifferences Then
                                        If dblCalibration = Double.NaN Then
                                            dblProjected = Double.NaN
                                        Else
                                            dblProjected = dblProjected - dblCalibration
                                        End If

                                    End If

                                    If blnRegression Then
                                        ' iPoint now equals the number of reach points, so this
                                        ' branch point sits at index iPoint; five plotted reaches
                                        ' put it at index 5, which the label check reads back
                                        ' through ubprojected(iPoint).
                                        ubprojected.Add(New clsChartData(dblCalibration, dblProjected, .DSReach))
                                    Else
                                        ubprojected.Add(New clsChartData(.RMile, dblProjected, .DSReach))
                                    End If

                                    If Me.GraphOptions.Label_computed_number Or Me.GraphOptions.Label_computed_name Then
                                        Dim ubEndLabel As String = ""
                                        ' iReach is the reach downstream of the branch's last
                                        ' reach. clsProject.EOM gives the "EOM" label; otherwise
                                        ' the label names that reach, for example "9 (EOB)".
                                        If iReach = clsProject.EOM Then
                                            ubEndLabel = "EOM" & IIf(Me.GraphOptions.Label_computed_name, " (End of Model)", "")
                                        Else
                                            ubEndLabel = iReach & " (EOB)" & IIf(Me.GraphOptions.Label_computed_name, ". " & projData.Reach(iReach).Name, "")
                                        End If
                                        Dim ubtext = New C1.Win.Chart.Annotation.Text()
                                        With ubtext
                                            .Content = ubEndLabel
                                            .Position = AnnotationPosition.Top
                                            .PointIndex = iPoint
                                            .Attachment = AnnotationAttachment.DataIndex
                                            .SeriesIndex = chtPlot.Series.IndexOf(serProjected)
                                        End With
                                        ' A NaN branch point stays in the list for alignment but
                                        ' gets no label.
                                        If Not Double.IsNaN(ubprojected(iPoint).Y) Then lyrAnnotations.Annotations.Add(ubtext)
                                    End If
                                End If

                                If blnDraw Then
                                    ' The calibration branch point shares index iPoint with the
                                    ' computed one, and the check below reads
                                    ' ubcalibration(iPoint) back.
                                    ubcalibration.Add(New clsChartData(.RMile, dblCalibration, .DSReach))
                                    If Me.GraphOptions.Label_calibration_number Or Me.GraphOptions.Label_calibration_name Then
                                        Dim ubCalibrationLabel As String = ""
                                        If iReach = clsProject.EOM Then
                                            ubCalibrationLabel = "EOM" & IIf(Me.GraphOptions.Label_calibration_name, " (End of Model)", "")
                                        Else
                                            ubCalibrationLabel = iReach & " (EOB)" & IIf(Me.GraphOptions.Label_calibration_name, ". " & projData.Reach(iReach).Name, "")
                                        End If

                                        Dim ubcalibrationtext = New C1.Win.Chart.Annotation.Text()
                                        With ubcalibrationtext
                                            .Content = ubCalibrationLabel
                                            .Position = AnnotationPosition.Top
                                            .PointIndex = iPoint
                                            .Attachment = AnnotationAttachment.DataIndex
                                            .SeriesIndex = chtPlot.Series.IndexOf(serCalibrations)
                                        End With
                                        If Not Double.IsNaN(ubcalibration(iPoint).Y) Then lyrAnnotations.Annotations.Add(ubcalibrationtext)
                                    End If
                                End If

                                If whichChart = enumChart.chtData And Me.GraphOptions.Display_DO_standards Then
                                    If cboCategory.SelectedItem Like "*Dissolved Oxygen (mg/L)" Then
                                        ' The branch-end standard comes from the branch's own
                                        ' DoStd.
                                        ubStd.Add(New clsChartData(.RMile, .DoStd.CalcMinDO, .DSReach))

                                        If Me.GraphOptions.Label_DOStd_number Or Me.GraphOptions.Label_DOStd_name Then
                                            Dim ubStdLabel As String = ""
                                            If iReach = clsProject.EOM Then
                                                ubStdLabel = "EOM" & IIf(Me.GraphOptions.Label_DOStd_name, " (End of Model)", "")
                                            Else
                                                ubStdLabel = iReach & " (EOB)" & IIf(Me.GraphOptions.Label_DOStd_name, ". " & projData.Reach(iReach).Name, "")
                                            End If

                                            Dim ubStdText = New C1.Win.Chart.Annotation.Text()
                                            With ubStdText
                                                .Content = ubStdLabel
                                                .Position = AnnotationPosition.Top
                                                .PointIndex = iPoint
                                                .Attachment = AnnotationAttachment.DataIndex
                                                .SeriesIndex = chtPlot.Series.IndexOf(serDOStds)
                                            End With
                                            ' ubStd(iPoint) is taken to be the branch-end
                                            ' standard point. That holds when every counted reach
                                            ' above also added a standard point.
                                            If Not Double.IsNaN(ubStd(iPoint).Y) Then lyrAnnotations.Annotations.Add(ubStdText)
                                        End If
                                    End If
                                End If
                            End If
                        End With

                        ' These calls run inside the branch loop after each branch's lists are
                        ' filled, so with all branches shown they run once per drawn branch; the
                        ' last flag is True for profile charts and False for regression.
                        If Me.GraphOptions.AutoX Then Call modCommon.SetAxisLimits(chtPlot, chtPlot.AxisX, Not blnRegression)
                        If Me.GraphOptions.AutoY Then Call modCommon.SetAxisLimits(chtPlot, chtPlot.AxisY, Not blnRegression)

                        ' Bottom labels are drawn when the label option of any reach type is on.
                        If Me.GraphOptions.Label_streams Or Me.GraphOptions.Label_intakes Or Me.GraphOptions.Label_discharges Or Me.GraphOptions.Label_tributaries Or Me.GraphOptions.Label_branches Or Me.GraphOptions.Label_dams Then
                            'Now loop through stream reaches
                            iReach = projData.Branch(iBranch).USReach
                            ' A second walk of the same reach chain places labels along the
                            ' bottom, using the same skip rule as the data loop, so labels fall
                            ' only on plotted reaches.
                            For i = 1 To projData.Branch(iBranch).NumReaches
                                With projData.Reach(iReach)
                                    If cboCategory.SelectedIndex < 10 Or .Type = clsProject.enumReachType.rtStream Then
                                        For ubType As clsProject.enumReachType = clsProject.enumReachType.rtStream To clsProject.enumReachType.rtDam
                                            ' A label is drawn when the reach's Type equals ubType
                                            ' and Choose, indexed by that type, returns the
                                            ' matching option; a type 2 reach, for instance,
                                            ' depends on Label_intakes.
                                            If .Type = ubType And Choose(ubType, Me.GraphOptions.Label_streams, Me.GraphOptions.Label_intakes, Me.GraphOptions.Label_discharges, Me.GraphOptions.Label_tributaries, Me.GraphOptions.Label_branches, Me.GraphOptions.Label_dams) Then
                                                Dim labelColor As Color = Color.Black
                                                If Not Me.GraphOptions.Monochrome_plots Then
                                                    ' Colors follow the same type order: streams blue,
                                                    ' intakes magenta, discharges maroon, tributaries
                                                    ' green, branches blue and dams red.
                                                    labelColor = Choose(projData.Reach(iReach).Type, Color.Blue, Color.Magenta, Color.Maroon, Color.Green, Color.Blue, Color.Red)
                                                End If
                                                ' Each bottom label sits at the reach's river mile,
                                                ' with the text "number. name".
                                                Call AddBottomLabel(chtPlot, lyrAnnotations, .RMile, iReach & ". " & .Name, labelColor)
                                            End If
                                        Next
                                    End If
                                    iReach = .DSReach
                                End With
                            Next
                        End If
                    End If
                Next
            End With
        Catch ex As Exception
            ' Any exception ends the drawing where it happened; series and labels added before
            ' that point stay on the chart, and the error goes to ErrorMsg.
            modCommon.ErrorMsg("", ex)
        End Try
    End Sub
End Class

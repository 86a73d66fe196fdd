''' <summary>
''' The model run from the main window (toolbar Run, Model > Display Current Partition) and the
''' results window it opens, on the sample project.
''' </summary>
Public Class RunTests

    ' Changes the open version's data and shows it in the main window, as the editing commands do.
    Private Shared Sub Edit(frm As frmMain, Change As Action)
        Change()
        frm.LoadForm(False)
    End Sub

    Private Shared Function Reports() As List(Of frmReport)
        Return Application.OpenForms.OfType(Of frmReport).ToList
    End Function

    Private Shared Sub CloseAll(frm As frmMain)
        Reports.ForEach(Sub(r) r.Close())
        frm.Close()
        frm.Dispose()
    End Sub

    ' The text of a table row, cells joined by "~".
    Private Shared Function RowText(fg As MyFlexGrid, Row As Integer) As String
        Return String.Join("~", Enumerable.Range(0, fg.Cols.Count).Select(Function(c) CStr(fg.Item(Row, c))))
    End Function

    Private Shared Function SeriesNamed(cht As C1.Win.Chart.FlexChart, Name As String) As C1.Win.Chart.Series
        Return cht.Series.Cast(Of C1.Win.Chart.Series).FirstOrDefault(Function(s) s.Name = Name)
    End Function

    <Fact>
    Public Sub RunOpensResultsWithEachBranchsMinimum()
        Dim frm = OpenSample()
        Try
            Assert.Empty(Boxes(Sub() ClickToolbar(frm, frm.tsBtnRun)))
            Dim rpt = Reports.Single
            With ThisProject.ProjectData
                ' Main stem: the lowest DO is at the top of reach 1; North Fork: in reach 6.
                Assert.Equal(String.Format("1~Main Stem~1~{0:0.00}~{1:0.00}", .Reach(1).DoMinRMile, .Reach(1).DoMin), RowText(rpt.fgSummary, 1))
                Assert.Equal(String.Format("2~North Fork~6~{0:0.00}~{1:0.00}", .Reach(6).DoMinRMile, .Reach(6).DoMin), RowText(rpt.fgSummary, 2))
            End With
            ' Every Computed Results category fills the table.
            For i As Integer = 0 To rpt.cboCategoryTable.Items.Count - 1
                rpt.cboCategoryTable.SelectedIndex = i
                Assert.True(rpt.fgDetails.Rows.Count > rpt.fgDetails.Rows.Fixed + 2, rpt.cboCategoryTable.Text)
            Next
            ' The DO graph has a series per branch: 5 main-stem reaches and the branch end.
            Assert.Equal(6, CType(SeriesNamed(rpt.chtData, "Main Stem").DataSource, List(Of clsChartData)).Count)
            Assert.NotNull(SeriesNamed(rpt.chtData, "North Fork"))
        Finally
            CloseAll(frm)
        End Try
    End Sub

    <Fact>
    Public Sub BrokenStructureOpensNoWindow()
        Dim frm = OpenSample()
        Try
            ' The North Fork joined to a stream reach instead of the junction.
            Edit(frm, Sub() ThisProject.ProjectData.Branch(2).DSReach = 5)
            Assert.Equal({"Warning"}, Boxes(Sub() frm.msModelRun.PerformClick()))
            Assert.Empty(Reports)
            Assert.Equal(0, ThisProject.NumPriorRuns)
            ' Joined to a reach past the last one: the check stops with an error, and so does the run.
            Dim Seen = Boxes(Sub()
                                 Edit(frm, Sub() ThisProject.ProjectData.Branch(2).DSReach = 50)
                                 frm.msModelRun.PerformClick()
                             End Sub)
            Assert.Contains("SolleMex Error", Seen)
            Assert.Empty(Reports)
            Assert.Equal(0, ThisProject.NumPriorRuns)
        Finally
            CloseAll(frm)
        End Try
    End Sub

    <Fact>
    Public Sub SecondRunIsComparedWithTheFirst()
        Dim frm = OpenSample()
        Try
            Boxes(Sub() frm.msModelRun.PerformClick())
            Dim FirstOutlet As Double = ThisProject.ProjectData.Branch(1).DOx.CalcDO
            ' A heavier CBOD load from Mill Creek (reach 2).
            Edit(frm, Sub() ThisProject.ProjectData.Reach(2).CBOD = 40)
            Boxes(Sub() frm.msModelRun.PerformClick())
            With ThisProject.ProjectData
                ' The sag below the load deepens to the outlet; the dam still reaerates.
                Assert.True(.Branch(1).DOx.CalcDO < FirstOutlet - 0.2)
                Assert.True(.Reach(5).xDO > .Reach(4).xDO)
            End With
            Assert.Equal(FirstOutlet, ThisProject.LastProjectData.Branch(1).DOx.CalcDO)

            ' Display Current Partition opens the comparison without running again.
            frm.msModelPartition.PerformClick()
            Assert.Equal(2, ThisProject.NumPriorRuns)
            Dim rpt = Reports.Last
            Assert.Same(rpt.tpPartitions, rpt.TabMain.SelectedTab)
            ' DO differences: none at reach 1 above the load, the change at the main stem's end.
            Assert.Equal("0.00", rpt.fgPartition.Item(1, 6))
            Assert.Equal("End of Branch", rpt.fgPartition.Item(6, 1))
            Assert.Equal((ThisProject.ProjectData.Branch(1).DOx.CalcDO - FirstOutlet).ToString("0.00"), rpt.fgPartition.Item(6, 6))
        Finally
            CloseAll(frm)
        End Try
    End Sub

    ' Previous Run holds what the first run computed, although the grids recompute
    ' the flows from the new inputs before the second run.
    <Fact>
    Public Sub PreviousRunIsWhatTheFirstRunComputed()
        Dim frm = OpenSample()
        Try
            Boxes(Sub() frm.msModelRun.PerformClick())
            Reports.Single.Close()
            ' The main stem's headwater flow 10 -> 20 cfs, typed on Branch/Reach > Headwaters.
            frm.TabMain.SelectedIndex = 2
            Assert.True(frm.fgHeadwaters.StartEditing(1, 3))
            frm.fgHeadwaters.Editor.Text = "20"
            Assert.True(frm.fgHeadwaters.FinishEditing(False))
            Boxes(Sub() frm.msModelRun.PerformClick())
            Dim rpt = Reports.Single
            rpt.TabMain.SelectedTab = rpt.tpPartitions
            rpt.cboCategoryPart.SelectedIndex = 0
            Assert.Equal("Cumulative Flow (cfs)", rpt.cboCategoryPart.Text)
            Assert.Equal("1~Upper Main Stem~Stream~5.50~20.00~10.00~10.00", RowText(rpt.fgPartition, 1))
        Finally
            ThisProject.ProjectData.Modified = False
            CloseAll(frm)
        End Try
    End Sub

    <Fact>
    Public Sub NaturalDOFileKeepsTheComputedDO()
        Dim frm = OpenSample()
        Dim NdoFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".ndo")
        Dim StdFile As String = IO.Path.ChangeExtension(NdoFile, ".std")
        Try
            Boxes(Sub() frm.msModelRun.PerformClick())
            ' A branch name with double quotes is written so the file still reads.
            ThisProject.ProjectData.Branch(2).Name = "North ""Fork"""
            ThisProject.WriteStdData(NdoFile, True)
            Dim Other As New clsProject With {.ProjectData = ThisProject.ProjectData.Copy}
            Assert.True(Other.ReadStdData(NdoFile))
            For r As Integer = 1 To 6
                Assert.Equal(Math.Round(ThisProject.ProjectData.Reach(r).xDO, 2), Other.ProjectData.Reach(r).DoStd.MinDO)
            Next
            Assert.Equal(Math.Round(ThisProject.ProjectData.Branch(2).DOx.CalcDO, 2), Other.ProjectData.Branch(2).DoStd.MinDO)
            ' A DO standards file keeps the branch's own minimum standard.
            ThisProject.ProjectData.Branch(2).DoStd.MinDO = 5.5
            ThisProject.WriteStdData(StdFile, False)
            Assert.True(Other.ReadStdData(StdFile))
            Assert.Equal(5.5, Other.ProjectData.Branch(2).DoStd.MinDO)
        Finally
            IO.File.Delete(NdoFile)
            IO.File.Delete(StdFile)
            CloseAll(frm)
        End Try
    End Sub

    ' The summary reads each branch's own reaches, and the graph check boxes
    ' keep their saved settings.
    <Fact>
    Public Sub SummaryAndCheckBoxesFollowTheData()
        Dim frm = OpenSample()
        SaveSetting("DOSAG", "GraphOptions", "Display_DO_standards", "True")
        Try
            ' Observed data only on the North Fork (reach 6).
            Edit(frm, Sub()
                          With ThisProject.ProjectData
                              .Reach(6).Calibration = .Reach(5).Calibration
                              .Reach(5).Calibration.Initialize()
                          End With
                      End Sub)
            Boxes(Sub() frm.msModelRun.PerformClick())
            Dim rpt = Reports.Single
            Assert.True(rpt.chkCalData.Enabled)
            Assert.True(rpt.chkStdData.Checked)
        Finally
            CloseAll(frm)
            SaveSetting("DOSAG", "GraphOptions", "Display_DO_standards", "False")
        End Try
    End Sub

    ' The main stem ends in a warm tributary, whose lower DO saturation leaves the
    ' model's outlet DO below every reach's minimum; the summary shows that DO at the End of Model.
    <Fact>
    Public Sub SummaryShowsALowerOutletAsEndOfModel()
        Dim frm = OpenSample()
        Try
            Edit(frm, Sub()
                          With ThisProject.ProjectData.Reach(5)
                              .Type = clsProject.enumReachType.rtTributary
                              .Temp = 35
                          End With
                      End Sub)
            Assert.Empty(Boxes(Sub() frm.msModelRun.PerformClick()))
            With ThisProject.ProjectData
                Assert.True(.Branch(1).DOx.CalcDO < .Reach(1).DoMin)
                Assert.Equal(String.Format("EOM~End of Model~9999~0.00~{0:0.00}", .Branch(1).DOx.CalcDO), RowText(Reports.Single.fgSummary, 1))
            End With
        Finally
            CloseAll(frm)
        End Try
    End Sub

    ' Axis titles, substance at every reach, DO standard on minimum DO.
    <Fact>
    Public Sub GraphsFollowTheirCategory()
        Dim frm = OpenSample()
        Try
            Boxes(Sub() frm.msModelRun.PerformClick())
            Dim rpt = Reports.Single
            rpt.optRegressionCal.PerformClick()
            Assert.Equal("Dissolved Oxygen (mg/L) (Observed)", rpt.chtCalibration.AxisX.Title)
            Assert.Equal("Dissolved Oxygen (mg/L) (Computed)", rpt.chtCalibration.AxisY.Title)
            Assert.Equal("Dissolved Oxygen (mg/L)", rpt.chtData.AxisY.Title)

            ' Substance (index 9) has values at the tributary, junction and dam reaches too.
            rpt.cboCategoryGraph.SelectedIndex = 9
            Assert.Equal(6, CType(SeriesNamed(rpt.chtData, "Main Stem").DataSource, List(Of clsChartData)).Count)

            rpt.chkStdData.Checked = True
            rpt.cboCategoryGraph.SelectedIndex = 2
            Assert.NotNull(SeriesNamed(rpt.chtData, "Main Stem - DO Std"))

            ' Tributary labels ticked alone in Graph Options put Mill Creek's green
            ' label at the bottom of the graph.
            rpt.TabMain.SelectedIndex = 3
            Boxes(Sub() rpt.btnOptions.PerformClick(),
                  Sub(f)
                      With CType(f, frmGraphOptions)
                          .lstDisplay.SetItemChecked(12, True)
                          .btnOK.PerformClick()
                      End With
                  End Sub)
            With rpt.chtData
                Using bmp As New Bitmap(.Width, .Height)
                    .DrawToBitmap(bmp, New Rectangle(0, 0, .Width, .Height))
                    Assert.Contains(Enumerable.Range(0, bmp.Width * bmp.Height), Function(i) bmp.GetPixel(i Mod bmp.Width, i \ bmp.Width).ToArgb = Color.Green.ToArgb)
                End Using
            End With
        Finally
            CloseAll(frm)
            SaveSetting("DOSAG", "GraphOptions", "Label_tributaries", "False")
        End Try
    End Sub

    ' All tabs to a text file hold every calibration table and partition
    ' graph, titled without ":".
    <Fact>
    Public Sub TextFileHoldsEveryCategory()
        Dim frm = OpenSample()
        Dim TextFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString & ".txt")
        Try
            Boxes(Sub() frm.msModelRun.PerformClick())
            Boxes(Sub() Reports.Single.msFileSendToTextFile.PerformClick(),
                  Sub(f)
                      If TypeOf f Is frmPrintOptions Then
                          With CType(f, frmPrintOptions)
                              .optAllTabs.Checked = True
                              .chkAllGraphs.Checked = True
                              .btnOK.PerformClick()
                          End With
                      Else
                          ' The save dialog: the file name typed and Save pressed.
                          f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = TextFile
                          f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                      End If
                  End Sub)
            Dim Lines = IO.File.ReadAllLines(TextFile)
            Assert.Equal(2, Lines.Count(Function(l) l = "Calibration--All Branches_ Stream Depth (ft)"))
            Assert.Equal(2, Lines.Count(Function(l) l = "Partition--All Branches_ Stream Depth (ft)"))
        Finally
            IO.File.Delete(TextFile)
            CloseAll(frm)
        End Try
    End Sub

End Class

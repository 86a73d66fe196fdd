Imports C1.Win.Chart.Annotation
Imports System.Reflection

''' <summary>
''' The main window on the sample project: settings and property rows saved to the model, the branch
''' grids' widths, locked cells and refresh, run warnings, report columns, the file's nitrification
''' label and the profile labels.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' No file name means no project counts as open when the test starts.
    ''' </summary>
    Public Sub New()
        FileName = ""
    End Sub

    ' Calls a routine the form keeps to itself, as its handlers do.
    Private Shared Function Calls(Target As Object, Name As String, ParamArray Args() As Object) As Object
        ' Only private instance methods are searched. Args are passed as given, and Invoke's
        ' return value is handed back.
        Return Target.GetType.GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, Args)
    End Function

    ' Shows the property page whose list item starts with Item, returns the value of row Caption
    ' and types NewValue there.
    Private Shared Function PropValue(frm As frmMain, Item As String, Caption As String, Optional NewValue As String = Nothing) As String
        ' The match is on a prefix. "Reach 2." keeps "Reach 20" from matching, thanks to the
        ' trailing dot.
        frm.cboReachProp.SelectedIndex = frm.cboReachProp.Items.Cast(Of String).ToList.FindIndex(Function(s) s.StartsWith(Item))
        ' The search starts at row 0 in column 0, ignores case, needs a full match and does not
        ' wrap.
        Dim Row As Integer = frm.fgReachProp.FindRow(Caption, 0, 0, False, True, False)
        ' The value is read before NewValue is written, so the old value is returned.
        PropValue = CStr(frm.fgReachProp(Row, 1))
        ' The cell is written directly, bypassing the editor.
        If NewValue IsNot Nothing Then frm.fgReachProp(Row, 1) = NewValue
    End Function

    <Fact>
    Public Sub SaveFormStoresRateFactorAndIntegrityChecks()
        Using frm = OpenSample()
            ' The sample's scale factors start at 1.0, so 2 is a change that is easy to spot.
            frm.fgScaleFactors(23, 1) = 2       ' CBODu2 rate
            frm.lstIntegrity.SetItemChecked(0, True)
            frm.lstIntegrity.SetItemChecked(1, False)
            ' SaveForm must copy the grid and the checklist into the model without raising any
            ' message.
            Assert.Empty(Boxes(Sub() Calls(frm, "SaveForm")))
            With ThisProject.ProjectData
                Assert.Equal(2.0, .ScaleFactor.Kcbod2)
                ' The CBODu2 rate factor must not spill into the CBODu2 concentration factor.
                Assert.Equal(1.0, .ScaleFactor.CBOD2)
                ' Checklist item 0 is the DODef check and item 1 is the Flow_Soil check.
                Assert.True(.Errors.DODef.CheckIt)
                Assert.False(.Errors.Flow_Soil.CheckIt)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub PropertyGridShowsAndKeepsTheRightFields()
        Using frm = OpenSample()
            Dim Subst As String
            frm.TabMain.SelectedIndex = 3
            With ThisProject.ProjectData
                ' These values are set in the model after the page tab is chosen. The grid must
                ' therefore read them afresh for each page it shows.
                .Branch(1).Headwater.Flow.Factor = 0.7
                .Reach(2).Type = enumReachType.rtDischarge
                .Reach(2).NH3 = 17.4
                .Reach(1).KSubstance = 0.25
                .Reach(1).Substance = 4
                Subst = .Substance.Name
            End With
            Assert.Equal("0.7", PropValue(frm, "Branch 1.", "Stream Yield, cfs/sq mi"))
            Assert.Equal("17.4", PropValue(frm, "Reach 2.", "TNH3, mg/L", "20"))
            ' The caption of the substance row is built from the substance's name.
            Assert.Equal("0.25", PropValue(frm, "Reach 1.", Subst & ", 1/day", "0.3"))
            ' A reach's DO standard is a number; only the project row offers the standard types.
            frm.fgReachProp.Row = frm.fgReachProp.FindRow("DO Standard, mg/L", 0, 0, False, True, False)
            ' The handler runs as it would for an edit in column 1. An empty ComboList means a
            ' plain number is typed, with no drop-down.
            Calls(frm, "fgReachProp_BeforeEdit", frm.fgReachProp, New C1.Win.FlexGrid.RowColEventArgs(frm.fgReachProp.Row, 1))
            Assert.Equal("", frm.fgReachProp.ComboList)
            ' This write lands on the page still shown, which is Reach 1's.
            frm.fgReachProp(frm.fgReachProp.FindRow("CBODu, 1/day", 0, 0, False, True, False), 1) = "0.5"
            ' Switching pages stores the page left, without any message box.
            Assert.Empty(Boxes(Sub() PropValue(frm, "Branch 1.", "Stream Yield, cfs/sq mi")))
            With ThisProject.ProjectData
                Assert.Equal(0.7, .Branch(1).Headwater.Flow.Factor)
                Assert.Equal(0.5, .Reach(1).K1r)
                Assert.Equal(20.0, .Reach(2).NH3)
                Assert.Equal(0.3, .Reach(1).KSubstance)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub BranchGridsSizeLockAndRefresh()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            ' The expected width is the label's text width × 1.1. A one-pixel tolerance allows for
            ' rounding.
            Dim w As Single = frm.CreateGraphics.MeasureString("Georgia Soil Equation", frm.fgGeneral.Styles.Normal.Font).Width * 1.1
            Assert.InRange(frm.fgGeneral.Cols(7).WidthDisplay, w - 1, w + 1)
            frm.cboBranch.SelectedIndex = 1
            frm.TabBranch.SelectedIndex = 3
            ' The fixed minimum standard leaves no per-reach value to type.
            Assert.False(Calls(frm.fgStandards, "CanEdit", 1, 2))
            ' The depth view shows depth from the flows as they are now.
            With ThisProject.ProjectData.Reach(1).Depth
                .Type = enumInputType.itCalc
                .Coefficient = 0.4
                .Exponent = 0.5
            End With
            frm.TabBranch.SelectedIndex = 0
            ThisProject.ProjectData.Branch(1).Headwater.Flow.Flow = 100
            frm.cboStreamCat.SelectedIndex = 1
            ThisProject.CalcDepth()
            ' Depth comes from the 100 cfs headwater flow with coefficient 0.4 and exponent 0.5,
            ' recomputed by CalcDepth. The cell shows it rounded to 2 places.
            Assert.Equal(Math.Round(ThisProject.ProjectData.Reach(1).Depth.CalcDepth, 2), CDbl(frm.fgStreams(1, 6)))
            ' CBODu rate in All Categories keeps the removal rate equal.
            frm.cboStreamCat.SelectedIndex = 8
            ' Category 8 is All Categories per the comment above, and column 30 is its CBODu rate.
            frm.fgStreams(1, 30) = 0.5
            ' Leaving the category stores the grid into the model.
            frm.cboStreamCat.SelectedIndex = 0
            Assert.Equal(0.5, ThisProject.ProjectData.Reach(1).K1r)
        End Using
    End Sub

    <Fact>
    Public Sub RunWarningsAreNotRepeatedAndNameTheDam()
        Using frm = OpenSample()
            With ThisProject.ProjectData
                ' Both checks are set up to fire: Dobbins reaeration on branch 2 with DepthFlag
                ' off, and the SOD check with UBound −1. Dam 1 is given a height of 100.
                .Errors.DobbinsDepth.CheckIt = True
                .Branch(2).ReaerationEqn = enumReaerationEqn.reDobbins
                .Branch(2).DepthFlag = False
                .Errors.SODRate.CheckIt = True
                .Errors.SODRate.UBound = -1
                .Dam(1).Height = 100
                Dim Texts As New List(Of String), Lists As New List(Of String)
                ' The calculation runs twice, so the reach lists must come out the same. A repeat
                ' run must not add to them.
                For i = 1 To 2
                    Boxes(Sub()
                              ThisProject.CalcProcess(True)
                              ThisProject.CalcSag()
                          End Sub, Sub(f)
                                       Texts.Add(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                       f.Close()
                                   End Sub)
                    ' The two lists are joined with "~" so one comparison covers both.
                    Lists.Add(.Errors.DobbinsDepth.ReachList & "~" & .Errors.SODRate.ReachList)
                Next
                Assert.Equal(Lists(0), Lists(1))
                Assert.Contains("Negative term value computed for dam 1", Texts)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ReportsShowTheirColumns()
        Using frm = OpenSample(), fg As New MyFlexGrid
            ' Turning the substance on makes its columns appear in the reports.
            ThisProject.ProjectData.Substance.Flag = True
            Dim Heads = Function(r As enumReports)
                            ' The same grid is reused, so each build replaces the previous
                            ' report's columns.
                            ThisProject.BuildReport({r}, fg, enumOutput.outputNone, 0)
                            Return Enumerable.Range(0, fg.Cols.Count).Select(Function(c) CStr(fg(0, c))).ToList
                        End Function
            ' The legacy Decay Rates table shows the substance rate, not its concentration.
            Assert.Contains("K-" & ThisProject.ProjectData.Substance.Name & vbCrLf & "1/day", Heads(enumReports.DecayRates))
            ' Headings put the unit on a second line, after vbCrLf.
            Assert.Contains("Temp" & vbCrLf & "°C", Heads(enumReports.AllDataInput))
            ' Flows in mgd have no scale factor.
            Assert.Equal("- - -", ThisProject.GetReportSF(enumReportVars.FlowUsedMgd))
        End Using
    End Sub

    <Fact>
    Public Sub FileLabelsTheNitrificationFlag()
        ' GetTempFileName creates the empty file that WriteProject then overwrites.
        Dim TempFile As String = IO.Path.GetTempFileName()
        Try
            Using frm = OpenSample()
                ' FileName is set after the sample is opened, so WriteProject writes to the temp
                ' file.
                FileName = TempFile
                For Each Flag In {True, False}
                    ThisProject.ProjectData.NH3InhibitFlag = Flag
                    Assert.True(frm.WriteProject(False))
                    ' In VB, Int(True) is −1 and Int(False) is 0. So True expects `-1," =
                    ' Nitrification IS inhibited."` and False expects `0," = Nitrification is NOT
                    ' inhibited."`.
                    Assert.Contains(Int(Flag) & ","" = Nitrification " & IIf(Flag, "IS", "is NOT") & " inhibited.""", IO.File.ReadAllText(TempFile))
                Next
            End Using
        Finally
            ' The temp file is removed even if an assertion fails.
            IO.File.Delete(TempFile)
        End Try
    End Sub

    <Fact>
    Public Sub ProfileLabelsTheBranchEnd()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 4
            frm.chkReachNumbers.Checked = True
            ' lyrProfile is a private field, so the profile's annotation layer is read through
            ' reflection.
            Dim Labels = CType(GetType(frmMain).GetField("lyrProfile", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm), AnnotationLayer).Annotations.Cast(Of Text)
            Assert.DoesNotContain("9999", Labels.Select(Function(t) t.Content))
            ' Single requires exactly one EOM label.
            Dim EOM = Labels.Single(Function(t) t.Content = "EOM")
            ' The label must sit on the last point of its series: the data source's count minus
            ' one.
            Assert.Equal(CType(frm.chtProfile.Series(EOM.SeriesIndex).DataSource, IList).Count - 1, EOM.PointIndex)
        End Using
    End Sub

End Class

Imports C1.Win.FlexGrid

''' <summary>
''' The grids of the main window on the sample project: a branch's grids edited and saved back to
''' the model, edits the validation or a read-only column refuses, the right-click menu, and the
''' property list.
''' </summary>
Public Class GridTests
    Implements IDisposable

    ' Each test starts, and leaves the next one, with no project open (nothing to save first).
    Public Sub New()
        Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        FileName = ""
        ThisProject.ProjectData.Modified = False
    End Sub

    ' Opens the sample project and shows branch Branch (0 = all) on the Branch/Reach tab.
    Private Shared Function OpenBranch(Branch As Integer) As frmMain
        Dim frm As New frmMain
        frm.Show()
        frm.mnuFileMRU_Click(0, SamplePath)
        frm.TabMain.SelectedIndex = 2
        frm.cboBranch.SelectedIndex = Branch
        Return frm
    End Function

    ' Types Text into cell (Row, Col) and leaves the cell; False when the edit is refused.
    Private Shared Function Edit(fg As C1FlexGrid, Row As Integer, Col As Integer, Text As String) As Boolean
        Assert.True(fg.StartEditing(Row, Col))
        fg.Editor.Text = Text
        Return fg.FinishEditing(False)
    End Function

    Private Shared Sub ContextMenu(fg As C1FlexGrid, Type As ContextMenuEventArgs.ContextMenuTypeEnum)
        fg.ContextMenuStrip.Items.OfType(Of ToolStripMenuItem).First(Function(m) Type.Equals(m.Tag)).PerformClick()
    End Sub

    <Fact>
    Public Sub BranchEditsAreSavedToTheModel()
        Using frm = OpenBranch(1)
            ' Dobbins-O'Connor coefficient, dam height, calibration DO: one set, one cleared.
            Assert.True(Edit(frm.fgGeneral, 1, 6, "10.5"))
            Assert.True(Edit(frm.fgDams, 1, 3, "8"))
            Assert.True(Edit(frm.fgCalibration, 1, 2, "7.1"))
            Assert.True(Edit(frm.fgCalibration, 5, 2, ""))
            Assert.True(ThisProject.ProjectData.Modified)

            ' Showing another branch saves the one edited.
            frm.cboBranch.SelectedIndex = 2
            With ThisProject.ProjectData
                Assert.Equal("Main Stem", .Branch(1).Name)
                Assert.Equal(EOM, .Branch(1).DSReach)
                Assert.True(.Branch(1).DepthFlag)
                Assert.Equal(enumReaerationEqn.reTsivoglou, .Branch(1).ReaerationEqn)
                Assert.Equal(10.5, .Branch(1).DobbinsCoef)
                Assert.Equal(8.0, .Dam(1).Height)
                Assert.Equal(7.1, .Reach(1).Calibration.DOx)
                ' A blank calibration cell is no data.
                Assert.True(Double.IsNaN(.Reach(5).Calibration.DOx))
                Assert.True(Double.IsNaN(.Reach(2).Calibration.DOx))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub BadEditsAreRefused()
        Using frm = OpenBranch(1)
            With frm.fgScaleFactors
                ' A negative scale factor keeps the editor open and the old value.
                Assert.False(Edit(frm.fgScaleFactors, 1, 1, "-2"))
                Assert.NotNull(.Editor)
                Assert.Equal(1.0, .Item(1, 1))
                .FinishEditing(True)
                Assert.Null(.Editor)
                Assert.Equal(1.0, .Item(1, 1))
                ' The temperature shift may be negative; the note counts it as changed.
                Assert.True(Edit(frm.fgScaleFactors, 11, 1, "-2"))
                Assert.Equal("Warning: 1 scale factors have non-default values.", frm.lblScaleFactorWarning.Text)
            End With
            ' The reach type and the calculated dam coefficient are read-only.
            Assert.False(frm.fgReaches.StartEditing(1, 2))
            Assert.False(frm.fgDams.StartEditing(1, 5))
            Assert.Null(frm.fgDams.Editor)
        End Using
    End Sub

    <Fact>
    Public Sub ContextMenuCopiesPastesAndFillsButKeepsRows()
        Using frm = OpenBranch(1)
            With frm.fgCalibration
                .Select(5, 2, 5, 2)
                ContextMenu(frm.fgCalibration, ContextMenuEventArgs.ContextMenuTypeEnum.Copy)
                .Select(1, 2, 1, 2)
                ContextMenu(frm.fgCalibration, ContextMenuEventArgs.ContextMenuTypeEnum.Paste)
                .Select(1, 2, 3, 2)
                ContextMenu(frm.fgCalibration, ContextMenuEventArgs.ContextMenuTypeEnum.Fill)
            End With
            ' Rows of the branch tables come from the model, so the row commands are refused
            ' (with a message, closed here).
            Using tmr As New Timer With {.Interval = 100, .Enabled = True}
                AddHandler tmr.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(f) f.Text = "SolleMex Error").ToList.ForEach(Sub(f) f.Close())
                frm.fgReaches.Select(1, 1, 2, 1)
                ContextMenu(frm.fgReaches, ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows)
                ContextMenu(frm.fgDams, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows)
                ContextMenu(frm.fgCalibration, ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows)
            End Using
            Assert.Equal(6, frm.fgReaches.Rows.Count)
            Assert.Equal(2, frm.fgDams.Rows.Count)
            Assert.Equal(7, frm.fgCalibration.Rows.Count)
            frm.cboBranch.SelectedIndex = 2
            For r = 1 To 3
                Assert.Equal(6.8, ThisProject.ProjectData.Reach(r).Calibration.DOx)
            Next
            Assert.True(Double.IsNaN(ThisProject.ProjectData.Reach(4).Calibration.DOx))
        End Using
    End Sub

    ' Delete and a pasted entry go through the check a typed entry gets: refused, the cell keeps
    ' its value.
    <Fact>
    Public Sub ContextMenuChangesAreCheckedAsTypedOnes()
        Using frm = OpenBranch(1)
            With frm.fgDams
                Dim Was = {.Item(1, 3), .Item(1, 4)}
                .Select(1, 3, 1, 4)
                ContextMenu(frm.fgDams, ContextMenuEventArgs.ContextMenuTypeEnum.Delete)
                Clipboard.SetText("x" & vbTab & "-1")
                ContextMenu(frm.fgDams, ContextMenuEventArgs.ContextMenuTypeEnum.Paste)
                Assert.Equal(Was, {.Item(1, 3), .Item(1, 4)})
            End With
        End Using
    End Sub

    ' The results tables cannot be edited, so their rows stay.
    <Fact>
    Public Sub ResultsTableKeepsItsRows()
        Dim frm = OpenSample()
        Boxes(Sub() frm.msModelRun.PerformClick())
        Using rpt = Application.OpenForms.OfType(Of frmReport).Single
            Dim Rows = rpt.fgSummary.Rows.Count
            rpt.fgSummary.Select(1, 1, 1, 1)
            ContextMenu(rpt.fgSummary, ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows)
            ContextMenu(rpt.fgSummary, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows)
            Assert.Equal("Main Stem", rpt.fgSummary(1, 1))
            Assert.Equal(Rows, rpt.fgSummary.Rows.Count)
        End Using
        frm.Close()
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PropertyListEditsAreSaved()
        Using frm = OpenBranch(1)
            frm.TabMain.SelectedIndex = 3
            With frm.fgReachProp
                Assert.True(.Rows(1).IsNode)
                Dim Row = Function(Caption As String) .FindRow(Caption, 0, 0, False, True, False)
                Assert.True(Edit(frm.fgReachProp, Row("Project Name"), 1, "Renamed"))
                Assert.True(Edit(frm.fgReachProp, Row("Include CBOD2?"), 1, "Yes"))
                Assert.True(Edit(frm.fgReachProp, Row("Delta X, mi"), 1, "0.2"))
                ' Counts are shown, not edited.
                Assert.False(.StartEditing(Row("Number of Reaches"), 1))
            End With
            frm.TabMain.SelectedIndex = 0
            With ThisProject.ProjectData
                Assert.Equal("Renamed", .Name)
                Assert.True(.CBOD2Flag)
                Assert.Equal(0.2, .DeltaX)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub ReportTableHasHeadingsAndARowPerLine()
        Using frm = OpenBranch(0), fg As New MyFlexGrid
            ' Built twice: the second build replaces the first.
            For i = 1 To 2
                ThisProject.BuildReport({enumReports.GeometryInput}, fg, enumOutput.outputNone, 0)
            Next
            Assert.Equal(15, fg.Rows.Count)
            Assert.Equal(12, fg.Cols.Count)
            Assert.Equal("Length" & vbCrLf & "mi", fg(0, 3))
            Assert.Equal("_Branch 1:  Main Stem", fg(2, 1))
            Assert.Equal({"1", "Upper Main Stem", "S", "2.500"}, Enumerable.Range(0, 4).Select(Function(c) fg(4, c)))
            Assert.Equal("EOB", fg(14, 0))
        End Using
    End Sub

End Class

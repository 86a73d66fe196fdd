Imports System.IO

''' <summary>
''' The Version menu and the version box on the sample project: create and switch, remove,
''' reorder, add from another file, save to a new file, compare.
''' </summary>
Public Class VersionTests

    ''' <summary>
    ''' A fresh file name under the temp folder for each call. The GUID keeps parallel or repeated
    ''' runs from colliding, so File.Copy never finds the target already there.
    ''' </summary>
    Private Shared Function TempFile() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString & ".sag")
    End Function

    ' Opens a copy of the sample project (one version, "Sample Creek") in frm, as the tests save it.
    Private Shared Sub OpenSample(ByVal frm As frmMain)
        Dim Name As String = TempFile()
        ' The tests work on a copy, so saving never rewrites the sample that the other tests read.
        File.Copy(SamplePath, Name)
        ' As at start: no file open, one empty version.
        FileName = ""
        ' These globals are reset before the open so that the project opened here is the only
        ' version. The shared state may still hold the versions a previous test left behind.
        ThisProject = New clsProject
        Project = {ThisProject}
        NumProjects = 1
        frm.Show()
        ' Opens the copy through the recent-files handler. FileName then points at the temp copy,
        ' which the save menu writes back to.
        frm.mnuFileMRU_Click(0, Name)
    End Sub

    ' Saves the project, opens it again and returns the names of its versions.
    Private Shared Function Reopen(ByVal frm As frmMain) As String()
        ' Saves to the current FileName and reads that same file back, so the names returned come
        ' from disk and not from memory.
        frm.msFileSave.PerformClick()
        frm.mnuFileMRU_Click(0, FileName)
        Return Project.Select(Function(p) p.ProjectData.Name).ToArray
    End Function

    ' Answers the first dialog of type T (not the main window) that opens with Answer.
    Private Shared Function Answering(Of T As Form)(ByVal Answer As Action(Of T)) As Timer
        ' Polls every 100 ms, because the dialog opens inside a modal loop that the test's own
        ' code cannot reach.
        Dim Tmr As New Timer With {.Interval = 100}
        AddHandler Tmr.Tick, Sub()
                                 ' OfType(Of Form) would also match the main window, so frmMain is
                                 ' excluded.
                                 Dim Dialog As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) TypeOf f IsNot frmMain)
                                 If Dialog Is Nothing Then Exit Sub
                                 ' Stopped before Answer runs, so no later tick answers the same
                                 ' dialog a second time while Answer is still clicking in it.
                                 Tmr.Stop()
                                 Answer(Dialog)
                             End Sub
        Tmr.Start()
        ' The caller owns the timer and disposes it with Using once the menu click returns.
        Return Tmr
    End Function

    <Fact>
    Public Sub NewVersionKeepsItsOwnValuesAndTheBoxSwitches()
        Using frm As New frmMain
            OpenSample(frm)
            frm.NewVersion("Higher DO")
            Assert.Equal("Model Version (2/2):", frm.lblVersion.Text)
            Assert.Equal("Higher DO", frm.txtProjName.Text)
            ' The copy's arrays are as long as the original's.
            Dim Lengths = Function(p As clsProject.structProject) {p.Description.Length, p.ReportHeading.Length, p.NumBranchType.Length, p.NumReachType.Length, p.Branch.Length, p.Reach.Length, p.Dam.Length, p.Branch(1).NumReachType.Length}
            ' The lambda collects the lengths of every array in one version, including the
            ' per-branch NumReachType of branch 1. This catches a copy that has shorter arrays
            ' than the original.
            Assert.Equal(Lengths(Project(0).ProjectData), Lengths(Project(1).ProjectData))
            frm.txtMinDO.Text = "6"
            ' Picking another version keeps the edit in the version shown.
            frm.cboVersion.SelectedIndex = 0
            Assert.Equal({"Sample Creek", "5", "Model Version (1/2):"}, {frm.txtProjName.Text, frm.txtMinDO.Text, frm.lblVersion.Text})
            frm.cboVersion.SelectedIndex = 1
            Assert.Equal("6", frm.txtMinDO.Text)

            Assert.Equal({"Sample Creek", "Higher DO"}, Reopen(frm))
            Assert.Equal({5.0, 6.0}, Project.Select(Function(p) p.ProjectData.DOStd.MinDO))
        End Using
    End Sub

    <Fact>
    Public Sub OnlyVersionIsKeptAndRemovingTheShownOneShowsTheNext()
        Using frm As New frmMain
            OpenSample(frm)
            ' Removing the only version shows a box instead. Any non-main form that opens is
            ' closed, and NumProjects stays at 1.
            Using Answer As Timer = Answering(Of Form)(Sub(Box) Box.Close())
                frm.msVersionRemove.PerformClick()
            End Using
            Assert.Equal(1, NumProjects)

            frm.NewVersion("B")
            frm.NewVersion("C")
            ' Removes C, the shown and last version at index 2. B, now the last of two, becomes
            ' the one shown.
            frm.RemoveVersion(2)
            Assert.Equal({"B", "Model Version (2/2):"}, {frm.txtProjName.Text, frm.lblVersion.Text})
            ' Removing index 0, Sample Creek, leaves only B, and the shown version does not
            ' change.
            frm.RemoveVersion(0)
            Assert.Equal("B", frm.txtProjName.Text)
            Assert.Equal({"B"}, Reopen(frm))
        End Using
    End Sub

    <Fact>
    Public Sub ChangeOrderMovesTheVersionUpTheList()
        Using frm As New frmMain
            OpenSample(frm)
            frm.NewVersion("B")
            frm.NewVersion("C")
            Using Answer As Timer = Answering(Of frmVersions)(Sub(Dialog)
                                                                  ' C is picked at index 2. Each Up moves it one
                                                                  ' place: [Sample Creek, B, C] becomes [Sample Creek,
                                                                  ' C, B] and then [C, Sample Creek, B].
                                                                  Dialog.clbVersions.SelectedIndex = 2
                                                                  Dialog.btnUp.PerformClick()
                                                                  Dialog.btnUp.PerformClick()
                                                                  Dialog.btnOK.PerformClick()
                                                              End Sub)
                frm.msVersionOrder.PerformClick()
            End Using
            ' The version shown, C, stays shown.
            Assert.Equal({"C", "Model Version (1/3):"}, {frm.txtProjName.Text, frm.lblVersion.Text})
            Assert.Equal({"C", "Sample Creek", "B"}, Reopen(frm))
        End Using
    End Sub

    ' Of two versions named B, Save to New Sag File writes the one checked.
    <Fact>
    Public Sub VersionsOfOneNameArePickedApart()
        Dim NewFile As String = TempFile()
        Using frm As New frmMain
            OpenSample(frm)
            frm.NewVersion("B")
            frm.NewVersion("B")
            ' The edit goes to the second B, the one shown. The expected "B|6" proves it was that
            ' B, and not the first one, that got written.
            frm.txtMinDO.Text = "6"
            ' The B shown comes checked; Sample Creek is checked too.
            Boxes(Sub() frm.msVersionSave.PerformClick(),
                  Sub(f)
                      If TypeOf f Is frmVersions Then
                          ' Index 0 is Sample Creek. Checking it adds that version to the B that
                          ' is already checked.
                          CType(f, frmVersions).clbVersions.SetItemChecked(0, True)
                          CType(f, frmVersions).btnOK.PerformClick()
                      Else
                          ' The save box is found by its controls: the name box is the combo box
                          ' that is not a DropDownList.
                          f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = NewFile
                          f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                      End If
                  End Sub)
            ' The open project is saved first, so the open of NewFile begins from saved work.
            frm.msFileSave.PerformClick()
            frm.mnuFileMRU_Click(0, NewFile)
            Assert.Equal({"Sample Creek|5", "B|6"}, Project.Select(Function(p) p.ProjectData.Name & "|" & p.ProjectData.DOStd.MinDO))
        End Using
    End Sub

    <Fact>
    Public Sub AddFromOtherFileKeepsTheProjectsOtherFiles()
        Dim Other As String = TempFile()
        Dim Sample As String = File.ReadAllText(SamplePath)
        ' The other file holds the sample twice, and the second copy is renamed North, so it adds
        ' two versions.
        File.WriteAllText(Other, Sample & Sample.Replace("""PROJ: "",""Sample Creek""", """PROJ: "",""North"""))
        Using frm As New frmMain
            OpenSample(frm)
            Dim Project1 As String = FileName
            ' A file-list entry tagged with Other. The last assert shows it is kept through save
            ' and reopen.
            frm.lvFileList.Items.Add(New ListViewItem("notes.txt") With {.Tag = Other})
            frm.AddVersions(Other)
            ' After the add, the version shown is the second of three: the first added copy, which
            ' is also named Sample Creek.
            Assert.Equal({"Sample Creek", "Model Version (2/3):"}, {frm.txtProjName.Text, frm.lblVersion.Text})
            Assert.Equal(Project1, FileName)
            Assert.Equal({"Sample Creek", "Sample Creek", "North"}, Reopen(frm))
            Assert.Equal({Other}, OtherProjectFiles.Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub SaveToNewFileWritesTheChosenVersionsOnly()
        Dim NewFile As String = TempFile()
        Using frm As New frmMain
            OpenSample(frm)
            frm.NewVersion("B")
            frm.NewVersion("C")
            ' The list order sets the order in the file, so C is written before Sample Creek.
            frm.SaveVersions(NewFile, New List(Of Integer) From {2, 0})
            ' The open project is unchanged and still to be saved.
            Assert.Equal(3, NumProjects)
            ' Writing other versions to a new file leaves the open project marked as changed.
            Assert.True(ThisProject.ProjectData.Modified)
            frm.msFileSave.PerformClick()
            frm.mnuFileMRU_Click(0, NewFile)
            Assert.Equal({"C", "Sample Creek"}, Project.Select(Function(p) p.ProjectData.Name))
        End Using
    End Sub

    <Fact>
    Public Sub CompareListsTheChangedValues()
        Using frm As New frmMain
            OpenSample(frm)
            frm.NewVersion("Longer")
            ThisProject.ProjectData.Reach(5).Length = 4
            ThisProject.ProjectData.DOStd.MinDO = 6
            ' Only values that differ are listed, besides the two name lines: MinDO went from 5 to
            ' 6 and reach 5's length from 3 to 4.
            Dim Lines() As String = frm.CompareVersions(0, 1).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal({"Sample Creek  |  Longer", "PROJ:  Sample Creek  |  Longer", "Current Minimum DO:  5  |  6", "Reach No. 5, Length:  3  |  4"}, Lines)
            ' Comparing does not mark the versions saved.
            Assert.True(ThisProject.ProjectData.Modified)
            ' Cleared before the form is disposed, because ThisProject is shared state that later
            ' tests reuse.
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

End Class

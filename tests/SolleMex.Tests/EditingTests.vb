''' <summary>
''' Editing the model in the main window: tabs, branch grids, settings, network, structure edits,
''' profiles and the F1 key, on the sample project.
''' </summary>
Public Class EditingTests

    ' Answers the dialogs shown next, in order: the text for an input box (then OK), the
    ' caption of the button to press, or the name of the link to click.
    Private Shared Sub Answer(ParamArray Answers() As String)
        ' Answers are used first in, first out, one for each dialog found, so they must be listed
        ' in the order the dialogs will open.
        Dim Queue As New Queue(Of String)(Answers)
        ' A Windows Forms timer ticks through the UI thread's message loop, which keeps running
        ' inside ShowDialog. That lets the handler reach a dialog opened by the click the caller
        ' makes after this method returns.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                ' The last open form that is modal and visible is taken as the dialog on top; a
                ' tick that finds none does nothing and leaves the answer queued for a later tick.
                Dim dlg As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
                If dlg Is Nothing Then Exit Sub
                ' Answer needs at least one argument: with an empty queue, the first dialog found
                ' would make Dequeue throw.
                Dim a As String = Queue.Dequeue()
                ' Disposing after the last answer stops this timer, so dialogs opened later in the
                ' test wait for the next call to Answer; this is why each btnCheck click below
                ' gets its own Answer("OK").
                If Queue.Count = 0 Then t.Dispose()
                ' A link label named like the answer, such as lbl3, is clicked by invoking its
                ' protected OnLinkClicked through reflection with its first link, and the tick
                ' ends without touching text boxes or buttons.
                For Each c As LinkLabel In dlg.Controls.OfType(Of LinkLabel).Where(Function(l) l.Name = a)
                    c.GetType.GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {New LinkLabelLinkClickedEventArgs(c.Links(0))})
                    Exit Sub
                Next
                ' Otherwise the answer is typed into every text box of the dialog, e.g. "East
                ' Fork" for a name prompt.
                For Each c As TextBox In dlg.Controls.OfType(Of TextBox)
                    c.Text = a
                Next
                ' The button pressed is the first one whose caption, with its & mnemonic removed,
                ' equals the answer (so "&Yes" matches "Yes") or reads OK, which confirms typed
                ' text; First throws if the dialog has neither.
                dlg.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = a OrElse b.Text = "OK").PerformClick()
            End Sub
        ' The timer starts before the caller's next action, so Answer must be called before the
        ' PerformClick that opens the dialogs.
        t.Start()
    End Sub

    ''' <summary>
    ''' Each tab is checked right after its SelectedIndex is set, with no DoEvents, so the test
    ''' expects the selection change itself to load the tab; the chart tab must show one series for
    ''' each of the sample's two branches.
    ''' </summary>
    <Fact>
    Public Sub EnteringTabsLoadsThem()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 1
            frm.TabModel.SelectedIndex = 2
            Assert.StartsWith("1 branches perform depth calculations; 0 reaches use fixed K2 values, 3 use Tsivoglou", frm.lblDepthSummary.Text)
            frm.TabMain.SelectedIndex = 2
            Assert.Equal("North Fork", frm.fgGeneral(2, 1))
            frm.TabMain.SelectedIndex = 3
            Assert.Contains("Reach 6. North Fork", frm.cboReachProp.Items.Cast(Of String))
            Assert.True(frm.picGreen.Visible)
            frm.TabMain.SelectedIndex = 4
            Assert.Equal(2, frm.chtProfile.Series.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Leaving the Network tab must write the renamed branch to the project. On return the same
    ''' entry is selected again, and its caption still reads North Fork, so the test checks the
    ''' selection and not a refreshed caption.
    ''' </summary>
    <Fact>
    Public Sub LeavingTheNetworkSavesThePropertyGridAndComesBackToIt()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 3
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Branch 2. North Fork")
            ' Column 0 of fgReachProp holds the captions that FindRow searches from row 0, and
            ' column 1 holds the values, so each value is set by first finding its caption's row.
            frm.fgReachProp(frm.fgReachProp.FindRow("Branch Name", 0, 0, False, True, False), 1) = "South Fork"
            frm.TabMain.SelectedIndex = 0
            Assert.Equal("South Fork", ThisProject.ProjectData.Branch(2).Name)
            frm.TabMain.SelectedIndex = 3
            Assert.Equal("Branch 2. North Fork", frm.cboReachProp.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ValuesTypedSurviveABranchSwitch()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            ' Item 0 of cboBranch is "(Display All Branches)", so index 2 is North Fork and index
            ' 1 the main stem.
            frm.cboBranch.SelectedIndex = 2
            frm.fgHeadwaters(1, 3) = 12         ' fixed flow
            frm.fgCalibration(1, 2) = 7.1       ' DO at reach 6
            frm.cboBranch.SelectedIndex = 1
            frm.fgTribs(1, 3) = 3.5             ' fixed flow of Mill Creek
            frm.cboBranch.SelectedIndex = 2
            Assert.Equal(12.0, frm.fgHeadwaters(1, 3))
            Assert.Equal(7.1, frm.fgCalibration(1, 2))
            With ThisProject.ProjectData
                ' Mill Creek's flow is read from the project and not from the grid, so the branch
                ' switches must have written the main stem's tributary grid back to reach 2.
                Assert.Equal(3.5, .Reach(2).Flow.Flow)
                ' Blank calibration cells stay without an observation.
                Assert.True(Double.IsNaN(.Reach(6).Calibration.DODef))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub AllCategoriesViewSavesPastTheCalculatedColumns()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            ' In the all-categories view the calculated columns sit between the entered ones, so
            ' column 9 there is the fixed DO that category 1 shows in column 4, and column 12 is
            ' reach 2's CBODu.
            frm.cboTribCat.SelectedIndex = 3
            frm.fgTribs(1, 9) = 6.5             ' fixed DO, after the calculated flow
            frm.fgTribs(1, 12) = 4              ' CBODu, after the calculated DO
            frm.cboTribCat.SelectedIndex = 1
            Assert.Equal(6.5, frm.fgTribs(1, 4))
            Assert.Equal(4.0, ThisProject.ProjectData.Reach(2).CBOD)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsEnableTheirEntriesAndReset()
        Using frm = OpenSample()
            frm.optStdNatural.Checked = True
            Assert.True(frm.txtPctNat.Enabled)
            Assert.False(frm.txtMinDO.Enabled)
            frm.chkSubst1.Checked = True
            Assert.True(frm.txtSubst1Units.Enabled)
            frm.TabMain.SelectedIndex = 1
            frm.TabModel.SelectedIndex = 1
            ' The map dialog is answered by clicking its link named lbl3, which the test expects
            ' to select soil type index 2.
            Answer("lbl3")
            frm.btnMap.PerformClick()
            Assert.Equal(2, frm.cboSoilType.SelectedIndex)
            ' Each Reset button is pressed after a value was changed directly in the project, so
            ' the asserts show the reset and not an untouched default.
            ThisProject.ProjectData.ScaleFactor.Area = 2
            frm.TabModel.SelectedIndex = 4
            frm.btnResetAll.PerformClick()
            Assert.Equal(1.0, ThisProject.ProjectData.ScaleFactor.Area)
            Assert.Equal("Note: no scale factors have non-default values.", frm.lblScaleFactorWarning.Text)
            ThisProject.ProjectData.Errors.Depth.LBound = 3
            frm.TabModel.SelectedIndex = 5
            frm.btnReset.PerformClick()
            Assert.Equal(0.5, frm.fgBounds(1, 2))
        End Using
    End Sub

    <Fact>
    Public Sub NaturalDOIsImportedFromAnotherVersion()
        Using frm = OpenSample()
            ' A copy of the sample's data named Natural becomes a second entry in Project, with
            ' NumProjects 2, so the import has another version to read from; the dialog is only
            ' confirmed with OK.
            Dim Other As New clsProject With {.ProjectData = ThisProject.ProjectData.Copy}
            Other.ProjectData.Name = "Natural"
            Project = {ThisProject, Other}
            NumProjects = 2
            ThisProject.ProjectData.DOStd.Type = enumDOStd.doNatural
            frm.TabMain.SelectedIndex = 2
            frm.TabBranch.SelectedIndex = 3
            Answer("OK")
            frm.btnImportStd.PerformClick()
            Assert.InRange(ThisProject.ProjectData.Branch(1).DoStd.MinDO, 7.3, 8.3)
            Assert.EndsWith("Natural DO imported from Natural", ThisProject.ProjectData.DOStd.Notes)
        End Using
    End Sub

    <Fact>
    Public Sub CheckReportsABrokenAndASoundStructure()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 3
            frm.btnDispAll.PerformClick()
            Assert.True(frm.chkDispDams.Checked)
            ' The tooltip names the property row under the mouse.
            Cursor.Position = frm.fgReachProp.PointToScreen(New Point(60, 28))
            frm.fgReachProp.GetType.GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.fgReachProp, {New MouseEventArgs(MouseButtons.None, 0, 60, 28, 0)})
            Assert.Equal("General", frm.ToolTip.GetToolTip(frm.fgReachProp))
            ' With branch 2 draining to the end of the model the check must show red; with it
            ' draining into reach 3, the sample's confluence, the check must show green.
            ThisProject.ProjectData.Branch(2).DSReach = EOM
            Answer("OK")
            frm.btnCheck.PerformClick()
            Assert.True(frm.picRed.Visible)
            ThisProject.ProjectData.Branch(2).DSReach = 3
            Answer("OK")
            frm.btnCheck.PerformClick()
            Assert.True(frm.picGreen.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub BranchesAndDamsAreAddedCopiedAndDeleted()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            frm.TabBranch.SelectedIndex = 2
            ' Three answers are queued for adding East Fork and two for pasting the copy as West
            ' Fork. Deleting East Fork (item 3) and the new dam each take two Yes confirmations.
            Answer("East Fork", "5", "2")
            frm.btnAddBranch.PerformClick()
            frm.cboBranch.SelectedIndex = 2
            frm.btnCopyBranch.PerformClick()
            Answer("West Fork", "2")
            frm.btnPasteBranch.PerformClick()
            Assert.Equal({"(Display All Branches)", "1. Main Stem", "2. North Fork", "3. East Fork", "4. West Fork"}, frm.cboBranch.Items.Cast(Of String))
            frm.cboBranch.SelectedIndex = 3
            Answer("Yes", "Yes")
            frm.btnDeleteBranch.PerformClick()
            frm.cboBranch.SelectedIndex = 1
            frm.fgReaches.Row = 3
            frm.TabBranch.SelectedIndex = 1
            Answer("New Dam")
            frm.btnAddDam.PerformClick()
            ' The new dam is expected in row 2, below the sample's one dam in row 1.
            Assert.Equal("New Dam", frm.fgDams(2, 1))
            frm.fgDams.Row = 2
            Answer("Yes", "Yes")
            frm.btnDeleteDam.PerformClick()
            With ThisProject.ProjectData
                ' Three branches remain, and West Fork is now number 3, as the "Branch 3. West
                ' Fork" entry in the reach combo shows.
                Assert.Equal(3, .NumBranches)
                Assert.Equal(1, .NumDams)
                Assert.Equal(8, .NumReaches)
            End With
            Assert.True(ThisProject.CalcProcess(True))
            Assert.Contains("Branch 3. West Fork", frm.cboReachProp.Items.Cast(Of String))
            ' Added after a reach, new or copied: the junction goes below that reach, and the
            ' branch and its last reach both drain into it.
            With ThisProject.ProjectData
                ThisProject.AddBranch("South Fork", 1, True, 2, enumReachType.rtStream)
                Assert.Equal({2, 2}, {.Branch(4).DSReach, .Reach(.NumReaches).DSReach})
                ThisProject.AddBranch("Copy", 1, True, .Branch(2).Copy, {Nothing, .Reach(.Branch(2).USReach)})
                Assert.Equal({2, 2}, {.Branch(5).DSReach, .Reach(.NumReaches).DSReach})
                Assert.Equal(enumReachType.rtBranch, .Reach(2).Type)
                Assert.True(ThisProject.CalcProcess(True))
            End With
            ' The first branch of an empty model is the main stem.
            Dim Empty As New clsProject
            ' Both counts are zeroed to give an empty model before its first branch is added.
            Empty.ProjectData.NumBranches = 0
            Empty.ProjectData.NumReaches = 0
            Empty.AddBranch("Main Stem", EOM, False, 2, enumReachType.rtStream)
            Assert.Equal(enumBranchType.btMainStem, Empty.ProjectData.Branch(1).Type)
        End Using
    End Sub

    <Fact>
    Public Sub ReachesAreInsertedAppendedAndDeletedOnTheNetwork()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 3
            ' The name typed for reach 3 goes with it when a reach is inserted above it.
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Reach 3. Confluence with branch 2 (North Fork)")
            frm.fgReachProp(frm.fgReachProp.FindRow("Reach Name", 0, 0, False, True, False), 1) = "Junction"
            ' The inserted reach takes number 3 and shifts the renamed reach to 4, which must keep
            ' the name Junction.
            Answer("1", "New Stream")
            frm.mnuNetworkInsertReach.PerformClick()
            Assert.Equal("Junction", ThisProject.ProjectData.Reach(4).Name)
            ' Appending to the main stem leaves the North Fork's first reach unlinked.
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Branch 1. Main Stem")
            Answer("1", "Tail")
            frm.mnuNetworkAppendReaches.PerformClick()
            Assert.Equal(0, ThisProject.ProjectData.Reach(8).USReach)
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Reach 3. New Stream")
            Answer("Yes")
            frm.mnuNetworkDeleteReach.PerformClick()
            Assert.Equal(7, ThisProject.ProjectData.NumReaches)
            Assert.True(frm.picGreen.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub PropertyGridRowsGoToTheirOwnFieldsAndGeneralDataToTheTabs()
        Using frm = OpenSample()
            frm.txtDeltaX.Text = "0.3"          ' typed on the Settings tab, then the Network tab
            frm.TabMain.SelectedIndex = 3
            ' A project name typed in the property grid must reach the Settings name box and the
            ' version combo, and the DeltaX typed before must survive a change of the selected
            ' reach.
            frm.fgReachProp(frm.fgReachProp.FindRow("Project Name", 0, 0, False, True, False), 1) = "Rho Prop"
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Reach 5. Lower Main Stem")
            Assert.Equal("Rho Prop", frm.txtProjName.Text)
            Assert.Equal("Rho Prop", frm.cboVersion.Text)
            Assert.Equal("0.3", frm.txtDeltaX.Text)
            ' The area's first row, under Stream Geometry; its second, under Lateral Inflow, is left.
            frm.fgReachProp(frm.fgReachProp.FindRow("Lateral Drainage Area, sq mi", 0, 0, False, True, False), 1) = "6.5"
            ' The calibration group repeats the lateral inflow's captions.
            Dim Cal As Integer = frm.fgReachProp.FindRow("Measured Calibration Data", 0, 0, False, True, False)
            ' The search starts at the calibration heading's row Cal, so it finds the calibration
            ' CBODu and not the lateral-inflow row with the same caption; reach 5's own CBOD must
            ' therefore stay 2.
            frm.fgReachProp(frm.fgReachProp.FindRow("CBODu, mg/L", Cal, 0, False, True, False), 1) = "4.5"
            frm.TabMain.SelectedIndex = 0
            With ThisProject.ProjectData.Reach(5)
                Assert.Equal(2.0, .CBOD)
                Assert.Equal(6.5, .Area)
                Assert.Equal(4.5, .Calibration.CBOD)
                Assert.True(Double.IsNaN(.Calibration.NBOD))
            End With
        End Using
    End Sub

    <Fact>
    Public Sub PlusMinusColumnsTakeNegativeNumbers()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            frm.cboStreamCat.SelectedIndex = 4  ' inflows
            ' Category 4 shows inflows. FinishEditing(False) returning True means the -0.5 was
            ' accepted, and the tab switch must commit it to reach 1's fixed flow.
            frm.fgStreams.StartEditing(1, 3, "-0.5")
            Assert.True(frm.fgStreams.FinishEditing(False))
            frm.TabMain.SelectedIndex = 3
            Assert.Equal(-0.5, ThisProject.ProjectData.Reach(1).Flow.Flow)
            frm.cboReachProp.SelectedIndex = frm.cboReachProp.FindStringExact("Reach 1. Upper Main Stem")
            frm.fgReachProp.StartEditing(frm.fgReachProp.FindRow("Fixed Flow, cfs, +/-", 0, 0, False, True, False), 1, "-1")
            Assert.True(frm.fgReachProp.FinishEditing(False))
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

    <Fact>
    Public Sub DeletingTheDamReachDeletesTheDam()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 2
            frm.TabBranch.SelectedIndex = 8
            ' Reach 4 is found by its number in column 1; deleting it must remove the sample's
            ' only dam, leaving fgDams with just its fixed heading row.
            frm.fgReaches.Row = frm.fgReaches.FindRow("4", 1, 0, False, True, False)
            Answer("Yes")
            frm.btnDeleteReach.PerformClick()
            Assert.Equal(0, ThisProject.ProjectData.NumDams)
            Assert.Equal(1, frm.fgDams.Rows.Count)
            ThisProject.ProjectData.Modified = False
        End Using
    End Sub

    ' The end of the model typed in the calibration grid, and imported with natural DO standards,
    ' is saved and read again; the import leaves the model's name.
    <Fact>
    Public Sub EndOfModelRowsAndImportedStandardsAreSaved()
        ' GetTempFileName creates an empty file. Saved adds ".sag" to such a name, so it points to
        ' a file not yet present, while Ndo's file is overwritten below with the import text.
        Dim Ndo As String = IO.Path.GetTempFileName, Saved As String = IO.Path.GetTempFileName & ".sag"
        Dim R As String = """Rch"",""Stream"",1,0,7"
        ' The import text names another project, then gives branch 1 five reach rows and an end
        ' row with 7.2, and branch 2 one reach row and an end row with 7; that 7.2 is what row 6
        ' of fgStandards must show after reloading.
        IO.File.WriteAllLines(Ndo, {"""PROJ: "",""Some Other Study""", """DATE: "",""01-02-2020""", """4.00"",""""", """""",
            "6,""""", "2,""""", """""", """Natural DO""", """Reach"",""TypeNm"",""TypeNo"",""RivMi"",""NatDO""",
            """""", """Branch 1""", R, R, R, R, R, """EOB"",""End of Branch"",0,0,7.2", """""", """Branch 2""", R, """EOB"",""End of Branch"",0,0,7"})
        Using frm = OpenSample()
            ThisProject.ProjectData.DOStd.Type = enumDOStd.doNatural
            frm.TabMain.SelectedIndex = 2
            frm.TabBranch.SelectedIndex = 3
            Answer(Ndo)
            frm.btnImportStd.PerformClick()
            Assert.Equal("Sample Creek", frm.txtProjName.Text)
            ' Rows 1 to 5 hold the main stem's five reaches, so row 6 is the end-of-model row.
            frm.fgCalibration(6, 2) = 6.1       ' DO at the end of the model
            ' FileName is set so that the save writes to Saved. Reopening that file through the
            ' recent-files handler makes the following asserts read what was written.
            FileName = Saved
            frm.msFileSave.PerformClick()
            frm.mnuFileMRU_Click(0, Saved)
            Assert.Equal("Sample Creek", ThisProject.ProjectData.Name)
            Assert.Equal("EOM", frm.fgCalibration(6, 0))
            Assert.Equal(6.1, frm.fgCalibration(6, 2))
            Assert.Equal(7.2, frm.fgStandards(6, 2))
        End Using
    End Sub

    <Fact>
    Public Sub ProfileFollowsBranchCategoryAndLegend()
        Using frm = OpenSample()
            frm.TabMain.SelectedIndex = 4
            ' Index 2 of the branch combo must plot only North Fork, category 4 must put its own
            ' caption on the Y axis, and the legend check box must place the legend at the right.
            frm.cboBranchProfile.SelectedIndex = 2
            frm.cboProfileCat.SelectedIndex = 4
            frm.chkLegend.Checked = True
            Assert.Equal("North Fork", frm.chtProfile.Series(0).Name)
            Assert.Equal(frm.cboProfileCat.Text, frm.chtProfile.AxisY.Title)
            Assert.Equal(C1.Chart.Position.Right, frm.chtProfile.Legend.Position)
        End Using
    End Sub

    <Fact>
    Public Sub F1TogglesContextHelp()
        Using frm = OpenSample()
            ' OnKeyUp is raised through reflection with F1; this must check What's This help and
            ' show the form's help button.
            frm.GetType.GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {New KeyEventArgs(Keys.F1)})
            Assert.True(frm.msHelpWhatsThis.Checked)
            Assert.True(frm.HelpButton)
        End Using
    End Sub

End Class

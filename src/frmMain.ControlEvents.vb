' Marks the current project modified and clears or sets ErrorProvider messages as the user edits
' controls, checks text boxes and grid cells, and handles recent-file reopening, importing DO
' standards and startup. At load, SetupEventHandler walks the whole control tree and attaches
' shared handlers. Validating handlers cancel the focus change on bad input, and
' Controls_Validated clears the error once input passes. The version combo box mirrors the Project
' array by index, so after a read or a rename it is rebuilt from Project(0) to Project(NumProjects
' - 1) and the earlier index is selected again. Startup runs Load first (handlers, recent-file
' list, window position, restricted menus) and then Shown (optional auto-update, registration
' check).
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Form region"

#End Region

#Region "Form functions/procedures"


#Region "user data"

    ''' <summary>
    ''' Recursive: it attaches handlers to ctrl and then descends into every child, so one call with
    ''' Me covers every nested container. Calling it again on the same control would attach each
    ''' handler a second time, so it runs only from frmMain_Load.
    ''' </summary>
    Private Sub SetupEventHandler(ByVal ctrl As Control)

        If TypeOf ctrl Is TextBox Then
            AddHandler ctrl.KeyPress, AddressOf Controls_KeyPress
            AddHandler ctrl.Validated, AddressOf Controls_Validated
        ElseIf TypeOf ctrl Is C1.Win.FlexGrid.C1FlexGrid Then
            ' AfterEdit is declared on C1FlexGrid, not Control, so the grid must be cast first.
            ' For grids, a finished cell edit marks the project modified, not a keypress.
            Dim fg As C1.Win.FlexGrid.C1FlexGrid = ctrl
            AddHandler fg.AfterEdit, AddressOf Controls_AfterEdit
            AddHandler fg.Validated, AddressOf Controls_Validated
        End If
        ' This is a separate If, not ElseIf. Every radio button and check box gets the Click
        ' handler, but only cboSoilType and these three buttons among other controls do.
        If TypeOf ctrl Is RadioButton OrElse TypeOf ctrl Is CheckBox OrElse ctrl Is cboSoilType _
            OrElse ctrl Is btnMap OrElse ctrl Is btnResetAll OrElse ctrl Is btnReset Then
            AddHandler ctrl.Click, AddressOf Controls_Click
        End If
        For Each ctrl2 As Control In ctrl.Controls
            SetupEventHandler(ctrl2)
        Next
    End Sub

    ''' <summary>
    ''' Validated fires only when Validating was not cancelled, so this clears any error left from
    ''' an earlier failed attempt.
    ''' </summary>
    Private Sub Controls_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

        ErrorProvider.SetError(DirectCast(sender, Control), "")

    End Sub

    ''' <summary>
    ''' Any character keypress marks the project modified, even if the value ends up unchanged.
    ''' </summary>
    Private Sub Controls_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ErrorProvider.SetError(DirectCast(sender, Control), "")
        ThisProject.ProjectData.Modified = True

    End Sub
    Private Sub Controls_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ThisProject.ProjectData.Modified = True

    End Sub
    Private Sub Controls_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.FlexGrid.RowColEventArgs)

        ErrorProvider.SetError(DirectCast(sender, Control), "")
        ThisProject.ProjectData.Modified = True

    End Sub

    ''' <summary>
    ''' Or evaluates both sides, but Val never throws: it reads the leading number or returns 0. So
    ''' "abc" fails IsNumeric, "-3" fails the sign test and "0" passes. Setting e.Cancel keeps focus
    ''' in the box until the value is fixed.
    ''' </summary>
    Private Sub txtNonNeg_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinDO.Validating, txtDSRMile.Validating, txtDSElev.Validating, txtC1Coef.Validating, txtPctNat.Validating

        If Not IsNumeric(sender.Text) Or Val(sender.text) < 0 Then
            ErrorProvider.SetError(sender, "You must enter a non-negative numeric value.")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Same test with zero excluded: "0" is rejected and "0.5" passes.
    ''' </summary>
    Private Sub txtPos_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDeltaX.Validating
        If Not IsNumeric(sender.Text) Or Val(sender.text) <= 0 Then
            ErrorProvider.SetError(sender, "You must enter a positive numeric value.")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Rewrites the text in canonical numeric form, so " 007.50" becomes "7.5". Despite the method
    ''' name, only txtMinDO is handled.
    ''' </summary>
    Private Sub txtDSRMile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMinDO.Validated
        sender.Text = Val(sender.Text)
    End Sub

    ''' <summary>
    ''' The text is trimmed first, so a name made only of spaces is rejected too.
    ''' </summary>
    Private Sub txtNonEmpty_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtProjName.Validating

        If sender.text.trim.length = 0 Then
            ErrorProvider.SetError(sender, "You must enter a non-empty string.")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' SaveForm writes the edited name into the current project first, so the rebuilt list shows
    ''' the new name at the same index.
    ''' </summary>
    Private Sub txtProjName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProjName.Validated


        ' Switch model version list when project name changes, in case name changed
        Dim Version As Integer

        ' Captured before Clear, because clearing the items resets the selection to -1.
        Version = cboVersion.SelectedIndex
        SaveForm()
        cboVersion.Items.Clear()
        Dim i As Integer
        For i = 0 To NumProjects - 1
            cboVersion.Items.Add(Project(i).ProjectData.Name)
        Next
        cboVersion.SelectedIndex = Version


    End Sub

    ''' <summary>
    ''' Row 0 is the header, so the scan starts at row 1 and returns True at the first blank or
    ''' whitespace-only cell. A grid with only the header row returns False.
    ''' </summary>
    Private Function HasBlankCell(ByVal fg As MyFlexGrid, ByVal col As Integer) As Boolean

        Dim r As Integer

        For r = 1 To fg.Rows.Count - 1
            If Trim(fg(r, col)) = "" Then
                HasBlankCell = True
                Exit Function
            End If
        Next
        HasBlankCell = False

    End Function


    ''' <summary>
    ''' MiddleLeft puts the error icon outside the editor's left edge. A padding of minus the icon
    ''' width pulls it back inside the in-cell editor, and the stale error from the previous cell is
    ''' cleared.
    ''' </summary>
    Private Sub fg_SetupEditor(ByVal sender As Object, ByVal e As C1.Win.FlexGrid.RowColEventArgs) Handles fgDams.SetupEditor, fgIntakes.SetupEditor, fgReaches.SetupEditor, fgStreams.SetupEditor, fgTribs.SetupEditor, fgKinetics.SetupEditor, fgScaleFactors.SetupEditor, fgHeadwaters.SetupEditor, fgDischarges.SetupEditor, fgGeneral.SetupEditor, fgCalibration.SetupEditor, fgStandards.SetupEditor
        With ErrorProvider
            .SetIconAlignment(DirectCast(sender, C1.Win.FlexGrid.C1FlexGrid).Editor, ErrorIconAlignment.MiddleLeft)
            .SetIconPadding(DirectCast(sender, C1.Win.FlexGrid.C1FlexGrid).Editor, -.Icon.Width)
            .SetError(DirectCast(sender, C1.Win.FlexGrid.C1FlexGrid).Editor, "")
        End With
    End Sub
    ''' <summary>
    ''' Blocks adding or deleting rows from the context menu on these grids. fgReaches and fgGeneral
    ''' use the next handler, whose message points to their buttons.
    ''' </summary>
    Private Sub fg_BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles fgDams.BeforeContextMenu, fgIntakes.BeforeContextMenu, fgStreams.BeforeContextMenu, fgTribs.BeforeContextMenu, fgKinetics.BeforeContextMenu, fgScaleFactors.BeforeContextMenu, fgHeadwaters.BeforeContextMenu, fgDischarges.BeforeContextMenu, fgStandards.BeforeContextMenu, fgCalibration.BeforeContextMenu
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows, ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                ErrorMsg("You cannot add or delete rows using the context menu.", Nothing)
                e.Cancel = True
        End Select
    End Sub
    Private Sub fgBrRc_BeforeContextMenu(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles fgReaches.BeforeContextMenu, fgGeneral.BeforeContextMenu
        Select Case e.ContextMenuType
            Case ContextMenuEventArgs.ContextMenuTypeEnum.DeleteRows, ContextMenuEventArgs.ContextMenuTypeEnum.AppendRows, ContextMenuEventArgs.ContextMenuTypeEnum.InsertRows
                ErrorMsg("You cannot add or delete rows using the context menu; please use the provided 'Add...', 'Insert...' or 'Delete...' button for that purpose.", Nothing)
                e.Cancel = True
        End Select
    End Sub
    Private Sub fgScaleFactors_CellChanged(ByVal sender As System.Object, ByVal e As C1.Win.FlexGrid.RowColEventArgs) Handles fgScaleFactors.CellChanged
        UpdateScaleFactorLabel()
    End Sub
    ''' <summary>
    ''' A row whose column-0 label contains "Temperature" has a default of 0, and every other row a
    ''' default of 1. For example, rows Temperature=0, Reaeration=1.2 and Decay=1 give NumChanged=1
    ''' and a warning. A blank non-temperature value reads as 0 and so counts as changed.
    ''' </summary>
    Private Sub UpdateScaleFactorLabel()
        Dim NumChanged As Integer = 0
        With fgScaleFactors
            For r As Integer = 1 To .Rows.Count - 1
                If .Item(r, 0) IsNot Nothing AndAlso .Item(r, 0) Like "*Temperature*" Then
                    If Val(.Item(r, 1)) <> 0 Then NumChanged += 1
                Else
                    If Val(.Item(r, 1)) <> 1 Then NumChanged += 1
                End If
            Next
        End With
        If NumChanged = 0 Then
            lblScaleFactorWarning.Text = "Note: no scale factors have non-default values."
        Else
            lblScaleFactorWarning.Text = "Warning: " & NumChanged & " scale factors have non-default values."
        End If
    End Sub
    ''' <summary>
    ''' Shared by the scale-factor and kinetics grids. It checks the label one column to the left of
    ''' the edited cell. Temperature rows skip this check entirely, so they may hold negatives, and
    ''' they do not set Modified here.
    ''' </summary>
    Private Sub fgScaleFactors_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.FlexGrid.ValidateEditEventArgs) Handles fgScaleFactors.ValidateEdit, fgKinetics.ValidateEdit
        With DirectCast(sender, C1.Win.FlexGrid.C1FlexGrid)
            Dim Editor As Control = .Editor
            If Not DirectCast(sender, MyFlexGrid)(e.Row, e.Col - 1) Like "*Temperature*" Then
                Dim msg As String = ""
                ' Only the sign is tested. Text such as "abc" reads as 0 and passes.
                msg = IIf(Val(Editor.Text) < 0, "You must enter a non-negative number", "")

                If msg = "" Then
                    ErrorProvider.SetError(Editor, msg)
                    Editor.Text = Editor.Text.Replace(vbCrLf, "")
                    ' On success, line breaks are removed from the editor text before the value is
                    ' committed.
                    e.Cancel = False
                Else
                    ErrorProvider.SetError(Editor, msg & " for " & vbCrLf & "thetas and scale factors - press ESC to cancel edit")
                    ' Cancelling keeps the editor open with its text cleared until a valid value
                    ' is typed or ESC is pressed.
                    e.Cancel = True
                    Editor.Text = ""
                End If
                ' The project is marked modified for rejected values as well as accepted ones.
                ThisProject.ProjectData.Modified = True
            End If

        End With

    End Sub
    Private Sub fg_ValidateEdit(ByVal sender As System.Object, ByVal e As C1.Win.FlexGrid.ValidateEditEventArgs) Handles fgStandards.ValidateEdit, fgHeadwaters.ValidateEdit, fgDischarges.ValidateEdit, fgGeneral.ValidateEdit, fgReaches.ValidateEdit, fgIntakes.ValidateEdit, fgDams.ValidateEdit, fgStreams.ValidateEdit, fgTribs.ValidateEdit, fgReachProp.ValidateEdit, fgCalibration.ValidateEdit
        ValidateGrid(DirectCast(sender, MyFlexGrid), e, ErrorProvider)

    End Sub
    Private Sub fg_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.FlexGrid.RowColEventArgs) Handles fgDams.AfterEdit, fgStreams.AfterEdit, fgTribs.AfterEdit, fgHeadwaters.AfterEdit
    End Sub
    Private Sub fgReachProp_LeaveCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgReachProp.LeaveCell
    End Sub


#End Region

#Region "tbsScenario"

    ''' <summary>
    ''' Two import routes. One finds the chosen model version by name, recalculates it and copies
    ''' its computed DO into this project's MinDO. The other reads a standards file. Either way the
    ''' form is reloaded afterwards.
    ''' </summary>
    Private Sub btnImportStd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportStd.Click
        Dim frm As New frmImportDoStd
        Dim Index As Integer

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If frm.optImportFromOtherModelversion.Checked Then
                For i As Integer = 0 To NumProjects - 1
                    ' If no name matches, Index keeps its initial 0 and the first project is used.
                    If Project(i).ProjectData.Name = frm.lstVersion.SelectedItem Then
                        Index = i
                        Exit For
                    End If
                Next
                ' CalcSag and CalcDoStd run only when CalcProcess(False) returns True.
                With Project(Index)
                    If .CalcProcess(False) Then
                        .CalcSag()
                        .CalcDoStd()
                    End If
                End With
                With ThisProject.ProjectData
                    ' Reach j of this project takes reach j of the source, rounded to 2 decimals
                    ' (4.567 becomes 4.57). The source therefore needs at least as many reaches
                    ' and branches as this project.
                    For j As Integer = 1 To .NumReaches
                        .Reach(j).DoStd.MinDO = Math.Round(Project(Index).ProjectData.Reach(j).xDO, 2)
                    Next
                    For j As Integer = 1 To .NumBranches
                        .Branch(j).DoStd.MinDO = Math.Round(Project(Index).ProjectData.Branch(j).DOx.CalcDO, 2)
                    Next
                    .DOStd.Notes &= " Natural DO imported from " & Project(Index).ProjectData.Name
                End With
            Else ' import from text file
                With ThisProject
                    ' Dir$ returns an empty string when no file matches the path.
                    If Dir$(frm.txtFilename.Text) = "" Then
                        ErrorMsg("Unable to open file: " & frm.txtFilename.Text, Nothing)
                    Else
                        .ReadStdData(frm.txtFilename.Text)
                        .ProjectData.DOStd.Notes &= " Natural DO imported from " & frm.txtFilename.Text
                    End If
                End With
            End If
            ' Reloads the controls from project data so imported values appear. This runs on both
            ' routes, including when the file was missing.
            LoadForm(False)
        End If
    End Sub

#End Region

#Region "tbsGraph"
    Private Sub chkReachNumbers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReachNumbers.CheckedChanged
        DrawGraph()
    End Sub
#End Region

    ''' <summary>
    ''' Called by the recent-file list with the chosen file. Order matters: SaveIfModified may
    ''' abort, and SaveForm pushes pending edits into the current project before ReadProject runs.
    ''' On success, Version is used as the combo and Project index. On failure, the file is dropped
    ''' from the list. Either way, the list is saved to the registry.
    ''' </summary>
    Public Sub mnuFileMRU_Click(ByVal Number As Integer, ByVal FileName As String)

        Dim Version As Integer

        StatusBarPanelText.Text = ""
        If Not SaveIfModified() Then
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        SaveForm()
        WriteProgress(0, 100, "", Me)

        If ReadProject(FileName, False, False, Version) Then
            'now need to reset the model version list, in case the program name has changed
            cboVersion.Items.Clear()
            Dim i As Integer
            For i = 0 To NumProjects - 1
                cboVersion.Items.Add(Project(i).ProjectData.Name)
            Next
            ' If Version falls outside the rebuilt list, the selection and ThisProject are left
            ' unchanged.
            If cboVersion.Items.Count > 0 Then
                If Version <= cboVersion.Items.Count - 1 Then
                    cboVersion.SelectedIndex = Version
                    ThisProject = Project(Version)
                End If
            End If

            LoadForm(False)
            'need to initialize the combo box for kinetics
            cboBranch.SelectedIndex = 0
            TabBranch.SelectedIndex = 0
            TabModel.SelectedIndex = 0
            TabMain.SelectedIndex = 0
            EnableMenus(True)
            mru.AddFile(FileName)
        Else
            ' failed to open file for some reason, remove from MRU list
            mru.RemoveFile(FileName)
        End If

        WriteProgress(100, 100, "", Nothing)
        TabMain.SelectedIndex = 0
        StatusBarPanelText.Text = ""
        Cursor = Cursors.Default

        mru.SaveToRegistry()

    End Sub

    ''' <summary>
    ''' Clicks the first item of the recent-files submenu as though the user had done so. Nothing
    ''' happens when the submenu is empty.
    ''' </summary>
    Private Sub mnuFileOpenLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileOpenLast.Click

        If msFileMru.DropDownItems.Count > 0 Then
            msFileMru.DropDownItems.Item(0).PerformClick()
        End If

    End Sub


    Private Sub ToolbarMain_LayoutCompleted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolbarMain.LayoutCompleted

    End Sub

    ''' <summary>
    ''' While the combo sits in the toolbar overflow and is wider than 75, it shrinks by 10% per
    ''' pass (200, 180, 162, 146, ...). PerformLayout recomputes its placement so the loop can end
    ''' once it fits.
    ''' </summary>
    Private Sub cboVersion_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVersion.LocationChanged
        'because MDI (1) and overflow (2) at the same time
        While cboVersion.Placement = ToolStripItemPlacement.Overflow And cboVersion.Width > 75
            ' Lets pending layout and paint messages run before the next resize.
            Application.DoEvents()
            With cboVersion
                .Width = .Width * 0.9
            End With
            ToolbarMain.PerformLayout()
        End While

    End Sub

#Region " Update region"
    ''' <summary>
    ''' Forwards update-download progress to the shared progress display, owned by this form.
    ''' </summary>
    Private Sub Updates_Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal Text As String) Handles Updates.Progress
        WriteProgress(Value, MaxValue, Text, Me)
    End Sub

    Private Sub Updates_ProgressComplete() Handles Updates.ProgressComplete
        WriteProgress(-1, 100, "", Nothing)
    End Sub

#End Region

    ''' <summary>
    ''' Runs after the form is visible. It reads the update location and the auto-update flag from
    ''' the "DOSAG" registry settings. If auto-update is on and UpdatesInstalled returns True, the
    ''' form closes and the registration check is skipped.
    ''' </summary>
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Application.DoEvents()
        UpdateLocation = GetSetting("DOSAG", "Updates", "Location", "https://www.updates.example/Download/")
        AutoUpdates = GetSetting("DOSAG", "Updates", "AutoUpdates", False)
        If AutoUpdates Then
            If Updates.UpdatesInstalled(UpdateLocation, False, ShutdownCommandline) Then
                Close()
                Exit Sub
            End If
        End If

        CheckRegistered()

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' SetupEventHandler runs before any project is loaded, so every control already carries
        ' the shared handlers when data arrives.
        AppIcon = Icon
        ' Typing and clicking in the controls now mark the project modified.
        SetupEventHandler(Me)
        ' The list calls mnuFileMRU_Click with the chosen entry's number and file name.
        mru = New clsMruStripMenu(msFileMru, AddressOf mnuFileMRU_Click)
        GetWindowPos("DOSAG", Me)
        ' Only New/Build, Open, Open Last, Recent Files and Help until a project is open.
        EnableMenus(False)

    End Sub

    ''' <summary>
    ''' The box can never stay checked. Checking it unchecks it at once, which raises this event
    ''' again with Checked False and does nothing, and then the warning is shown.
    ''' </summary>
    Private Sub chkNH3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNH3.CheckedChanged
        If chkNH3.Checked Then
            chkNH3.Checked = False
            ToxicityWarning()
        End If
    End Sub

    Private Sub ToxicityWarning()
        MessageBox.Show("The Ammonia Toxicity feature has been disabled because the criteria have changed. The 2013 toxicity criteria are based on pH, temperature, and 30Q3, and must be computed using a separate spreadsheet.")
    End Sub

#End Region

End Class

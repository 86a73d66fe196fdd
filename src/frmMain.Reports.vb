Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The input reports, in the order of the Reports menu and the Multiple Reports list.
    ''' </summary>
    Private ReadOnly InputReports() As clsProject.enumReports = {clsProject.enumReports.GeneralInput, clsProject.enumReports.BranchInput, clsProject.enumReports.StructureInput, clsProject.enumReports.GeometryInput, clsProject.enumReports.FlowInput, clsProject.enumReports.WaterQualityInput, clsProject.enumReports.IntakesDischargesInput, clsProject.enumReports.DecayInput, clsProject.enumReports.ReaerationInput, clsProject.enumReports.AllDataInput}

    ''' <summary>
    ''' File menu Print Preview, Print, Send to Text File and Send to Excel: the input data of the
    ''' model version shown, as the input reports (all but All Input Data, which repeats them) in
    ''' one document.
    ''' </summary>
    Private Sub Output(ByVal Dest As enumOutput)
        Try
            Dim Reports(InputReports.Length - 2) As clsProject.enumReports
            Array.Copy(InputReports, Reports, Reports.Length)
            RunReports(Reports, Dest)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds reports of the version shown from what the form holds now: the form is saved into
    ''' ThisProject and the model recalculated (silently) for the counts and computed flows.
    ''' GeneralInput and BranchInput read this form's grids.
    ''' </summary>
    Private Sub RunReports(ByVal Reports() As clsProject.enumReports, ByVal Dest As enumOutput)
        Cursor = Cursors.WaitCursor
        SaveForm()
        ThisProject.CalcProcess(True)
        ThisProject.BuildReport(Reports, New MyFlexGrid, Dest, 0, Me)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reports menu: each input report goes to print preview.
    ''' </summary>
    Private Sub msReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsGeneral.Click, msReportsBranch.Click, msReportsReach.Click, msReportsGeometry.Click, msReportsFlow.Click, msReportsWQ.Click, msReportsIntakes.Click, msReportsDecay.Click, msReportsReaer.Click, msReportsAll.Click
        Try
            Dim Items() As ToolStripMenuItem = {msReportsGeneral, msReportsBranch, msReportsReach, msReportsGeometry, msReportsFlow, msReportsWQ, msReportsIntakes, msReportsDecay, msReportsReaer, msReportsAll}
            RunReports(New clsProject.enumReports() {InputReports(Array.IndexOf(Items, sender))}, enumOutput.outputPreview)
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reports|Multiple Reports: the checked input reports, each in a document of its own or
    ''' combined, to the destination chosen. As frmReport's Multiple Reports, the check states are
    ''' kept in the registry (DOSAG\Input Reports\&lt;caption&gt;).
    ''' </summary>
    Private Sub msReportsMultiple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsMultiple.Click
        Dim frm As New frmMultipleReports
        Try
            Dim Items() As ToolStripMenuItem = {msReportsGeneral, msReportsBranch, msReportsReach, msReportsGeometry, msReportsFlow, msReportsWQ, msReportsIntakes, msReportsDecay, msReportsReaer, msReportsAll}
            With frm.lstReports
                For i As Integer = 0 To Items.Length - 1
                    ' The captions without "&", so "Stream &Flow && Velocity" reads "Stream Flow & Velocity".
                    Dim Caption As String = Items(i).Text.Replace("&&", Chr(0)).Replace("&", "").Replace(Chr(0), "&")
                    .Items.Add(Caption, CBool(GetSetting("DOSAG", "Input Reports", Caption, False)))
                Next
            End With
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Dim Checked As New List(Of clsProject.enumReports)
                With frm.lstReports
                    For i As Integer = 0 To .Items.Count - 1
                        SaveSetting("DOSAG", "Input Reports", .Items(i), .GetItemChecked(i))
                        If .GetItemChecked(i) Then Checked.Add(InputReports(i))
                    Next
                End With
                If frm.chkCombine.Checked Then
                    If Checked.Count > 0 Then RunReports(Checked.ToArray, frm.OutputTo)
                Else
                    For Each Report As clsProject.enumReports In Checked
                        RunReports(New clsProject.enumReports() {Report}, frm.OutputTo)
                    Next
                End If
            End If
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        frm.Dispose() : frm = Nothing
    End Sub

    ''' <summary>
    ''' Reports|Report Options: the headings of the version shown.
    ''' </summary>
    Private Sub msReportsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msReportsOptions.Click
        Dim frm As New frmReportOptions
        frm.ShowDialog(Me)
        frm.Dispose() : frm = Nothing
    End Sub

    ''' <summary>
    ''' Graph on a grid's right-click menu: chtGrid covers the grid with a series for each shown
    ''' column of numbers, against the number in the first column (or the row), until Return to
    ''' Spreadsheet or until the grid's cells change.
    ''' </summary>
    Private Sub fg_Graph(ByVal sender As Object, ByVal e As ContextMenuEventArgs) Handles fgDams.BeforeContextMenu, fgIntakes.BeforeContextMenu, fgStreams.BeforeContextMenu, fgTribs.BeforeContextMenu, fgKinetics.BeforeContextMenu, fgScaleFactors.BeforeContextMenu, fgHeadwaters.BeforeContextMenu, fgDischarges.BeforeContextMenu, fgStandards.BeforeContextMenu, fgReaches.BeforeContextMenu, fgGeneral.BeforeContextMenu, fgCalibration.BeforeContextMenu, fgBounds.BeforeContextMenu, fgReachProp.BeforeContextMenu
        If e.ContextMenuType <> ContextMenuEventArgs.ContextMenuTypeEnum.Graph Then Exit Sub
        Dim fg As MyFlexGrid = sender
        chtGrid.Series.Clear()
        For c As Integer = 1 To fg.Cols.Count - 1
            Dim Points As New List(Of clsChartData)
            For r As Integer = fg.Rows.Fixed To fg.Rows.Count - 1
                If IsNumeric(fg.Item(r, c)) Then Points.Add(New clsChartData(If(IsNumeric(fg.Item(r, 0)), fg.Item(r, 0), r), fg.Item(r, c), fg.Item(r, 0)))
            Next
            If Points.Count > 0 And fg.Cols(c).Visible Then chtGrid.Series.Add(New C1.Win.Chart.Series With {.Name = CStr(fg.Item(0, c)).Replace(vbCrLf, " "), .DataSource = Points, .BindingX = "X", .Binding = "Y"})
        Next
        chtGrid.Parent = fg
        chtGrid.Dock = DockStyle.Fill
        chtGrid.Visible = True
        chtGrid.BringToFront()
        SetupChartContextMenu(chtGrid, False, True)
    End Sub

    Private Sub mnuReturn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuReturn.Click, fgDams.CellChanged, fgIntakes.CellChanged, fgStreams.CellChanged, fgTribs.CellChanged, fgKinetics.CellChanged, fgScaleFactors.CellChanged, fgHeadwaters.CellChanged, fgDischarges.CellChanged, fgStandards.CellChanged, fgReaches.CellChanged, fgGeneral.CellChanged, fgCalibration.CellChanged, fgBounds.CellChanged, fgReachProp.CellChanged
        chtGrid.Visible = False
    End Sub

End Class

' Builds and sends report output, sets context-menu items, edits graph display options and fills
' the tabular report grid for the report form. Output asks frmPrintOptions which tabs to include,
' collects grids and charts into one frmPrint document, and sends that document to the chosen
' target at the end. To capture each category, it selects that category in its combo box before
' reading the grid or chart, then resets the combo to its first entry. SetGraphOptions copies
' GraphOptions into a dialog and back, then redraws all three charts. FillTable asks ThisProject
' to build one report into fgDetails, then underlines cells marked with an underscore.
Option Explicit On


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The dialog controls scope: optAllTabs takes every tab, optThisGrid takes only the current
    ''' view, and chkAllGraphs adds charts to an all-tabs run.
    ''' </summary>
    Private Sub Output(ByVal outputTo As enumOutput)

        Dim OutputDoc As frmPrint
        Dim TempStr As String
        Dim Argument As String
        Dim PageNum As Integer

        Dim dlg As New frmPrintOptions
        dlg.OutputTo = outputTo
        ' IsGrid is False when a chart is showing. For example, TabMain on 4 with TabPart on 1
        ' makes the Or True, so IsGrid is False.
        dlg.IsGrid = Not (TabMain.SelectedIndex = 3 Or (TabMain.SelectedIndex = 4 And TabPart.SelectedIndex = 1) Or (TabMain.SelectedIndex = 5 And TabCal.SelectedIndex = 1))
        dlg.TabName = TabMain.SelectedTab.Text
        ' Cancelling disposes the dialog and returns before any document exists.
        If dlg.ShowDialog(Me) = DialogResult.Cancel Then dlg.Dispose() : Exit Sub

        OutputDoc = New frmPrint
        OutputDoc.Initialize(True)
        ' The tab control stays hidden while the category combos are cycled, and is shown again
        ' near the end.
        TabMain.Visible = False
        If TabMain.SelectedIndex = 0 Or dlg.optAllTabs.Checked Then
            OutputDoc.AddGridContents("Dissolved Oxygen Summary", fgSummary, 0, False)
        End If

        If TabMain.SelectedIndex = 1 Or dlg.optAllTabs.Checked Then
            ' Branch index 0 means all branches. Branch "3" gives "Tabular Results--Branch 3--".
            TempStr = "Tabular Results--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & "--"
            If dlg.optThisGrid.Checked = False Then
                ' The loop stops at Count - 2, so the last category entry is not output.
                For PageNum = 0 To (cboCategoryTable.Items.Count - 2)
                    cboCategoryTable.SelectedIndex = PageNum
                    Dim Title As String = TempStr & "--" & cboCategoryTable.Text
                    ' Each of the six characters : \ / ? [ ] is replaced by an underscore. "Branch
                    ' 1/2" becomes "Branch 1_2".
                    For i = 0 To ":\/?[]".Length - 1
                        Title = Title.Replace(":\/?[]"(i), "_")
                    Next
                    OutputDoc.AddGridContents(Title, fgDetails, 0, False)
                Next
                ' The combo goes back to its first entry, not to the entry selected before the
                ' loop.
                cboCategoryTable.SelectedIndex = 0
            Else
                Dim Title As String = TempStr & "--" & cboCategoryTable.Text
                For i = 0 To ":\/?[]".Length - 1
                    Title = Title.Replace(":\/?[]"(i), "_")
                Next
                OutputDoc.AddGridContents(Title, fgDetails, 0, False)
            End If
        End If
        If TabMain.SelectedIndex = 2 Or dlg.optAllTabs.Checked Then
            ' Each piece of the error text is wrapped as "~piece|". Argument starts as Nothing,
            ' which concatenates as empty, so pieces "A" and "B" give "~A|~B|".
            Dim TextArray As String() = txtErrors.Text.Split(vbNewLine)
            For I = 0 To TextArray.Length - 1
                Argument = Argument & "~" & TextArray(I) & "|"
            Next
            ' The piece count goes in as the row count, so it must match the number of "~...|"
            ' entries built above.
            OutputDoc.AddGridContents("Errors and Warnings", Argument, TextArray.Length, 8, 0)
        End If

        ' Charts are included when their own tab is selected, or when both all tabs and all graphs
        ' are checked.
        If TabMain.SelectedIndex = 3 Or (dlg.optAllTabs.Checked And dlg.chkAllGraphs.Checked) Then
            ' CStr is needed because IIf returns Object. Here slashes become "--" instead of
            ' underscores: "Branch 1/2--" gives "Branch 1--2--".
            TempStr = CStr(IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & "--").Replace("/", "--")
            ' A single chart bypasses the document. The document is closed and set to Nothing, so
            ' the final Print call is skipped. The chart then goes straight to Excel, to
            ' PrintChart, or is refused for text output.
            If dlg.optThisGrid.Checked Then
                If Not OutputDoc Is Nothing Then
                    OutputDoc.Close()
                    OutputDoc.Dispose()
                    OutputDoc = Nothing
                End If
                If dlg.OutputTo = enumOutput.outputExcel Then
                    Dim excel As New clsExcel
                    excel.ExportC1Chart(chtData, TempStr & cboCategoryGraph.Text, "", Nothing)
                    excel.Close()
                ElseIf dlg.OutputTo = enumOutput.outputPrinter Then
                    PrintChart(chtData, True)
                ElseIf dlg.OutputTo = enumOutput.outputPrint Then
                    PrintChart(chtData, False)
                Else
                    System.Windows.Forms.MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                ' Unlike the table loop, this loop covers every graph category, including the
                ' last.
                For PageNum = 0 To cboCategoryGraph.Items.Count - 1
                    cboCategoryGraph.SelectedIndex = PageNum
                    OutputDoc.AddImage(chtData, TempStr & cboCategoryGraph.Text)
                Next
                cboCategoryGraph.SelectedIndex = 0
            End If
        End If

        If TabMain.SelectedIndex = 4 Or dlg.optAllTabs.Checked Then
            ' The trailing ": " passes through the replace loop, so "Partition--All Branches: "
            ' becomes "Partition--All Branches_ ".
            TempStr = "Partition--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & ": "
            For i = 0 To ":\/?[]".Length - 1
                TempStr = TempStr.Replace(":\/?[]"(i), "_")
            Next
            If TabPart.SelectedIndex = 0 Or dlg.optAllTabs.Checked Then
                ' Here all categories are added only when all tabs is checked. The tabular and
                ' calibration sections test optThisGrid instead.
                If dlg.optAllTabs.Checked Then
                    For PageNum = 0 To (cboCategoryPart.Items.Count - 1)
                        cboCategoryPart.SelectedIndex = PageNum
                        OutputDoc.AddGridContents(TempStr & cboCategoryPart.Text, fgPartition, 0, False)
                    Next
                    cboCategoryPart.SelectedIndex = 0
                Else
                    OutputDoc.AddGridContents(TempStr & cboCategoryPart.Text, fgPartition, 0, False)
                End If
            End If
            If TabPart.SelectedIndex = 1 Or (dlg.optAllTabs.Checked And dlg.chkAllGraphs.Checked) Then
                ' This follows the same single-chart path as the data chart, but the Print and
                ' Printer branches are in the opposite order; each still passes the same flag as
                ' before.
                If dlg.optThisGrid.Checked Then
                    If Not OutputDoc Is Nothing Then
                        OutputDoc.Close()
                        OutputDoc.Dispose()
                        OutputDoc = Nothing
                    End If
                    If dlg.OutputTo = enumOutput.outputExcel Then
                        Dim excel As New clsExcel
                        excel.ExportC1Chart(chtPartition, TempStr & cboCategoryPart.Text, "", Nothing)
                        excel.Close()
                    ElseIf dlg.OutputTo = enumOutput.outputPrint Then
                        PrintChart(chtPartition, False)
                    ElseIf dlg.OutputTo = enumOutput.outputPrinter Then
                        PrintChart(chtPartition, True)
                    Else
                        System.Windows.Forms.MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' When charts are added to the document, every partition category is captured.
                    For PageNum = 0 To (cboCategoryPart.Items.Count - 1)
                        cboCategoryPart.SelectedIndex = PageNum
                        OutputDoc.AddImage(chtPartition, TempStr & cboCategoryPart.Text)
                    Next
                    cboCategoryPart.SelectedIndex = 0
                End If
            End If
        End If

        If TabMain.SelectedIndex = 5 Or dlg.optAllTabs.Checked Then
            TempStr = "Calibration--" & IIf(cboBranch.SelectedIndex = 0, "All Branches", "Branch " & cboBranch.Text) & ": "
            For i = 0 To ":\/?[]".Length - 1
                TempStr = TempStr.Replace(":\/?[]"(i), "_")
            Next
            If TabCal.SelectedIndex = 0 Or dlg.optAllTabs.Checked Then
                ' A grid-only run with optThisGrid unchecked loops over all calibration
                ' categories. Otherwise only the current category is added.
                If Not dlg.optThisGrid.Checked Then
                    For PageNum = 0 To (cboCategoryCal.Items.Count - 1)
                        cboCategoryCal.SelectedIndex = PageNum
                        OutputDoc.AddGridContents(TempStr & cboCategoryCal.Text, fgCalibration, 0, False)
                    Next
                    cboCategoryCal.SelectedIndex = 0
                Else
                    OutputDoc.AddGridContents(TempStr & cboCategoryCal.Text, fgCalibration, 0, False)
                End If
            End If
            If TabCal.SelectedIndex = 1 Or (dlg.optAllTabs.Checked And dlg.chkAllGraphs.Checked) Then
                If dlg.optThisGrid.Checked Then
                    If Not OutputDoc Is Nothing Then
                        OutputDoc.Close()
                        OutputDoc.Dispose()
                        OutputDoc = Nothing
                    End If
                    If dlg.OutputTo = enumOutput.outputExcel Then
                        Dim excel As New clsExcel
                        excel.ExportC1Chart(chtCalibration, TempStr & cboCategoryCal.Text, "", Nothing)
                        excel.Close()
                    ElseIf dlg.OutputTo = enumOutput.outputPrint Then
                        PrintChart(chtCalibration, False)
                    ElseIf dlg.OutputTo = enumOutput.outputPrinter Then
                        PrintChart(chtCalibration, True)
                    Else
                        System.Windows.Forms.MessageBox.Show("You cannot export a chart to a text file.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    ' All calibration categories are captured as images, then the combo is reset
                    ' to its first entry.
                    For PageNum = 0 To cboCategoryCal.Items.Count - 1
                        cboCategoryCal.SelectedIndex = PageNum
                        OutputDoc.AddImage(chtCalibration, TempStr & cboCategoryCal.Text)
                    Next
                    cboCategoryCal.SelectedIndex = 0
                End If
            End If
        End If

        ' The document is printed only if no single-chart branch set it to Nothing. The dialog is
        ' disposed either way.
        TabMain.Visible = True
        If Not OutputDoc Is Nothing Then OutputDoc.Print(dlg.OutputTo)
        dlg.Dispose()
        dlg = Nothing

    End Sub
    ''' <summary>
    ''' Menu items are chosen by the name of the control that opened the menu. Any name matching
    ''' "fg*" shows Show Graph, "chtGrid" shows Return, and every other control shows Graph Options.
    ''' </summary>
    Private Sub mnuPopup_Popup(sender As Object, e As System.EventArgs) Handles mnuPopup.Opening
        Dim lastControl As Control
        lastControl = Me.mnuPopup.SourceControl
        If lastControl.Name Like "fg*" Then
            Me.mnuGraphOptions.Visible = False
            Me.mnuShowGraph.Visible = True
            Me.mnuReturn.Visible = False
        ElseIf lastControl.Name = "chtGrid" Then
            Me.mnuGraphOptions.Visible = False
            Me.mnuShowGraph.Visible = False
            Me.mnuReturn.Visible = True
        Else
            Me.mnuGraphOptions.Visible = True
            Me.mnuShowGraph.Visible = False
            Me.mnuReturn.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Only OK writes the dialog values back. Cancel leaves GraphOptions unchanged, and the dialog
    ''' is disposed in both cases.
    ''' </summary>
    Private Sub SetGraphOptions()
        Dim dlg As New frmGraphOptions

        With Me.GraphOptions
            For i As Integer = 0 To dlg.lstDisplay.Items.Count - 1
                ' Choose is 1-based, hence i + 1. The order of its 19 flags must match both the
                ' dialog's list order and the Select Case below. If the list has more than 19
                ' entries, Choose returns Nothing for the extra ones.
                dlg.lstDisplay.SetItemChecked(i, Choose(i + 1, .Display_computed, .Display_calibration, .Display_DO_standards, .Label_computed_number, .Label_calibration_number, .Label_DOStd_number, .Label_computed_name, .Label_calibration_name, .Label_DOStd_name, .Label_streams, .Label_discharges, .Label_intakes, .Label_tributaries, .Label_branches, .Label_dams, .Display_flyovers, .Computed_symbols, .Colored_background, .Monochrome_plots))
            Next i
            dlg.chkX.Checked = .AutoX
            ' Numeric limits are copied to and from text boxes by implicit conversion.
            dlg.txtMinX.Text = .MinX
            dlg.txtMaxX.Text = .MaxX
            dlg.chkY.Checked = .AutoY
            dlg.txtMinY.Text = .MinY
            dlg.txtMaxY.Text = .MaxY
            dlg.txtFootnote.Text = .Footnote
        End With
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            With Me.GraphOptions
                For i As Integer = 0 To dlg.lstDisplay.Items.Count - 1
                    ' Case numbers map list positions to flags in the same order as the Choose
                    ' call above. Changing one without the other would swap settings.
                    Select Case i
                        Case 0 : .Display_computed = dlg.lstDisplay.GetItemChecked(i)
                        Case 1 : .Display_calibration = dlg.lstDisplay.GetItemChecked(i)
                        Case 2 : .Display_DO_standards = dlg.lstDisplay.GetItemChecked(i)
                        Case 3 : .Label_computed_number = dlg.lstDisplay.GetItemChecked(i)
                        Case 4 : .Label_calibration_number = dlg.lstDisplay.GetItemChecked(i)
                        Case 5 : .Label_DOStd_number = dlg.lstDisplay.GetItemChecked(i)
                        Case 6 : .Label_computed_name = dlg.lstDisplay.GetItemChecked(i)
                        Case 7 : .Label_calibration_name = dlg.lstDisplay.GetItemChecked(i)
                        Case 8 : .Label_DOStd_name = dlg.lstDisplay.GetItemChecked(i)
                        Case 9 : .Label_streams = dlg.lstDisplay.GetItemChecked(i)
                        Case 10 : .Label_discharges = dlg.lstDisplay.GetItemChecked(i)
                        Case 11 : .Label_intakes = dlg.lstDisplay.GetItemChecked(i)
                        Case 12 : .Label_tributaries = dlg.lstDisplay.GetItemChecked(i)
                        Case 13 : .Label_branches = dlg.lstDisplay.GetItemChecked(i)
                        Case 14 : .Label_dams = dlg.lstDisplay.GetItemChecked(i)
                        Case 15 : .Display_flyovers = dlg.lstDisplay.GetItemChecked(i)
                        Case 16 : .Computed_symbols = dlg.lstDisplay.GetItemChecked(i)
                        Case 17 : .Colored_background = dlg.lstDisplay.GetItemChecked(i)
                        Case 18 : .Monochrome_plots = dlg.lstDisplay.GetItemChecked(i)
                    End Select
                Next i
                .AutoX = dlg.chkX.Checked
                .MinX = dlg.txtMinX.Text
                .MaxX = dlg.txtMaxX.Text
                .AutoY = dlg.chkY.Checked
                .MinY = dlg.txtMinY.Text
                .MaxY = dlg.txtMaxY.Text
                .Footnote = dlg.txtFootnote.Text
            End With
            ' Three checkboxes on the form are kept in step with the new options before the charts
            ' are redrawn.
            Me.chkCalData.Checked = Me.GraphOptions.Display_calibration
            Me.chkStdData.Checked = Me.GraphOptions.Display_DO_standards
            Me.chkReachNumbers.Checked = Me.GraphOptions.Label_computed_number
            ' All three charts are redrawn, not just the one showing, so each reflects the new
            ' options when next viewed.
            Me.DrawGraph(enumChart.chtData)
            Me.DrawGraph(enumChart.chtCalibration)
            Me.DrawGraph(enumChart.chtPartition)
        End If
        dlg.Dispose()

    End Sub
    ''' <summary>
    ''' Tab 0 resets the branch to the first entry, or to -1 if the combo is empty, and disables the
    ''' branch combo. Tabs 3 to 5 attach the context menu to their chart.
    ''' </summary>
    Private Sub TabMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabMain.SelectedIndexChanged
        If Me.TabMain.SelectedIndex = 0 Then
            cboBranch.SelectedIndex = IIf(cboBranch.Items.Count = 0, -1, 0)
        ElseIf Me.TabMain.SelectedIndex = 3 Then
            SetupChartContextMenu(chtData, False, False)
        ElseIf Me.TabMain.SelectedIndex = 4 Then
            SetupChartContextMenu(chtPartition, False, False)
        ElseIf Me.TabMain.SelectedIndex = 5 Then
            SetupChartContextMenu(chtCalibration, False, False)
        End If
        cboBranch.Enabled = (Me.TabMain.SelectedIndex <> 0)
    End Sub
    ''' <summary>
    ''' FillTable needs both a branch and a category selected; otherwise it returns after hiding the
    ''' chart.
    ''' </summary>
    Private Sub FillTable()
        Try
            HideChart()
            If Me.cboBranch.SelectedIndex = -1 Or Me.cboCategoryTable.SelectedIndex = -1 Then Exit Sub
            ' Index 8 is the ninth choice below, the Custom report. Before it is built, each
            ' variable's checked state is saved as "True" or "False" under the "DOSAG" and
            ' "CustomReportVars" settings, with "_" in names replaced by "|".
            If Me.cboCategoryTable.SelectedIndex = 8 Then
                Try
                    ' DeleteSetting raises an error if the section does not exist yet, so the
                    ' error is ignored.
                    DeleteSetting("DOSAG", "CustomReportVars")
                Catch ex As Exception

                End Try
                For I As Integer = 0 To Me.lstVariables.Items.Count - 1
                    SaveSetting("DOSAG", "CustomReportVars", CType(Me.lstVariables.Items(I), String).Replace("_", "|"), IIf(Me.lstVariables.GetItemChecked(I), "True", "False"))
                Next I
                Me.frameVariables.Visible = True
                With Me.fgDetails
                    ' The grid leaves room for the variables frame. With a parent width of 800,
                    ' Left of 8 and a frame width of 200, the width is 800 - 24 - 200 = 576.
                    ' Without the frame it would be 800 - 16 = 784.
                    .Width = .Parent.Width - .Left * 3 - frameVariables.Width
                    ' The grid stays hidden while it is rebuilt and is shown again after
                    ' formatting.
                    .Visible = False
                End With
            Else
                Me.frameVariables.Visible = False
                With Me.fgDetails
                    .Width = .Parent.Width - .Left * 2
                    .Visible = False
                End With
            End If
            Dim Branch As Integer = Me.cboBranch.SelectedIndex
            ' Combo indexes 0 to 8 map to the nine report kinds through Choose(index + 1), wrapped
            ' in a one-element array.
            Dim Report() As clsProject.enumReports = {Choose(Me.cboCategoryTable.SelectedIndex + 1, clsProject.enumReports.Geometry, clsProject.enumReports.Hydraulics, clsProject.enumReports.WaterQuality,
                               clsProject.enumReports.DoSummary, clsProject.enumReports.DoDefPart, clsProject.enumReports.DecayRates, clsProject.enumReports.Reaeration,
                               clsProject.enumReports.Ammonia, clsProject.enumReports.Custom)}
            ' No output target is given, so the report is built only into the grid for the chosen
            ' branch.
            Me.ThisProject.BuildReport(Report, Me.fgDetails, enumOutput.outputNone, Branch, Nothing)
            With Me.fgDetails
                .Styles.Add("UL").Font = New System.Drawing.Font(.Font.FontFamily, .Font.SizeInPoints, Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point)
                For r As Integer = 0 To .Rows.Count - 1
                    For c As Integer = 0 To .Cols.Count - 1
                        ' A cell beginning with "_" gets the underline style, then every
                        ' underscore is removed, not just the first. "_Flow_Rate" shows as
                        ' "FlowRate".
                        If .Item(r, c) Like "_*" Then
                            Dim TempCell As C1.Win.FlexGrid.CellRange
                            TempCell = .GetCellRange(r, c)
                            TempCell.Style = .Styles("UL")
                            .Item(r, c) = CType(.Item(r, c), String).Replace("_", "")
                        End If

                    Next c
                Next r
            End With
            Me.fgDetails.Visible = True
            Exit Sub
        Catch ex As Exception
            ' Any failure is reported through ErrorMsg with an empty message. The grid may then
            ' stay hidden, since the line that shows it is skipped.
            ErrorMsg("", ex)
            Exit Sub
        End Try
    End Sub
End Class

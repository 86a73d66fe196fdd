' Builds a results window for a river dissolved oxygen model and saves its display settings when
' it closes. On load, every project is copied from modDosag into form-level state, and the graph
' options are read from the registry. The load also builds one summary row per branch giving the
' minimum dissolved oxygen, then fills the branch, category, comparison-run and custom-variable
' lists. On close, the options are written back under the same section and keys. The combo and
' check-box handlers send each change through FillTable, FillTableDiff and DrawGraph, so the
' tables and charts match the current selection.
Imports C1.Win.Chart
Imports C1.Win.Chart.Annotation

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run in a fixed order. The projects and ThisProject are set first because the later
    ''' list fills read them. Setting SelectedIndex on cboBranch, cboCategoryTable and the category
    ''' combos raises their handlers, which fill tables and draw charts during load.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Form load
        ' Get the location and size to display the form
        GetWindowPos("DOSAG", Me)
        ' The caption takes its name from modDosag's current project, not from the form-level copy
        ' made below.
        Me.Text = String.Format("Dosag Results - [{0}]", modDosag.ThisProject.ProjectData.Name)

        'Retrieve variables from dosag into form level variables
        NumProjects = modDosag.NumProjects
        Dim intProject As Integer
        ' Sizes Project to NumProjects elements, with indices 0 to NumProjects - 1, which matches
        ' the copy loop.
        ReDim Project(NumProjects - 1)
        For intProject = 0 To NumProjects - 1
            Project(intProject) = New clsProject
            ' Each record's ProjectData and LastProjectData are taken through their Copy methods
            ' instead of being assigned directly from modDosag's objects.
            Project(intProject).ProjectData = modDosag.Project(intProject).ProjectData.Copy
            Project(intProject).LastProjectData = modDosag.Project(intProject).LastProjectData.Copy
            Project(intProject).NumPriorRuns = modDosag.Project(intProject).NumPriorRuns
        Next

        'Make local pointer to project record
        ThisProject = Project(ThisProjectNum)
        'Initialize two series comp / obs and model minus obs; get from registry
        optTwoSeriesCal.Checked = GetSetting("DOSAG", "ShowReachType", "Two Series Cal", "True")
        ' GetSetting returns text, so the stored "True" or "False" is converted to Boolean when it
        ' is assigned to Checked.
        optTwoSeriesPart.Checked = GetSetting("DOSAG", "ShowReachType", "Two Series Part", "True")

        ' One annotation layer is bound to each of the three charts before any handler below can
        ' raise a DrawGraph call.
        lyrData = New AnnotationLayer(chtData)
        lyrCalibration = New AnnotationLayer(chtCalibration)
        lyrPartition = New AnnotationLayer(chtPartition)

        'Initialize graph options type variables and colors from registry
        With GraphOptions
            ' Boolean options are stored as "True" or "False" text and converted on assignment,
            ' with the given text as the default when a key is missing.
            .Display_computed = GetSetting("DOSAG", "GraphOptions", "Display_computed", "True")
            .Display_calibration = GetSetting("DOSAG", "GraphOptions", "Display_calibration", "False")
            .Display_DO_standards = GetSetting("DOSAG", "GraphOptions", "Display_DO_standards", "False")
            .Label_computed_number = GetSetting("DOSAG", "GraphOptions", "Label_computed_number", "True")
            .Label_calibration_number = GetSetting("DOSAG", "GraphOptions", "Label_calibration_number", "False")
            .Label_DOStd_number = GetSetting("DOSAG", "GraphOptions", "Label_DOStd_number", "False")
            .Label_computed_name = GetSetting("DOSAG", "GraphOptions", "Label_computed_name", "False")
            .Label_calibration_name = GetSetting("DOSAG", "GraphOptions", "Label_calibration_name", "False")
            .Label_DOStd_name = GetSetting("DOSAG", "GraphOptions", "Label_DOStd_name", "False")
            .Label_streams = GetSetting("DOSAG", "GraphOptions", "Label_streams", "False")
            .Label_discharges = GetSetting("DOSAG", "GraphOptions", "Label_discharges", "False")
            .Label_intakes = GetSetting("DOSAG", "GraphOptions", "Label_intakes", "False")
            .Label_tributaries = GetSetting("DOSAG", "GraphOptions", "Label_tributaries", "False")
            .Label_branches = GetSetting("DOSAG", "GraphOptions", "Label_branches", "False")
            .Label_dams = GetSetting("DOSAG", "GraphOptions", "Label_dams", "False")
            .Display_flyovers = GetSetting("DOSAG", "GraphOptions", "Display_flyovers", "True")
            .Computed_symbols = GetSetting("DOSAG", "GraphOptions", "Computed_symbols", "True")
            .Colored_background = GetSetting("DOSAG", "GraphOptions", "Colored_background", "True")
            .Monochrome_plots = GetSetting("DOSAG", "GraphOptions", "Monochrome_plots", "False")
            .AutoX = GetSetting("DOSAG", "GraphOptions", "AutoX", "True")
            ' Val reads the leading number and ignores the space that Str puts in front of
            ' positive values. For example, a stored " 12.5" reads back as 12.5, and text with no
            ' number reads back as 0.
            .MinX = Val(GetSetting("DOSAG", "GraphOptions", "MinX", CStr(0)))
            .MaxX = Val(GetSetting("DOSAG", "GraphOptions", "MaxX", CStr(0)))
            .AutoY = GetSetting("DOSAG", "GraphOptions", "AutoY", "True")
            .MinY = Val(GetSetting("DOSAG", "GraphOptions", "MinY", CStr(0)))
            .MaxY = Val(GetSetting("DOSAG", "GraphOptions", "MaxY", CStr(0)))
            .Footnote = GetSetting("DOSAG", "GraphOptions", "Footnote", "")
        End With
        ' Setting Checked can raise CheckStateChanged, whose handler copies all three check boxes
        ' back into GraphOptions and redraws chtData, so the three options are read into locals
        ' before any box is set.
        Dim blnStd As Boolean = GraphOptions.Display_DO_standards, blnCal As Boolean = GraphOptions.Display_calibration, blnNumbers As Boolean = GraphOptions.Label_computed_number
        chkStdData.Checked = blnStd
        chkCalData.Checked = blnCal
        chkReachNumbers.Checked = blnNumbers

        ' The tilde separates the five columns, which matches the five tilde-separated fields that
        ' AddRow writes for each branch below.
        fgSummary.SetHeadings("Branch|No.~Branch|Name~Reach|Number~Minimum DO|River Mile~Minimum DO|(mg/L)")
        With ThisProject.ProjectData
            ' see if we have calibration data and StdData
            Dim bCalibrationData As Boolean
            ' Both flags are declared outside the branch loop, so they build up over all reaches
            ' of all branches: once any reach has data, the flag stays True.
            Dim bStdData As Boolean
            Dim intBranch As Integer
            For intBranch = 1 To .NumBranches ' Loop thru branches
                ' Walks each branch from its upstream reach, following the DSReach links for
                ' exactly NumReaches steps.
                Dim intReach As Integer = .Branch(intBranch).USReach
                ' 20.0 is a starting ceiling, so a reach is recorded only if its DoMin is below
                ' 20. dblDOMin has an initializer, so it resets for every branch.
                Dim dblDOMin As Double = 20.0#
                Dim dblRMile As Double = 20.0#
                Dim intReachAtMinimum As Integer
                Dim intCount As Integer
                For intCount = 1 To .Branch(intBranch).NumReaches
                    With .Reach(intReach).Calibration
                        ' A NaN field means no observation, so a single measured value in any of
                        ' the thirteen fields marks the project as having calibration data.
                        If Not Double.IsNaN(.CBOD) Or Not Double.IsNaN(.CBOD2) Or Not Double.IsNaN(.Depth) _
                            Or Not Double.IsNaN(.DODef) Or Not Double.IsNaN(.DOSat) Or Not Double.IsNaN(.DOx) _
                            Or Not Double.IsNaN(.Flow) Or Not Double.IsNaN(.NBOD) Or Not Double.IsNaN(.NH3) _
                            Or Not Double.IsNaN(.pH) Or Not Double.IsNaN(.Substance) Or Not Double.IsNaN(.Temp) _
                            Or Not Double.IsNaN(.Velocity) Then
                            bCalibrationData = True
                        End If
                    End With

                    With .Reach(intReach).DoStd
                        ' A nonzero MinDO means the reach has a dissolved oxygen standard to plot.
                        If .MinDO <> 0.0# Then bStdData = True
                    End With
                    chkCalData.Enabled = bCalibrationData
                    chkStdData.Enabled = bStdData

                    ' The comparison is strict, so when two reaches tie, the earlier reach on the
                    ' walk is kept.
                    If .Reach(intReach).DoMin < dblDOMin Then
                        dblDOMin = .Reach(intReach).DoMin
                        dblRMile = .Reach(intReach).DoMinRMile
                        intReachAtMinimum = intReach
                    End If
                    'Special case of starting reach of model
                    If intBranch = 1 AndAlso intCount = .Branch(intBranch).NumReaches _
                        AndAlso .Branch(intBranch).DOx.CalcDO < dblDOMin Then
                        dblDOMin = .Branch(intBranch).DOx.CalcDO
                        dblRMile = .DSRMile
                        intReachAtMinimum = clsProject.EOM
                    End If
                    'Next reach in branch
                    If intCount < .Branch(intBranch).NumReaches Then
                        intReach = .Reach(intReach).DSReach
                    End If
                Next
                'Next branch
                fgSummary.AddRow(String.Format("{0}~{1}~{2}~{3:0.00}~{4:0.00}", _
                        IIf(intReachAtMinimum = clsProject.EOM, "EOM", intBranch), _
                        IIf(intReachAtMinimum = clsProject.EOM, "End of Model", .Branch(intBranch).Name), _
                        intReachAtMinimum, dblRMile, dblDOMin))
            Next
        End With

        Dim I As Integer
        Dim cboCurBranch As ComboBox
        For I = 1 To 5 'There are 5 graphs
            ' Choose picks cboBranch for every I, so the same combo is cleared and refilled five
            ' times.
            cboCurBranch = Choose(I, cboBranch, cboBranch, cboBranch, cboBranch, cboBranch)
            cboCurBranch.Items.Clear()
            cboCurBranch.Items.Add("(Display All Branches)")
            'Fill branch names combobox with project data
            Dim intBranch As Integer
            For intBranch = 1 To ThisProject.ProjectData.NumBranches
                cboCurBranch.Items.Add(CStr(intBranch) & ". " & ThisProject.ProjectData.Branch(intBranch).Name)
            Next intBranch
            ' With no branches, the index stays at -1, and the cboBranch handler then skips all
            ' filling and drawing. Otherwise index 0, (Display All Branches), is selected, which
            ' raises that handler.
            cboCurBranch.SelectedIndex = IIf(ThisProject.ProjectData.NumBranches = 0, -1, 0)
        Next

        With TabMain
            'Set tab order
            ' Mono cannot put a page that is already in the list at another index, so the list is
            ' rebuilt.
            .TabPages.Clear()
            ' The pages appear in the order they are listed in this array.
            .TabPages.AddRange(New TabPage() {tpDOSummary, tpComputedResults, tpErrors, tpGraphs, tpPartitions, tpCalibration})
        End With

        With cboCategoryTable
            .Items.Clear()
            .Items.Add("Reach Geometry")
            .Items.Add("Reach Hydraulics")
            .Items.Add("Reach Water Quality")
            .Items.Add("Dissolved Oxygen Summary")
            .Items.Add("Dissolved Oxygen Deficit Partition")
            .Items.Add("Decay Rates for BOD, Ammonia, and Arbitrary Substance")
            .Items.Add("Rates for Reaeration, SOD, and Net P/R")
            .Items.Add("Ammonia Toxicity")
            .Items.Add("Custom Table")
            ' Selecting the first table raises cboTable_SelectedIndexChanged, which fills the
            ' table.
            .SelectedIndex = 0
        End With

        ' Declared as Object because Choose returns Object. The Items and SelectedIndex calls
        ' below are late-bound.
        Dim cboChar As Object
        Dim J As Integer
        ' J = 1 is the data graph, which gets two extra entries (temperature and pH). The
        ' calibration and partition combos get only the first twelve entries.
        For J = 1 To 3 '3 graphs
            cboChar = Choose(J, cboCategoryGraph, cboCategoryCal, cboCategoryPart)
            cboChar.Items.Clear()
            cboChar.Items.Add("Cumulative Flow (cfs)")
            cboChar.Items.Add("Dissolved Oxygen (mg/L)")
            cboChar.Items.Add("Minimum Dissolved Oxygen (mg/L)")
            cboChar.Items.Add("Dissolved Oxygen Deficit (mg/L)")
            cboChar.Items.Add("Dissolved Oxygen Saturation (mg/L)")
            cboChar.Items.Add("CBODu (mg/L)")
            cboChar.Items.Add("CBODu2 (mg/L)")
            cboChar.Items.Add("NBODu (mg/L)")
            cboChar.Items.Add("TNH3 (mg/L)")
            ' The tenth entry is built from the project's own substance name and units.
            cboChar.Items.Add(ThisProject.ProjectData.Substance.Name & "(" & ThisProject.ProjectData.Substance.Units & ")")
            cboChar.Items.Add("Stream Velocity (fps)")
            cboChar.Items.Add("Stream Depth (ft)")
            If J = 1 Then
                cboChar.Items.Add("Water Temperature (°C)")
                cboChar.Items.Add("pH (Std. Units)")
            End If
            ' Index 1 is Dissolved Oxygen (mg/L). Setting it raises each combo's handler, so all
            ' three charts are drawn here. For the data graph, it also enables chkStdData, because
            ' that is one of the two dissolved oxygen categories.
            cboChar.SelectedIndex = 1
        Next

        With cboVersion2
            .Items.Clear()
            ' Index 0 always stands for the previous run of the current project. The projects
            ' listed after it are matched by name only.
            .Items.Add("(Previous Run of """ & ThisProject.ProjectData.Name & """)")
            For intProject = 0 To Project.Length - 1
                'Don't add the current project as an option again.
                If Project(intProject).ProjectData.Name <> ThisProject.ProjectData.Name Then
                    .Items.Add(Project(intProject).ProjectData.Name)
                End If
            Next
            .SelectedIndex = 0
        End With

        lstVariables.Items.Clear()
        For I = clsProject.enumReportVars.ReachNum To clsProject.enumReportVars.ToxLimit
            ' Only two sub-ranges of the enum are listed. Values after ComputedDO14 and before
            ' CBODu are skipped.
            If (I >= clsProject.enumReportVars.ReachNum AndAlso I <= clsProject.enumReportVars.ComputedDO14) Or
            (I >= clsProject.enumReportVars.CBODu AndAlso I <= clsProject.enumReportVars.ToxLimit) Then
                lstVariables.Items.Add(ThisProject.GetReportHdg(I).Replace("|", "_"))
                ' The list shows the heading with "|" changed to "_", but the registry key is the
                ' original heading. A missing key defaults to checked.
                lstVariables.SetItemChecked(lstVariables.Items.Count - 1, GetSetting("DOSAG", "CustomReportVars", ThisProject.GetReportHdg(I), "True"))
            End If
        Next

        'List the errors and warnings in the text box
        Me.txtErrors.Text = ThisProject.GetErrorList

        'Only make ammonia report visible if we have an ammonia substance
        msReportAmmonia.Enabled = ThisProject.ProjectData.ToxicFlag

        ' Now is joined to the text through the default date-to-string conversion for the current
        ' culture.
        StatusBarPanelText.Text = "Model results from run on " & Now
    End Sub

    ''' <summary>
    ''' Persists the window position and every GraphOptions field under the same section and key
    ''' names that the load reads. The ShowReachType and CustomReportVars keys are not written here.
    ''' </summary>
    Private Sub frmReport_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        'Remember the location and size of the form
        SaveWindowPos("DOSAG", Me)

        With GraphOptions
            ' Values are written with CStr so the load code can read them back with GetSetting; the
            ' axis limits are written with Str, whose "." Val reads back in any locale.
            SaveSetting("DOSAG", "GraphOptions", "Display_computed", CStr(.Display_computed))
            SaveSetting("DOSAG", "GraphOptions", "Display_calibration", CStr(.Display_calibration))
            SaveSetting("DOSAG", "GraphOptions", "Display_DO_standards", CStr(.Display_DO_standards))
            SaveSetting("DOSAG", "GraphOptions", "Label_computed_number", CStr(.Label_computed_number))
            SaveSetting("DOSAG", "GraphOptions", "Label_calibration_number", CStr(.Label_calibration_number))
            SaveSetting("DOSAG", "GraphOptions", "Label_DOStd_number", CStr(.Label_DOStd_number))
            SaveSetting("DOSAG", "GraphOptions", "Label_computed_name", CStr(.Label_computed_name))
            SaveSetting("DOSAG", "GraphOptions", "Label_calibration_name", CStr(.Label_calibration_name))
            SaveSetting("DOSAG", "GraphOptions", "Label_DOStd_name", CStr(.Label_DOStd_name))
            SaveSetting("DOSAG", "GraphOptions", "Label_streams", CStr(.Label_streams))
            SaveSetting("DOSAG", "GraphOptions", "Label_discharges", CStr(.Label_discharges))
            SaveSetting("DOSAG", "GraphOptions", "Label_intakes", CStr(.Label_intakes))
            SaveSetting("DOSAG", "GraphOptions", "Label_tributaries", CStr(.Label_tributaries))
            SaveSetting("DOSAG", "GraphOptions", "Label_branches", CStr(.Label_branches))
            SaveSetting("DOSAG", "GraphOptions", "Label_dams", CStr(.Label_dams))
            SaveSetting("DOSAG", "GraphOptions", "Display_flyovers", CStr(.Display_flyovers))
            SaveSetting("DOSAG", "GraphOptions", "Colored_background", CStr(.Colored_background))
            SaveSetting("DOSAG", "GraphOptions", "Computed_symbols", CStr(.Computed_symbols))
            SaveSetting("DOSAG", "GraphOptions", "Monochrome_plots", CStr(.Monochrome_plots))
            SaveSetting("DOSAG", "GraphOptions", "AutoX", CStr(.AutoX))
            SaveSetting("DOSAG", "GraphOptions", "MinX", Str(.MinX))
            SaveSetting("DOSAG", "GraphOptions", "MaxX", Str(.MaxX))
            SaveSetting("DOSAG", "GraphOptions", "AutoY", CStr(.AutoY))
            SaveSetting("DOSAG", "GraphOptions", "MinY", Str(.MinY))
            SaveSetting("DOSAG", "GraphOptions", "MaxY", Str(.MaxY))
            ' The footnote is stored as raw text, and the load reads it back with an empty
            ' default.
            SaveSetting("DOSAG", "GraphOptions", "Footnote", .Footnote)
        End With
    End Sub

    ''' <summary>
    ''' The three options buttons share one handler and open the same options dialog.
    ''' </summary>
    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptions.Click, btnOptionsCal.Click, btnOptionsPart.Click
        'Handle click of options button
        SetGraphOptions()
    End Sub

    Private Sub cboBranch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBranch.SelectedIndexChanged
        ' Clearing the combo's items at load resets the selection to -1, and this guard skips any
        ' refresh while nothing is selected.
        If cboBranch.SelectedIndex <> -1 Then
            FillTable()
            DrawGraph(enumChart.chtData)
            ' True fills the calibration table and False fills the partition table, matching the
            ' pairing in the two category handlers below. Each table is filled just before its
            ' chart is drawn.
            FillTableDiff(True)
            DrawGraph(enumChart.chtCalibration)
            FillTableDiff(False)
            DrawGraph(enumChart.chtPartition)
        End If
    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategoryTable.SelectedIndexChanged
        'Handle select of new table

        FillTable()
    End Sub

    Private Sub cboCategoryCal_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategoryCal.SelectedIndexChanged
        'Handle select of new calibration / verification variable
        FillTableDiff(True)
        DrawGraph(enumChart.chtCalibration)
    End Sub

    Private Sub cboCategoryPart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategoryPart.SelectedIndexChanged
        'Handle select of new do partition variable
        FillTableDiff(False)
        DrawGraph(enumChart.chtPartition)
    End Sub

    ''' <summary>
    ''' Shared by the category combo and the three check boxes. Any single change copies all three
    ''' boxes into GraphOptions, which is why the load reads the saved options into locals before
    ''' setting any box.
    ''' </summary>
    Private Sub cboGraph_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategoryGraph.SelectedIndexChanged,
        chkReachNumbers.CheckStateChanged, chkStdData.CheckStateChanged, chkCalData.CheckStateChanged
        'Handle selection of new data graph
        With Me.GraphOptions
            .Display_calibration = chkCalData.Checked
            .Label_computed_number = chkReachNumbers.Checked
            .Display_DO_standards = chkStdData.Checked
        End With
        ' The standards box is enabled only for the two dissolved oxygen categories, matched by
        ' their exact text. Renaming those list entries at load would keep the box disabled.
        chkStdData.Enabled = cboCategoryGraph.Text = "Dissolved Oxygen (mg/L)" _
                            Or cboCategoryGraph.Text = "Minimum Dissolved Oxygen (mg/L)"
        DrawGraph(enumChart.chtData)
    End Sub

End Class

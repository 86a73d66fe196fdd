Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim ElementSize2 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Dim ElementSize3 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Me.fgSummary = New SolleMex.MyFlexGrid()
        Me.mnuPopup = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuGraphOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabMain = New System.Windows.Forms.TabControl()
        Me.tpDOSummary = New System.Windows.Forms.TabPage()
        Me.tpComputedResults = New System.Windows.Forms.TabPage()
        Me.frameVariables = New System.Windows.Forms.GroupBox()
        Me.btnVarAll = New System.Windows.Forms.Button()
        Me.lstVariables = New System.Windows.Forms.CheckedListBox()
        Me.btnVarNone = New System.Windows.Forms.Button()
        Me.fgDetails = New SolleMex.MyFlexGrid()
        Me.cboCategoryTable = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tpGraphs = New System.Windows.Forms.TabPage()
        Me.btnOptions = New System.Windows.Forms.Button()
        Me.chkCalData = New System.Windows.Forms.CheckBox()
        Me.cboCategoryGraph = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chtData = New C1.Win.Chart.FlexChart()
        Me.chkReachNumbers = New System.Windows.Forms.CheckBox()
        Me.chkStdData = New System.Windows.Forms.CheckBox()
        Me.chkLegend = New System.Windows.Forms.CheckBox()
        Me.tpPartitions = New System.Windows.Forms.TabPage()
        Me.lblThisVersion = New System.Windows.Forms.Label()
        Me.cboVersion2 = New System.Windows.Forms.ComboBox()
        Me.TabPart = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.fgPartition = New SolleMex.MyFlexGrid()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.chkLegendPart = New System.Windows.Forms.CheckBox()
        Me.optRegressionPart = New System.Windows.Forms.RadioButton()
        Me.btnOptionsPart = New System.Windows.Forms.Button()
        Me.optTwoSeriesPart = New System.Windows.Forms.RadioButton()
        Me.optDifferencesPart = New System.Windows.Forms.RadioButton()
        Me.chtPartition = New C1.Win.Chart.FlexChart()
        Me.cboCategoryPart = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tpCalibration = New System.Windows.Forms.TabPage()
        Me.TabCal = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.fgCalibration = New SolleMex.MyFlexGrid()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.chkLegendCal = New System.Windows.Forms.CheckBox()
        Me.btnOptionsCal = New System.Windows.Forms.Button()
        Me.optTwoSeriesCal = New System.Windows.Forms.RadioButton()
        Me.chtCalibration = New C1.Win.Chart.FlexChart()
        Me.optDifferencesCal = New System.Windows.Forms.RadioButton()
        Me.optRegressionCal = New System.Windows.Forms.RadioButton()
        Me.cboCategoryCal = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tpErrors = New System.Windows.Forms.TabPage()
        Me.txtErrors = New System.Windows.Forms.TextBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblBranch = New System.Windows.Forms.Label()
        Me.cboBranch = New System.Windows.Forms.ComboBox()
        Me.ProgressBar = New System.Windows.Forms.ProgressBar()
        Me.StatusBar1 = New System.Windows.Forms.StatusStrip()
        Me.StatusBarPanelText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusBarPanelProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.HelpProvider = New System.Windows.Forms.HelpProvider()
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.msFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileSendToTextFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFileSendToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFilePageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFilePrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.msFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.msFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportCalculated = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportWastewater = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportProcessed = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportDOSummary = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportDecayRates = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportReaeration = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportDODeficit = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportAmmonia = New System.Windows.Forms.ToolStripMenuItem()
        Me.msReportCustom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.msReportMultiple = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.msReportOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.msHelpWhatsThis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsBtnClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnSave = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnExcel = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnMult = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBtnHelp = New System.Windows.Forms.ToolStripButton()
        CType(Me.fgSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuPopup.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.tpDOSummary.SuspendLayout()
        Me.tpComputedResults.SuspendLayout()
        Me.frameVariables.SuspendLayout()
        CType(Me.fgDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpGraphs.SuspendLayout()
        CType(Me.chtData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpPartitions.SuspendLayout()
        Me.TabPart.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.fgPartition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        CType(Me.chtPartition, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCalibration.SuspendLayout()
        Me.TabCal.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.fgCalibration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage9.SuspendLayout()
        CType(Me.chtCalibration, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpErrors.SuspendLayout()
        Me.StatusBar1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'fgSummary
        '
        Me.fgSummary.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgSummary.AllowEditing = False
        Me.fgSummary.AllowResizing = C1.Win.FlexGrid.AllowResizingEnum.Both
        Me.fgSummary.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgSummary.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgSummary.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Default
        Me.fgSummary.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgSummary.ColumnPickerInfo.ShowToolButton = False
        Me.HelpProvider.SetHelpString(Me.fgSummary, "This is a summary of computed minimum DO values (and where those DOs occurred) for" &
        " each branch in your model.")
        Me.fgSummary.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgSummary.Location = New System.Drawing.Point(10, 10)
        Me.fgSummary.Name = "fgSummary"
        Me.HelpProvider.SetShowHelp(Me.fgSummary, True)
        Me.fgSummary.Size = New System.Drawing.Size(748, 327)
        Me.fgSummary.TabIndex = 0
        Me.fgSummary.UseCompatibleTextRendering = False
        '
        'mnuPopup
        '
        Me.mnuPopup.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReturn, Me.mnuCopy, Me.mnuPrint, Me.mnuExcel, Me.mnuGraphOptions, Me.mnuShowGraph})
        Me.mnuPopup.Name = "mnuPopup"
        Me.mnuPopup.Size = New System.Drawing.Size(202, 136)
        '
        'mnuReturn
        '
        Me.mnuReturn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.mnuReturn.Name = "mnuReturn"
        Me.mnuReturn.Size = New System.Drawing.Size(201, 22)
        Me.mnuReturn.Text = "&Return to Spreadsheet"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.Size = New System.Drawing.Size(201, 22)
        Me.mnuCopy.Text = "&Copy"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(201, 22)
        Me.mnuPrint.Text = "&Print..."
        '
        'mnuExcel
        '
        Me.mnuExcel.Name = "mnuExcel"
        Me.mnuExcel.Size = New System.Drawing.Size(201, 22)
        Me.mnuExcel.Text = "Send to E&xcel..."
        '
        'mnuGraphOptions
        '
        Me.mnuGraphOptions.Name = "mnuGraphOptions"
        Me.mnuGraphOptions.Size = New System.Drawing.Size(201, 22)
        Me.mnuGraphOptions.Text = "&Graph Options..."
        '
        'mnuShowGraph
        '
        Me.mnuShowGraph.Name = "mnuShowGraph"
        Me.mnuShowGraph.Size = New System.Drawing.Size(201, 22)
        Me.mnuShowGraph.Text = "&Show Graph"
        '
        'TabMain
        '
        Me.TabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabMain.Controls.Add(Me.tpDOSummary)
        Me.TabMain.Controls.Add(Me.tpComputedResults)
        Me.TabMain.Controls.Add(Me.tpGraphs)
        Me.TabMain.Controls.Add(Me.tpPartitions)
        Me.TabMain.Controls.Add(Me.tpCalibration)
        Me.TabMain.Controls.Add(Me.tpErrors)
        Me.HelpProvider.SetHelpString(Me.TabMain, resources.GetString("TabMain.HelpString"))
        Me.TabMain.HotTrack = True
        Me.TabMain.Location = New System.Drawing.Point(12, 97)
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.HelpProvider.SetShowHelp(Me.TabMain, True)
        Me.TabMain.Size = New System.Drawing.Size(777, 379)
        Me.TabMain.TabIndex = 3
        '
        'tpDOSummary
        '
        Me.tpDOSummary.Controls.Add(Me.fgSummary)
        Me.tpDOSummary.Location = New System.Drawing.Point(4, 24)
        Me.tpDOSummary.Name = "tpDOSummary"
        Me.tpDOSummary.Size = New System.Drawing.Size(769, 351)
        Me.tpDOSummary.TabIndex = 0
        Me.tpDOSummary.Text = "DO Summary"
        Me.tpDOSummary.UseVisualStyleBackColor = True
        '
        'tpComputedResults
        '
        Me.tpComputedResults.Controls.Add(Me.frameVariables)
        Me.tpComputedResults.Controls.Add(Me.fgDetails)
        Me.tpComputedResults.Controls.Add(Me.cboCategoryTable)
        Me.tpComputedResults.Controls.Add(Me.Label2)
        Me.tpComputedResults.Location = New System.Drawing.Point(4, 24)
        Me.tpComputedResults.Name = "tpComputedResults"
        Me.tpComputedResults.Size = New System.Drawing.Size(769, 351)
        Me.tpComputedResults.TabIndex = 1
        Me.tpComputedResults.Text = "Computed Results"
        Me.tpComputedResults.UseVisualStyleBackColor = True
        '
        'frameVariables
        '
        Me.frameVariables.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frameVariables.Controls.Add(Me.btnVarAll)
        Me.frameVariables.Controls.Add(Me.lstVariables)
        Me.frameVariables.Controls.Add(Me.btnVarNone)
        Me.frameVariables.Location = New System.Drawing.Point(585, 49)
        Me.frameVariables.Name = "frameVariables"
        Me.frameVariables.Size = New System.Drawing.Size(173, 288)
        Me.frameVariables.TabIndex = 3
        Me.frameVariables.TabStop = False
        Me.frameVariables.Text = "Variables in &Table:"
        '
        'btnVarAll
        '
        Me.btnVarAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnVarAll.Location = New System.Drawing.Point(10, 258)
        Me.btnVarAll.Name = "btnVarAll"
        Me.btnVarAll.Size = New System.Drawing.Size(67, 24)
        Me.btnVarAll.TabIndex = 1
        Me.btnVarAll.Text = "A&ll"
        Me.btnVarAll.UseVisualStyleBackColor = True
        '
        'lstVariables
        '
        Me.lstVariables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstVariables.CheckOnClick = True
        Me.HelpProvider.SetHelpString(Me.lstVariables, "Check which variables you want included in this custom report. The reach number mu" &
        "st always be included.")
        Me.lstVariables.IntegralHeight = False
        Me.lstVariables.Location = New System.Drawing.Point(10, 20)
        Me.lstVariables.Name = "lstVariables"
        Me.HelpProvider.SetShowHelp(Me.lstVariables, True)
        Me.lstVariables.Size = New System.Drawing.Size(153, 233)
        Me.lstVariables.TabIndex = 0
        '
        'btnVarNone
        '
        Me.btnVarNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnVarNone.Location = New System.Drawing.Point(96, 258)
        Me.btnVarNone.Name = "btnVarNone"
        Me.btnVarNone.Size = New System.Drawing.Size(67, 24)
        Me.btnVarNone.TabIndex = 2
        Me.btnVarNone.Text = "&None"
        Me.btnVarNone.UseVisualStyleBackColor = True
        '
        'fgDetails
        '
        Me.fgDetails.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgDetails.AllowEditing = False
        Me.fgDetails.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fgDetails.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgDetails.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Default
        Me.fgDetails.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgDetails.ColumnPickerInfo.ShowToolButton = False
        Me.HelpProvider.SetHelpString(Me.fgDetails, "This grid contains tabular results from this model run. You can right-click for ad" &
        "vanced options.")
        Me.fgDetails.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDetails.Location = New System.Drawing.Point(10, 49)
        Me.fgDetails.Name = "fgDetails"
        Me.HelpProvider.SetShowHelp(Me.fgDetails, True)
        Me.fgDetails.Size = New System.Drawing.Size(566, 288)
        Me.fgDetails.TabIndex = 2
        Me.fgDetails.UseCompatibleTextRendering = False
        '
        'cboCategoryTable
        '
        Me.cboCategoryTable.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCategoryTable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboCategoryTable, "Select the type of report that you want to display in the grid below.")
        Me.cboCategoryTable.Location = New System.Drawing.Point(96, 10)
        Me.cboCategoryTable.MaxDropDownItems = 15
        Me.cboCategoryTable.Name = "cboCategoryTable"
        Me.HelpProvider.SetShowHelp(Me.cboCategoryTable, True)
        Me.cboCategoryTable.Size = New System.Drawing.Size(662, 23)
        Me.cboCategoryTable.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(19, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 26)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "C&ategory:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpGraphs
        '
        Me.tpGraphs.Controls.Add(Me.btnOptions)
        Me.tpGraphs.Controls.Add(Me.chkCalData)
        Me.tpGraphs.Controls.Add(Me.cboCategoryGraph)
        Me.tpGraphs.Controls.Add(Me.Label4)
        Me.tpGraphs.Controls.Add(Me.chtData)
        Me.tpGraphs.Controls.Add(Me.chkReachNumbers)
        Me.tpGraphs.Controls.Add(Me.chkStdData)
        Me.tpGraphs.Controls.Add(Me.chkLegend)
        Me.tpGraphs.Location = New System.Drawing.Point(4, 24)
        Me.tpGraphs.Name = "tpGraphs"
        Me.tpGraphs.Size = New System.Drawing.Size(769, 351)
        Me.tpGraphs.TabIndex = 2
        Me.tpGraphs.Text = "Graphs"
        Me.tpGraphs.UseVisualStyleBackColor = True
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.btnOptions, resources.GetString("btnOptions.HelpString"))
        Me.btnOptions.Location = New System.Drawing.Point(681, 314)
        Me.btnOptions.Name = "btnOptions"
        Me.HelpProvider.SetShowHelp(Me.btnOptions, True)
        Me.btnOptions.Size = New System.Drawing.Size(77, 25)
        Me.btnOptions.TabIndex = 7
        Me.btnOptions.Text = "&Options..."
        Me.ToolTip.SetToolTip(Me.btnOptions, "Specify advanced graph options")
        Me.btnOptions.UseVisualStyleBackColor = True
        '
        'chkCalData
        '
        Me.chkCalData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkCalData, "Check this to display calibration data along with your computed results. This is d" &
        "isabled if you have no calibration data entered.")
        Me.chkCalData.Location = New System.Drawing.Point(10, 312)
        Me.chkCalData.Name = "chkCalData"
        Me.HelpProvider.SetShowHelp(Me.chkCalData, True)
        Me.chkCalData.Size = New System.Drawing.Size(134, 30)
        Me.chkCalData.TabIndex = 3
        Me.chkCalData.Text = "&Calibration Data"
        Me.ToolTip.SetToolTip(Me.chkCalData, "Display calibration data on chart")
        '
        'cboCategoryGraph
        '
        Me.cboCategoryGraph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCategoryGraph.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboCategoryGraph, "There are many parameters that you can graph. Select the one you want to display " &
        "in the graph below.")
        Me.cboCategoryGraph.Location = New System.Drawing.Point(96, 10)
        Me.cboCategoryGraph.MaxDropDownItems = 13
        Me.cboCategoryGraph.Name = "cboCategoryGraph"
        Me.HelpProvider.SetShowHelp(Me.cboCategoryGraph, True)
        Me.cboCategoryGraph.Size = New System.Drawing.Size(662, 23)
        Me.cboCategoryGraph.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(19, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 26)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "P&arameter:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chtData
        '
        Me.chtData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtData.AnimationLoad.Direction = C1.Chart.AnimationDirection.Down
        Me.chtData.AnimationLoad.Duration = 400
        Me.chtData.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.chtData.AnimationLoad.Type = C1.Chart.AnimationType.Basic
        Me.chtData.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtData.AnimationUpdate.Duration = 400
        Me.chtData.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.chtData.AnimationUpdate.Type = C1.Chart.AnimationType.Basic
        Me.chtData.AxisX.AxisLine = True
        Me.chtData.AxisX.Chart = Me.chtData
        Me.chtData.AxisX.DataSource = Nothing
        Me.chtData.AxisX.GroupProvider = Nothing
        Me.chtData.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtData.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtData.AxisX.GroupVisibilityLevel = 0
        Me.chtData.AxisX.LabelMax = False
        Me.chtData.AxisX.LabelMin = False
        Me.chtData.AxisX.PlotAreaName = Nothing
        Me.chtData.AxisX.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtData.AxisY.AxisLine = False
        Me.chtData.AxisY.Chart = Me.chtData
        Me.chtData.AxisY.DataSource = Nothing
        Me.chtData.AxisY.GroupProvider = Nothing
        Me.chtData.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtData.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtData.AxisY.GroupVisibilityLevel = 0
        Me.chtData.AxisY.LabelMax = False
        Me.chtData.AxisY.LabelMin = False
        Me.chtData.AxisY.PlotAreaName = Nothing
        Me.chtData.AxisY.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtData.BackColor = System.Drawing.SystemColors.Window
        Me.chtData.ContextMenuStrip = Me.mnuPopup
        Me.chtData.DataLabel.Angle = 0
        CType(Me.chtData.DataLabel, C1.Win.Chart.DataLabelBase).Border = False
        CType(Me.chtData.DataLabel, C1.Win.Chart.DataLabelBase).ConnectingLine = False
        CType(Me.chtData.DataLabel, C1.Win.Chart.DataLabelBase).Content = Nothing
        Me.chtData.DataLabel.ContentOptions = C1.Chart.ContentOptions.SeriesValues
        Me.chtData.DataLabel.MaxAutoLabels = 100
        Me.chtData.DataLabel.MaxLines = 0
        Me.chtData.DataLabel.MaxWidth = 0
        CType(Me.chtData.DataLabel, C1.Win.Chart.DataLabelBase).Offset = 0
        Me.chtData.DataLabel.Overlapping = C1.Chart.LabelOverlapping.None
        Me.chtData.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.AllLabels
        Me.chtData.DataLabel.Position = C1.Chart.LabelPosition.Auto
        Me.chtData.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.chtData, "test")
        Me.chtData.Legend.ItemMaxWidth = 0
        Me.chtData.Legend.Orientation = C1.Chart.Orientation.Horizontal
        Me.chtData.Legend.Position = C1.Chart.Position.Auto
        Me.chtData.Legend.Reversed = False
        Me.chtData.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.chtData.Legend.TextWrapping = C1.Chart.TextWrapping.Wrap
        Me.chtData.Legend.Title = Nothing
        Me.chtData.Location = New System.Drawing.Point(10, 44)
        Me.chtData.Margin = New System.Windows.Forms.Padding(10)
        Me.chtData.Name = "chtData"
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.chtData.Options.ClusterSize = ElementSize1
        Me.chtData.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtData.SelectedSeries = Nothing
        Me.chtData.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.HelpProvider.SetShowHelp(Me.chtData, True)
        Me.chtData.Size = New System.Drawing.Size(748, 263)
        Me.chtData.TabIndex = 2
        Me.chtData.ToolTip.Content = ""
        '
        'chkReachNumbers
        '
        Me.chkReachNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkReachNumbers, "Check this to display reach numbers next to the computed data points.")
        Me.chkReachNumbers.Location = New System.Drawing.Point(269, 312)
        Me.chkReachNumbers.Name = "chkReachNumbers"
        Me.HelpProvider.SetShowHelp(Me.chkReachNumbers, True)
        Me.chkReachNumbers.Size = New System.Drawing.Size(105, 30)
        Me.chkReachNumbers.TabIndex = 5
        Me.chkReachNumbers.Text = "&Reach No."
        Me.ToolTip.SetToolTip(Me.chkReachNumbers, "Display reach numbers next to data points")
        '
        'chkStdData
        '
        Me.chkStdData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkStdData, "Check this to display DO standards along with your computed results. This is disab" &
        "led if you have no DO standard data entered or if you are not displaying DO.")
        Me.chkStdData.Location = New System.Drawing.Point(144, 312)
        Me.chkStdData.Name = "chkStdData"
        Me.HelpProvider.SetShowHelp(Me.chkStdData, True)
        Me.chkStdData.Size = New System.Drawing.Size(125, 30)
        Me.chkStdData.TabIndex = 4
        Me.chkStdData.Text = "&DO Std. Data"
        Me.ToolTip.SetToolTip(Me.chkStdData, "Display DO standards data on chart")
        '
        'chkLegend
        '
        Me.chkLegend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkLegend, "Check this box to display a legend on the chart above.")
        Me.chkLegend.Location = New System.Drawing.Point(557, 312)
        Me.chkLegend.Name = "chkLegend"
        Me.HelpProvider.SetShowHelp(Me.chkLegend, True)
        Me.chkLegend.Size = New System.Drawing.Size(124, 30)
        Me.chkLegend.TabIndex = 6
        Me.chkLegend.Text = "Show &Legend"
        Me.ToolTip.SetToolTip(Me.chkLegend, "Display reach numbers next to data points")
        '
        'tpPartitions
        '
        Me.tpPartitions.Controls.Add(Me.lblThisVersion)
        Me.tpPartitions.Controls.Add(Me.cboVersion2)
        Me.tpPartitions.Controls.Add(Me.TabPart)
        Me.tpPartitions.Controls.Add(Me.cboCategoryPart)
        Me.tpPartitions.Controls.Add(Me.Label10)
        Me.tpPartitions.Location = New System.Drawing.Point(4, 24)
        Me.tpPartitions.Name = "tpPartitions"
        Me.tpPartitions.Size = New System.Drawing.Size(769, 351)
        Me.tpPartitions.TabIndex = 3
        Me.tpPartitions.Text = "Partitions"
        Me.tpPartitions.UseVisualStyleBackColor = True
        '
        'lblThisVersion
        '
        Me.lblThisVersion.Location = New System.Drawing.Point(19, 10)
        Me.lblThisVersion.Name = "lblThisVersion"
        Me.lblThisVersion.Size = New System.Drawing.Size(240, 26)
        Me.lblThisVersion.TabIndex = 0
        Me.lblThisVersion.Text = "Compare results for current version to:"
        Me.lblThisVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVersion2
        '
        Me.cboVersion2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboVersion2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboVersion2, "Select which run you want to compare the results of this run to. You can select t" &
        "he prior run of this model version, or the results from any other model version " &
        "you may have in your project.")
        Me.cboVersion2.Location = New System.Drawing.Point(259, 10)
        Me.cboVersion2.Name = "cboVersion2"
        Me.HelpProvider.SetShowHelp(Me.cboVersion2, True)
        Me.cboVersion2.Size = New System.Drawing.Size(499, 23)
        Me.cboVersion2.TabIndex = 1
        '
        'TabPart
        '
        Me.TabPart.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabPart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabPart.Controls.Add(Me.TabPage5)
        Me.TabPart.Controls.Add(Me.TabPage7)
        Me.TabPart.HotTrack = True
        Me.TabPart.Location = New System.Drawing.Point(10, 69)
        Me.TabPart.Name = "TabPart"
        Me.TabPart.SelectedIndex = 0
        Me.TabPart.Size = New System.Drawing.Size(748, 268)
        Me.TabPart.TabIndex = 4
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.fgPartition)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage5.Size = New System.Drawing.Size(740, 240)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Tabular"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'fgPartition
        '
        Me.fgPartition.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgPartition.AllowEditing = False
        Me.fgPartition.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgPartition.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgPartition.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Default
        Me.fgPartition.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgPartition.ColumnPickerInfo.ShowToolButton = False
        Me.fgPartition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpString(Me.fgPartition, "This grid gives a quick comparison between computed and partition values for each " &
        "reach and parameter. Scroll to the bottom for goodness of fit results.")
        Me.fgPartition.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgPartition.Location = New System.Drawing.Point(8, 8)
        Me.fgPartition.Name = "fgPartition"
        Me.HelpProvider.SetShowHelp(Me.fgPartition, True)
        Me.fgPartition.Size = New System.Drawing.Size(724, 224)
        Me.fgPartition.TabIndex = 0
        Me.fgPartition.UseCompatibleTextRendering = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.chkLegendPart)
        Me.TabPage7.Controls.Add(Me.optRegressionPart)
        Me.TabPage7.Controls.Add(Me.btnOptionsPart)
        Me.TabPage7.Controls.Add(Me.optTwoSeriesPart)
        Me.TabPage7.Controls.Add(Me.optDifferencesPart)
        Me.TabPage7.Controls.Add(Me.chtPartition)
        Me.TabPage7.Location = New System.Drawing.Point(4, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage7.Size = New System.Drawing.Size(740, 240)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Graphical"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'chkLegendPart
        '
        Me.chkLegendPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkLegendPart, "Check this box to display a legend on the chart above.")
        Me.chkLegendPart.Location = New System.Drawing.Point(518, 207)
        Me.chkLegendPart.Name = "chkLegendPart"
        Me.HelpProvider.SetShowHelp(Me.chkLegendPart, True)
        Me.chkLegendPart.Size = New System.Drawing.Size(125, 20)
        Me.chkLegendPart.TabIndex = 4
        Me.chkLegendPart.Text = "Show &Legend"
        Me.ToolTip.SetToolTip(Me.chkLegendPart, "Display reach numbers next to data points")
        '
        'optRegressionPart
        '
        Me.optRegressionPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optRegressionPart, "Plot computed versus calibration data in the form of a scatter plot.")
        Me.optRegressionPart.Location = New System.Drawing.Point(278, 207)
        Me.optRegressionPart.Name = "optRegressionPart"
        Me.HelpProvider.SetShowHelp(Me.optRegressionPart, True)
        Me.optRegressionPart.Size = New System.Drawing.Size(125, 20)
        Me.optRegressionPart.TabIndex = 3
        Me.optRegressionPart.Text = "&Scatter Plot"
        '
        'btnOptionsPart
        '
        Me.btnOptionsPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.btnOptionsPart, resources.GetString("btnOptionsPart.HelpString"))
        Me.btnOptionsPart.Location = New System.Drawing.Point(653, 205)
        Me.btnOptionsPart.Name = "btnOptionsPart"
        Me.HelpProvider.SetShowHelp(Me.btnOptionsPart, True)
        Me.btnOptionsPart.Size = New System.Drawing.Size(76, 24)
        Me.btnOptionsPart.TabIndex = 5
        Me.btnOptionsPart.Text = "&Options..."
        Me.ToolTip.SetToolTip(Me.btnOptionsPart, "Specify advanced graph options")
        '
        'optTwoSeriesPart
        '
        Me.optTwoSeriesPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optTwoSeriesPart, "Display computed and partition data as two series.")
        Me.optTwoSeriesPart.Location = New System.Drawing.Point(10, 207)
        Me.optTwoSeriesPart.Name = "optTwoSeriesPart"
        Me.HelpProvider.SetShowHelp(Me.optTwoSeriesPart, True)
        Me.optTwoSeriesPart.Size = New System.Drawing.Size(124, 20)
        Me.optTwoSeriesPart.TabIndex = 1
        Me.optTwoSeriesPart.Text = "Plot T&wo Series"
        '
        'optDifferencesPart
        '
        Me.optDifferencesPart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optDifferencesPart, "Plot a single series of the differences between computed and partition data.")
        Me.optDifferencesPart.Location = New System.Drawing.Point(144, 207)
        Me.optDifferencesPart.Name = "optDifferencesPart"
        Me.HelpProvider.SetShowHelp(Me.optDifferencesPart, True)
        Me.optDifferencesPart.Size = New System.Drawing.Size(125, 20)
        Me.optDifferencesPart.TabIndex = 2
        Me.optDifferencesPart.Text = "Plot Di&fferences"
        '
        'chtPartition
        '
        Me.chtPartition.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtPartition.AnimationLoad.Direction = C1.Chart.AnimationDirection.Down
        Me.chtPartition.AnimationLoad.Duration = 400
        Me.chtPartition.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.chtPartition.AnimationLoad.Type = C1.Chart.AnimationType.Basic
        Me.chtPartition.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtPartition.AnimationUpdate.Duration = 400
        Me.chtPartition.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.chtPartition.AnimationUpdate.Type = C1.Chart.AnimationType.Basic
        Me.chtPartition.AxisX.AxisLine = True
        Me.chtPartition.AxisX.Chart = Me.chtPartition
        Me.chtPartition.AxisX.DataSource = Nothing
        Me.chtPartition.AxisX.GroupProvider = Nothing
        Me.chtPartition.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtPartition.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtPartition.AxisX.GroupVisibilityLevel = 0
        Me.chtPartition.AxisX.LabelMax = False
        Me.chtPartition.AxisX.LabelMin = False
        Me.chtPartition.AxisX.PlotAreaName = Nothing
        Me.chtPartition.AxisX.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtPartition.AxisY.AxisLine = False
        Me.chtPartition.AxisY.Chart = Me.chtPartition
        Me.chtPartition.AxisY.DataSource = Nothing
        Me.chtPartition.AxisY.GroupProvider = Nothing
        Me.chtPartition.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtPartition.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtPartition.AxisY.GroupVisibilityLevel = 0
        Me.chtPartition.AxisY.LabelMax = False
        Me.chtPartition.AxisY.LabelMin = False
        Me.chtPartition.AxisY.PlotAreaName = Nothing
        Me.chtPartition.AxisY.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtPartition.BackColor = System.Drawing.SystemColors.Window
        Me.chtPartition.ContextMenuStrip = Me.mnuPopup
        Me.chtPartition.DataLabel.Angle = 0
        CType(Me.chtPartition.DataLabel, C1.Win.Chart.DataLabelBase).Border = False
        CType(Me.chtPartition.DataLabel, C1.Win.Chart.DataLabelBase).ConnectingLine = False
        CType(Me.chtPartition.DataLabel, C1.Win.Chart.DataLabelBase).Content = Nothing
        Me.chtPartition.DataLabel.ContentOptions = C1.Chart.ContentOptions.SeriesValues
        Me.chtPartition.DataLabel.MaxAutoLabels = 100
        Me.chtPartition.DataLabel.MaxLines = 0
        Me.chtPartition.DataLabel.MaxWidth = 0
        CType(Me.chtPartition.DataLabel, C1.Win.Chart.DataLabelBase).Offset = 0
        Me.chtPartition.DataLabel.Overlapping = C1.Chart.LabelOverlapping.None
        Me.chtPartition.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.AllLabels
        Me.chtPartition.DataLabel.Position = C1.Chart.LabelPosition.Auto
        Me.chtPartition.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.chtPartition.Legend.ItemMaxWidth = 0
        Me.chtPartition.Legend.Orientation = C1.Chart.Orientation.Horizontal
        Me.chtPartition.Legend.Position = C1.Chart.Position.Auto
        Me.chtPartition.Legend.Reversed = False
        Me.chtPartition.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.chtPartition.Legend.TextWrapping = C1.Chart.TextWrapping.Wrap
        Me.chtPartition.Legend.Title = Nothing
        Me.chtPartition.Location = New System.Drawing.Point(10, 10)
        Me.chtPartition.Margin = New System.Windows.Forms.Padding(10)
        Me.chtPartition.Name = "chtPartition"
        ElementSize2.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize2.Value = 70.0R
        Me.chtPartition.Options.ClusterSize = ElementSize2
        Me.chtPartition.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtPartition.SelectedSeries = Nothing
        Me.chtPartition.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtPartition.Size = New System.Drawing.Size(719, 187)
        Me.chtPartition.TabIndex = 0
        Me.chtPartition.ToolTip.Content = ""
        '
        'cboCategoryPart
        '
        Me.cboCategoryPart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCategoryPart.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboCategoryPart, "There are many parameters that you can display. Select the one you want to display" &
        " in the grid or graph below.")
        Me.cboCategoryPart.Location = New System.Drawing.Point(96, 39)
        Me.cboCategoryPart.MaxDropDownItems = 15
        Me.cboCategoryPart.Name = "cboCategoryPart"
        Me.HelpProvider.SetShowHelp(Me.cboCategoryPart, True)
        Me.cboCategoryPart.Size = New System.Drawing.Size(662, 23)
        Me.cboCategoryPart.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(19, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 26)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "P&arameter:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpCalibration
        '
        Me.tpCalibration.Controls.Add(Me.TabCal)
        Me.tpCalibration.Controls.Add(Me.cboCategoryCal)
        Me.tpCalibration.Controls.Add(Me.Label6)
        Me.tpCalibration.Location = New System.Drawing.Point(4, 24)
        Me.tpCalibration.Name = "tpCalibration"
        Me.tpCalibration.Size = New System.Drawing.Size(769, 351)
        Me.tpCalibration.TabIndex = 4
        Me.tpCalibration.Text = "Calibration"
        Me.tpCalibration.UseVisualStyleBackColor = True
        '
        'TabCal
        '
        Me.TabCal.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabCal.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabCal.Controls.Add(Me.TabPage8)
        Me.TabCal.Controls.Add(Me.TabPage9)
        Me.TabCal.HotTrack = True
        Me.TabCal.Location = New System.Drawing.Point(10, 39)
        Me.TabCal.Name = "TabCal"
        Me.TabCal.SelectedIndex = 0
        Me.TabCal.Size = New System.Drawing.Size(748, 298)
        Me.TabCal.TabIndex = 2
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.fgCalibration)
        Me.TabPage8.Location = New System.Drawing.Point(4, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage8.Size = New System.Drawing.Size(740, 270)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Tabular"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'fgCalibration
        '
        Me.fgCalibration.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgCalibration.AllowEditing = False
        Me.fgCalibration.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgCalibration.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.fgCalibration.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Default
        Me.fgCalibration.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgCalibration.ColumnPickerInfo.ShowToolButton = False
        Me.fgCalibration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HelpProvider.SetHelpString(Me.fgCalibration, "This grid gives a quick comparison between computed and observed values for each " &
        "reach and parameter. Scroll to the bottom for goodness of fit results.")
        Me.fgCalibration.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgCalibration.Location = New System.Drawing.Point(8, 8)
        Me.fgCalibration.Name = "fgCalibration"
        Me.HelpProvider.SetShowHelp(Me.fgCalibration, True)
        Me.fgCalibration.Size = New System.Drawing.Size(724, 254)
        Me.fgCalibration.TabIndex = 0
        Me.fgCalibration.UseCompatibleTextRendering = False
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.chkLegendCal)
        Me.TabPage9.Controls.Add(Me.btnOptionsCal)
        Me.TabPage9.Controls.Add(Me.optTwoSeriesCal)
        Me.TabPage9.Controls.Add(Me.chtCalibration)
        Me.TabPage9.Controls.Add(Me.optDifferencesCal)
        Me.TabPage9.Controls.Add(Me.optRegressionCal)
        Me.TabPage9.Location = New System.Drawing.Point(4, 4)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(8)
        Me.TabPage9.Size = New System.Drawing.Size(740, 270)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Graphical"
        Me.TabPage9.UseVisualStyleBackColor = True
        Me.TabPage9.Visible = False
        '
        'chkLegendCal
        '
        Me.chkLegendCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.chkLegendCal, "Check this box to display a legend on the chart above.")
        Me.chkLegendCal.Location = New System.Drawing.Point(528, 237)
        Me.chkLegendCal.Name = "chkLegendCal"
        Me.HelpProvider.SetShowHelp(Me.chkLegendCal, True)
        Me.chkLegendCal.Size = New System.Drawing.Size(125, 19)
        Me.chkLegendCal.TabIndex = 4
        Me.chkLegendCal.Text = "Show &Legend"
        Me.ToolTip.SetToolTip(Me.chkLegendCal, "Display reach numbers next to data points")
        '
        'btnOptionsCal
        '
        Me.btnOptionsCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.btnOptionsCal, resources.GetString("btnOptionsCal.HelpString"))
        Me.btnOptionsCal.Location = New System.Drawing.Point(653, 234)
        Me.btnOptionsCal.Name = "btnOptionsCal"
        Me.HelpProvider.SetShowHelp(Me.btnOptionsCal, True)
        Me.btnOptionsCal.Size = New System.Drawing.Size(76, 25)
        Me.btnOptionsCal.TabIndex = 5
        Me.btnOptionsCal.Text = "&Options..."
        Me.ToolTip.SetToolTip(Me.btnOptionsCal, "Specify advanced graph options")
        '
        'optTwoSeriesCal
        '
        Me.optTwoSeriesCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optTwoSeriesCal, "Display computed and observed data as two series.")
        Me.optTwoSeriesCal.Location = New System.Drawing.Point(10, 237)
        Me.optTwoSeriesCal.Name = "optTwoSeriesCal"
        Me.HelpProvider.SetShowHelp(Me.optTwoSeriesCal, True)
        Me.optTwoSeriesCal.Size = New System.Drawing.Size(124, 19)
        Me.optTwoSeriesCal.TabIndex = 1
        Me.optTwoSeriesCal.Text = "Plot T&wo Series"
        '
        'chtCalibration
        '
        Me.chtCalibration.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chtCalibration.AnimationLoad.Direction = C1.Chart.AnimationDirection.Down
        Me.chtCalibration.AnimationLoad.Duration = 400
        Me.chtCalibration.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.chtCalibration.AnimationLoad.Type = C1.Chart.AnimationType.Basic
        Me.chtCalibration.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtCalibration.AnimationUpdate.Duration = 400
        Me.chtCalibration.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.chtCalibration.AnimationUpdate.Type = C1.Chart.AnimationType.Basic
        Me.chtCalibration.AxisX.AxisLine = True
        Me.chtCalibration.AxisX.Chart = Me.chtCalibration
        Me.chtCalibration.AxisX.DataSource = Nothing
        Me.chtCalibration.AxisX.GroupProvider = Nothing
        Me.chtCalibration.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtCalibration.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtCalibration.AxisX.GroupVisibilityLevel = 0
        Me.chtCalibration.AxisX.LabelMax = False
        Me.chtCalibration.AxisX.LabelMin = False
        Me.chtCalibration.AxisX.PlotAreaName = Nothing
        Me.chtCalibration.AxisX.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtCalibration.AxisY.AxisLine = False
        Me.chtCalibration.AxisY.Chart = Me.chtCalibration
        Me.chtCalibration.AxisY.DataSource = Nothing
        Me.chtCalibration.AxisY.GroupProvider = Nothing
        Me.chtCalibration.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtCalibration.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Near
        Me.chtCalibration.AxisY.GroupVisibilityLevel = 0
        Me.chtCalibration.AxisY.LabelMax = False
        Me.chtCalibration.AxisY.LabelMin = False
        Me.chtCalibration.AxisY.PlotAreaName = Nothing
        Me.chtCalibration.AxisY.TimeUnit = C1.Chart.TimeUnits.None
        Me.chtCalibration.BackColor = System.Drawing.SystemColors.Window
        Me.chtCalibration.ContextMenuStrip = Me.mnuPopup
        Me.chtCalibration.DataLabel.Angle = 0
        CType(Me.chtCalibration.DataLabel, C1.Win.Chart.DataLabelBase).Border = False
        CType(Me.chtCalibration.DataLabel, C1.Win.Chart.DataLabelBase).ConnectingLine = False
        CType(Me.chtCalibration.DataLabel, C1.Win.Chart.DataLabelBase).Content = Nothing
        Me.chtCalibration.DataLabel.ContentOptions = C1.Chart.ContentOptions.SeriesValues
        Me.chtCalibration.DataLabel.MaxAutoLabels = 100
        Me.chtCalibration.DataLabel.MaxLines = 0
        Me.chtCalibration.DataLabel.MaxWidth = 0
        CType(Me.chtCalibration.DataLabel, C1.Win.Chart.DataLabelBase).Offset = 0
        Me.chtCalibration.DataLabel.Overlapping = C1.Chart.LabelOverlapping.None
        Me.chtCalibration.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.AllLabels
        Me.chtCalibration.DataLabel.Position = C1.Chart.LabelPosition.Auto
        Me.chtCalibration.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.chtCalibration.Legend.ItemMaxWidth = 0
        Me.chtCalibration.Legend.Orientation = C1.Chart.Orientation.Horizontal
        Me.chtCalibration.Legend.Position = C1.Chart.Position.Auto
        Me.chtCalibration.Legend.Reversed = False
        Me.chtCalibration.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.chtCalibration.Legend.TextWrapping = C1.Chart.TextWrapping.Wrap
        Me.chtCalibration.Legend.Title = Nothing
        Me.chtCalibration.Location = New System.Drawing.Point(10, 10)
        Me.chtCalibration.Margin = New System.Windows.Forms.Padding(10)
        Me.chtCalibration.Name = "chtCalibration"
        ElementSize3.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize3.Value = 70.0R
        Me.chtCalibration.Options.ClusterSize = ElementSize3
        Me.chtCalibration.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtCalibration.SelectedSeries = Nothing
        Me.chtCalibration.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtCalibration.Size = New System.Drawing.Size(719, 217)
        Me.chtCalibration.TabIndex = 0
        Me.chtCalibration.ToolTip.Content = ""
        '
        'optDifferencesCal
        '
        Me.optDifferencesCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optDifferencesCal, "Plot a single series of the differences between computed and observed data.")
        Me.optDifferencesCal.Location = New System.Drawing.Point(144, 237)
        Me.optDifferencesCal.Name = "optDifferencesCal"
        Me.HelpProvider.SetShowHelp(Me.optDifferencesCal, True)
        Me.optDifferencesCal.Size = New System.Drawing.Size(125, 19)
        Me.optDifferencesCal.TabIndex = 2
        Me.optDifferencesCal.Text = "Plot Di&fferences"
        '
        'optRegressionCal
        '
        Me.optRegressionCal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider.SetHelpString(Me.optRegressionCal, "Plot computed versus calibration data in the form of a scatter plot.")
        Me.optRegressionCal.Location = New System.Drawing.Point(278, 237)
        Me.optRegressionCal.Name = "optRegressionCal"
        Me.HelpProvider.SetShowHelp(Me.optRegressionCal, True)
        Me.optRegressionCal.Size = New System.Drawing.Size(125, 19)
        Me.optRegressionCal.TabIndex = 3
        Me.optRegressionCal.Text = "&Scatter Plot"
        '
        'cboCategoryCal
        '
        Me.cboCategoryCal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboCategoryCal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboCategoryCal, "There are many parameters that you can display. Select the one you want to display" &
        " in the grid or graph below.")
        Me.cboCategoryCal.Location = New System.Drawing.Point(96, 10)
        Me.cboCategoryCal.MaxDropDownItems = 15
        Me.cboCategoryCal.Name = "cboCategoryCal"
        Me.HelpProvider.SetShowHelp(Me.cboCategoryCal, True)
        Me.cboCategoryCal.Size = New System.Drawing.Size(662, 23)
        Me.cboCategoryCal.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(19, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 26)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "P&arameter:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpErrors
        '
        Me.tpErrors.Controls.Add(Me.txtErrors)
        Me.tpErrors.Location = New System.Drawing.Point(4, 24)
        Me.tpErrors.Name = "tpErrors"
        Me.tpErrors.Size = New System.Drawing.Size(769, 351)
        Me.tpErrors.TabIndex = 5
        Me.tpErrors.Text = "Errors/Warnings"
        Me.tpErrors.UseVisualStyleBackColor = True
        '
        'txtErrors
        '
        Me.txtErrors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtErrors.BackColor = System.Drawing.SystemColors.Info
        Me.HelpProvider.SetHelpString(Me.txtErrors, "This contains a list of all errors and warnings encountered during the model run.")
        Me.txtErrors.Location = New System.Drawing.Point(10, 10)
        Me.txtErrors.Multiline = True
        Me.txtErrors.Name = "txtErrors"
        Me.txtErrors.ReadOnly = True
        Me.txtErrors.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.HelpProvider.SetShowHelp(Me.txtErrors, True)
        Me.txtErrors.Size = New System.Drawing.Size(748, 327)
        Me.txtErrors.TabIndex = 0
        Me.txtErrors.TabStop = False
        Me.txtErrors.WordWrap = False
        '
        'lblBranch
        '
        Me.lblBranch.AutoSize = True
        Me.lblBranch.Location = New System.Drawing.Point(16, 67)
        Me.lblBranch.Name = "lblBranch"
        Me.lblBranch.Size = New System.Drawing.Size(47, 15)
        Me.lblBranch.TabIndex = 1
        Me.lblBranch.Text = "&Branch:"
        Me.lblBranch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboBranch
        '
        Me.cboBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboBranch, "This is a list of all branches defined for the system. When you select a differen" &
        "t branch, all the settings for that branch are displayed in the tabbed pages bel" &
        "ow.")
        Me.cboBranch.Location = New System.Drawing.Point(86, 64)
        Me.cboBranch.Name = "cboBranch"
        Me.HelpProvider.SetShowHelp(Me.cboBranch, True)
        Me.cboBranch.Size = New System.Drawing.Size(705, 23)
        Me.cboBranch.TabIndex = 2
        '
        'ProgressBar
        '
        Me.ProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar.Location = New System.Drawing.Point(278, 464)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(446, 24)
        Me.ProgressBar.TabIndex = 4
        Me.ProgressBar.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusBarPanelText, Me.StatusBarPanelProgress})
        Me.StatusBar1.Location = New System.Drawing.Point(0, 479)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(801, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 7
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanelText
        '
        Me.StatusBarPanelText.Name = "StatusBarPanelText"
        Me.StatusBarPanelText.Size = New System.Drawing.Size(786, 17)
        Me.StatusBarPanelText.Spring = True
        Me.StatusBarPanelText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBarPanelProgress
        '
        Me.StatusBarPanelProgress.Name = "StatusBarPanelProgress"
        Me.StatusBarPanelProgress.Size = New System.Drawing.Size(120, 19)
        Me.StatusBarPanelProgress.Visible = False
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth24Bit
        Me.ImageList.ImageStream = CType(resources.GetObject("ImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList.TransparentColor = System.Drawing.Color.Silver
        Me.ImageList.Images.SetKeyName(0, "")
        Me.ImageList.Images.SetKeyName(1, "")
        Me.ImageList.Images.SetKeyName(2, "")
        Me.ImageList.Images.SetKeyName(3, "")
        Me.ImageList.Images.SetKeyName(4, "")
        Me.ImageList.Images.SetKeyName(5, "")
        Me.ImageList.Images.SetKeyName(6, "")
        Me.ImageList.Images.SetKeyName(7, "")
        Me.ImageList.Images.SetKeyName(8, "")
        Me.ImageList.Images.SetKeyName(9, "")
        Me.ImageList.Images.SetKeyName(10, "")
        Me.ImageList.Images.SetKeyName(11, "")
        Me.ImageList.Images.SetKeyName(12, "")
        Me.ImageList.Images.SetKeyName(13, "")
        Me.ImageList.Images.SetKeyName(14, "")
        Me.ImageList.Images.SetKeyName(15, "")
        Me.ImageList.Images.SetKeyName(16, "")
        Me.ImageList.Images.SetKeyName(17, "")
        Me.ImageList.Images.SetKeyName(18, "")
        Me.ImageList.Images.SetKeyName(19, "")
        Me.ImageList.Images.SetKeyName(20, "")
        Me.ImageList.Images.SetKeyName(21, "")
        Me.ImageList.Images.SetKeyName(22, "")
        Me.ImageList.Images.SetKeyName(23, "")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msReport, Me.msHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(801, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'msFile
        '
        Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileSaveAs, Me.ToolStripMenuItem1, Me.msFileSendToTextFile, Me.msFileSendToExcel, Me.msFilePageSetup, Me.msFilePrintPreview, Me.msFilePrint, Me.ToolStripMenuItem2, Me.msFileClose})
        Me.msFile.Name = "msFile"
        Me.msFile.Size = New System.Drawing.Size(37, 20)
        Me.msFile.Text = "&File"
        '
        'msFileSaveAs
        '
        Me.msFileSaveAs.Image = CType(resources.GetObject("msFileSaveAs.Image"), System.Drawing.Image)
        Me.msFileSaveAs.Name = "msFileSaveAs"
        Me.msFileSaveAs.Size = New System.Drawing.Size(180, 22)
        Me.msFileSaveAs.Text = "Save &As..."
        Me.msFileSaveAs.ToolTipText = "Save result of analysis to a Natural DO file"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'msFileSendToTextFile
        '
        Me.msFileSendToTextFile.Image = CType(resources.GetObject("msFileSendToTextFile.Image"), System.Drawing.Image)
        Me.msFileSendToTextFile.Name = "msFileSendToTextFile"
        Me.msFileSendToTextFile.Size = New System.Drawing.Size(180, 22)
        Me.msFileSendToTextFile.Text = "Send to Text &File..."
        Me.msFileSendToTextFile.ToolTipText = "Send some or all input data to a text file"
        '
        'msFileSendToExcel
        '
        Me.msFileSendToExcel.Image = CType(resources.GetObject("msFileSendToExcel.Image"), System.Drawing.Image)
        Me.msFileSendToExcel.Name = "msFileSendToExcel"
        Me.msFileSendToExcel.Size = New System.Drawing.Size(180, 22)
        Me.msFileSendToExcel.Text = "Send to &Excel..."
        Me.msFileSendToExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        '
        'msFilePageSetup
        '
        Me.msFilePageSetup.Image = CType(resources.GetObject("msFilePageSetup.Image"), System.Drawing.Image)
        Me.msFilePageSetup.Name = "msFilePageSetup"
        Me.msFilePageSetup.Size = New System.Drawing.Size(180, 22)
        Me.msFilePageSetup.Text = "Page Se&tup..."
        Me.msFilePageSetup.ToolTipText = "Setup printer and page size, orientation, margins"
        '
        'msFilePrintPreview
        '
        Me.msFilePrintPreview.Image = CType(resources.GetObject("msFilePrintPreview.Image"), System.Drawing.Image)
        Me.msFilePrintPreview.Name = "msFilePrintPreview"
        Me.msFilePrintPreview.Size = New System.Drawing.Size(180, 22)
        Me.msFilePrintPreview.Text = "Print Pre&view..."
        Me.msFilePrintPreview.ToolTipText = "Send some or all input data to print preview"
        '
        'msFilePrint
        '
        Me.msFilePrint.Image = CType(resources.GetObject("msFilePrint.Image"), System.Drawing.Image)
        Me.msFilePrint.Name = "msFilePrint"
        Me.msFilePrint.Size = New System.Drawing.Size(180, 22)
        Me.msFilePrint.Text = "&Print..."
        Me.msFilePrint.ToolTipText = "Send some or all input data to printer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'msFileClose
        '
        Me.msFileClose.Image = CType(resources.GetObject("msFileClose.Image"), System.Drawing.Image)
        Me.msFileClose.ImageTransparentColor = System.Drawing.Color.White
        Me.msFileClose.Name = "msFileClose"
        Me.msFileClose.Size = New System.Drawing.Size(180, 22)
        Me.msFileClose.Text = "&Close Model Results"
        Me.msFileClose.ToolTipText = "Close this analysis form and return to the editor"
        '
        'msReport
        '
        Me.msReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msReportCalculated, Me.msReportWastewater, Me.msReportProcessed, Me.msReportDOSummary, Me.msReportDecayRates, Me.msReportReaeration, Me.msReportDODeficit, Me.msReportAmmonia, Me.msReportCustom, Me.ToolStripMenuItem3, Me.msReportMultiple, Me.ToolStripSeparator1, Me.msReportOptions})
        Me.msReport.Name = "msReport"
        Me.msReport.Size = New System.Drawing.Size(59, 20)
        Me.msReport.Text = "&Reports"
        '
        'msReportCalculated
        '
        Me.msReportCalculated.Name = "msReportCalculated"
        Me.msReportCalculated.Size = New System.Drawing.Size(253, 22)
        Me.msReportCalculated.Text = "&Calculated Reach Results"
        '
        'msReportWastewater
        '
        Me.msReportWastewater.Name = "msReportWastewater"
        Me.msReportWastewater.Size = New System.Drawing.Size(253, 22)
        Me.msReportWastewater.Text = "&Wastewater Discharges"
        '
        'msReportProcessed
        '
        Me.msReportProcessed.Name = "msReportProcessed"
        Me.msReportProcessed.Size = New System.Drawing.Size(253, 22)
        Me.msReportProcessed.Text = "&Processed Reach Data"
        '
        'msReportDOSummary
        '
        Me.msReportDOSummary.Name = "msReportDOSummary"
        Me.msReportDOSummary.Size = New System.Drawing.Size(253, 22)
        Me.msReportDOSummary.Text = "Dissolved Oxygen &Summary"
        '
        'msReportDecayRates
        '
        Me.msReportDecayRates.Name = "msReportDecayRates"
        Me.msReportDecayRates.Size = New System.Drawing.Size(253, 22)
        Me.msReportDecayRates.Text = "&Decay Rates at T°C"
        '
        'msReportReaeration
        '
        Me.msReportReaeration.Name = "msReportReaeration"
        Me.msReportReaeration.Size = New System.Drawing.Size(253, 22)
        Me.msReportReaeration.Text = "&Reaeration, SOD, Net P/R"
        '
        'msReportDODeficit
        '
        Me.msReportDODeficit.Name = "msReportDODeficit"
        Me.msReportDODeficit.Size = New System.Drawing.Size(253, 22)
        Me.msReportDODeficit.Text = "Dissolved Oxygen D&eficit Partition"
        '
        'msReportAmmonia
        '
        Me.msReportAmmonia.Name = "msReportAmmonia"
        Me.msReportAmmonia.Size = New System.Drawing.Size(253, 22)
        Me.msReportAmmonia.Text = "&Ammonia Toxicity Results"
        '
        'msReportCustom
        '
        Me.msReportCustom.Name = "msReportCustom"
        Me.msReportCustom.Size = New System.Drawing.Size(253, 22)
        Me.msReportCustom.Text = "Custom &Table"
        Me.msReportCustom.ToolTipText = "Configure using Computed Results" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tab, Custom Table category"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(250, 6)
        '
        'msReportMultiple
        '
        Me.msReportMultiple.Image = CType(resources.GetObject("msReportMultiple.Image"), System.Drawing.Image)
        Me.msReportMultiple.Name = "msReportMultiple"
        Me.msReportMultiple.Size = New System.Drawing.Size(253, 22)
        Me.msReportMultiple.Text = "&Multiple Reports..."
        Me.msReportMultiple.ToolTipText = "Display a dialog that allows you to print multiple reports"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(250, 6)
        '
        'msReportOptions
        '
        Me.msReportOptions.Image = CType(resources.GetObject("msReportOptions.Image"), System.Drawing.Image)
        Me.msReportOptions.Name = "msReportOptions"
        Me.msReportOptions.Size = New System.Drawing.Size(253, 22)
        Me.msReportOptions.Text = "Report &Options..."
        Me.msReportOptions.ToolTipText = "Edit report options, including header text"
        '
        'msHelp
        '
        Me.msHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msHelpWhatsThis})
        Me.msHelp.Name = "msHelp"
        Me.msHelp.Size = New System.Drawing.Size(44, 20)
        Me.msHelp.Text = "&Help"
        Me.msHelp.ToolTipText = "Display contents and index of the help manual"
        '
        'msHelpWhatsThis
        '
        Me.msHelpWhatsThis.Image = CType(resources.GetObject("msHelpWhatsThis.Image"), System.Drawing.Image)
        Me.msHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.msHelpWhatsThis.Name = "msHelpWhatsThis"
        Me.msHelpWhatsThis.Size = New System.Drawing.Size(284, 22)
        Me.msHelpWhatsThis.Text = "Enable Context-Sensitive &Help             F1"
        Me.msHelpWhatsThis.ToolTipText = "When selected, the context-sensitive help button on the titlebar "
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnClose, Me.ToolStripSeparator2, Me.tsBtnSave, Me.tsBtnExcel, Me.tsBtnPreview, Me.tsBtnPrint, Me.tsBtnMult, Me.ToolStripSeparator3, Me.tsBtnHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(801, 25)
        Me.ToolStrip1.TabIndex = 7
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsBtnClose
        '
        Me.tsBtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnClose.Image = CType(resources.GetObject("tsBtnClose.Image"), System.Drawing.Image)
        Me.tsBtnClose.ImageTransparentColor = System.Drawing.Color.White
        Me.tsBtnClose.Name = "tsBtnClose"
        Me.tsBtnClose.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnClose.Text = "ToolStripButton1"
        Me.tsBtnClose.ToolTipText = "Close this analysis form and return to the editor"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnSave
        '
        Me.tsBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnSave.Image = CType(resources.GetObject("tsBtnSave.Image"), System.Drawing.Image)
        Me.tsBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnSave.Name = "tsBtnSave"
        Me.tsBtnSave.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnSave.Text = "ToolStripButton1"
        Me.tsBtnSave.ToolTipText = "Save result of analysis to a Natural DO file"
        '
        'tsBtnExcel
        '
        Me.tsBtnExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnExcel.Image = CType(resources.GetObject("tsBtnExcel.Image"), System.Drawing.Image)
        Me.tsBtnExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnExcel.Name = "tsBtnExcel"
        Me.tsBtnExcel.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnExcel.Text = "ToolStripButton2"
        Me.tsBtnExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        '
        'tsBtnPreview
        '
        Me.tsBtnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPreview.Image = CType(resources.GetObject("tsBtnPreview.Image"), System.Drawing.Image)
        Me.tsBtnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnPreview.Name = "tsBtnPreview"
        Me.tsBtnPreview.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnPreview.Text = "ToolStripButton3"
        Me.tsBtnPreview.ToolTipText = "Send some or all input data to print preview"
        '
        'tsBtnPrint
        '
        Me.tsBtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnPrint.Image = CType(resources.GetObject("tsBtnPrint.Image"), System.Drawing.Image)
        Me.tsBtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnPrint.Name = "tsBtnPrint"
        Me.tsBtnPrint.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnPrint.Text = "ToolStripButton6"
        Me.tsBtnPrint.ToolTipText = "Send some or all input data to printer"
        '
        'tsBtnMult
        '
        Me.tsBtnMult.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnMult.Image = CType(resources.GetObject("tsBtnMult.Image"), System.Drawing.Image)
        Me.tsBtnMult.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnMult.Name = "tsBtnMult"
        Me.tsBtnMult.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnMult.Text = "ToolStripButton4"
        Me.tsBtnMult.ToolTipText = "Display a dialog that allows you to print multiple reports"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsBtnHelp
        '
        Me.tsBtnHelp.CheckOnClick = True
        Me.tsBtnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnHelp.Image = CType(resources.GetObject("tsBtnHelp.Image"), System.Drawing.Image)
        Me.tsBtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnHelp.Name = "tsBtnHelp"
        Me.tsBtnHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnHelp.Text = "ToolStripButton5"
        Me.tsBtnHelp.ToolTipText = "When selected, the context-sensitive help button on the titlebar "
        '
        'frmReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(801, 501)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.ProgressBar)
        Me.Controls.Add(Me.TabMain)
        Me.Controls.Add(Me.lblBranch)
        Me.Controls.Add(Me.cboBranch)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(643, 433)
        Me.Name = "frmReport"
        Me.Text = "Model Results"
        CType(Me.fgSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuPopup.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.tpDOSummary.ResumeLayout(False)
        Me.tpComputedResults.ResumeLayout(False)
        Me.frameVariables.ResumeLayout(False)
        CType(Me.fgDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpGraphs.ResumeLayout(False)
        CType(Me.chtData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpPartitions.ResumeLayout(False)
        Me.TabPart.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        CType(Me.fgPartition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.chtPartition, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCalibration.ResumeLayout(False)
        Me.TabCal.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        CType(Me.fgCalibration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage9.ResumeLayout(False)
        CType(Me.chtCalibration, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpErrors.ResumeLayout(False)
        Me.tpErrors.PerformLayout()
        Me.StatusBar1.ResumeLayout(False)
        Me.StatusBar1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

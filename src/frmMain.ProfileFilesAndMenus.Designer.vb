Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim ElementSize1 As C1.Chart.ElementSize = New C1.Chart.ElementSize()
        Me.tbBtnDeleteReach.ToolTipText = "Delete Reach"
        Me.tbBtnSep6.Name = "tbBtnSep6"
        Me.tbBtnSep6.Size = New System.Drawing.Size(6, 23)
        Me.tbBtnCopyNetwork.ImageIndex = 5
        Me.tbBtnCopyNetwork.Name = "tbBtnCopyNetwork"
        Me.tbBtnCopyNetwork.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnCopyNetwork.Tag = "Copy"
        Me.tbBtnCopyNetwork.ToolTipText = "Copy Network to Clipboard"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(552, 8)
        Me.Splitter1.MinExtra = 50
        Me.Splitter1.MinSize = 50
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(7, 451)
        Me.Splitter1.TabIndex = 10
        Me.Splitter1.TabStop = False
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.fgReachProp)
        Me.PanelRight.Controls.Add(Me.cboReachProp)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(559, 8)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(307, 451)
        Me.PanelRight.TabIndex = 11
        '
        'fgReachProp
        '
        Me.fgReachProp.AllowDragging = C1.Win.FlexGrid.AllowDraggingEnum.None
        Me.fgReachProp.AllowSorting = C1.Win.FlexGrid.AllowSortingEnum.None
        Me.fgReachProp.AutoClipboard = True
        Me.fgReachProp.ColumnInfo = "2,0,0,0,0,90,Columns:1{Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgReachProp.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.None
        Me.fgReachProp.ColumnPickerInfo.ShowColumnMenuItem = False
        Me.fgReachProp.ColumnPickerInfo.ShowToolButton = False
        Me.fgReachProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgReachProp.ExtendLastCol = True
        Me.fgReachProp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.HelpProvider.SetHelpString(Me.fgReachProp, resources.GetString("fgReachProp.HelpString"))
        Me.fgReachProp.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        Me.fgReachProp.Location = New System.Drawing.Point(0, 23)
        Me.fgReachProp.Name = "fgReachProp"
        Me.fgReachProp.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgReachProp.ShowErrors = True
        Me.HelpProvider.SetShowHelp(Me.fgReachProp, True)
        Me.fgReachProp.Size = New System.Drawing.Size(307, 428)
        Me.fgReachProp.StyleInfo = resources.GetString("fgReachProp.StyleInfo")
        Me.fgReachProp.TabIndex = 0
        Me.fgReachProp.UseCompatibleTextRendering = False
        '
        'cboReachProp
        '
        Me.cboReachProp.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboReachProp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboReachProp, resources.GetString("cboReachProp.HelpString"))
        Me.cboReachProp.ItemHeight = 15
        Me.cboReachProp.Location = New System.Drawing.Point(0, 0)
        Me.cboReachProp.Name = "cboReachProp"
        Me.HelpProvider.SetShowHelp(Me.cboReachProp, True)
        Me.cboReachProp.Size = New System.Drawing.Size(307, 23)
        Me.cboReachProp.TabIndex = 0
        '
        'tpProfile
        '
        Me.tpProfile.Controls.Add(Me.TableLayoutPanel1)
        Me.tpProfile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpProfile.ImageIndex = 3
        Me.tpProfile.Location = New System.Drawing.Point(4, 39)
        Me.tpProfile.Name = "tpProfile"
        Me.tpProfile.Size = New System.Drawing.Size(874, 467)
        Me.tpProfile.TabIndex = 1
        Me.tpProfile.Text = "   Profiles   "
        Me.tpProfile.ToolTipText = "Longitudinal Profiles"
        Me.tpProfile.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.chkReachNumbers, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label26, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.chkLegend, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboProfileCat, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboBranchProfile, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlProfile, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(874, 467)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'chkReachNumbers
        '
        Me.chkReachNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkReachNumbers.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.chkReachNumbers, "Check this to display reach numbers next to the computed data points.")
        Me.chkReachNumbers.Location = New System.Drawing.Point(3, 445)
        Me.chkReachNumbers.Name = "chkReachNumbers"
        Me.HelpProvider.SetShowHelp(Me.chkReachNumbers, True)
        Me.chkReachNumbers.Size = New System.Drawing.Size(80, 19)
        Me.chkReachNumbers.TabIndex = 3
        Me.chkReachNumbers.Text = "&Reach No."
        Me.ToolTip.SetToolTip(Me.chkReachNumbers, "Display reach numbers next to data points")
        '
        'Label26
        '
        Me.Label26.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(19, 7)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 15)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "&Branch:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(14, 36)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(58, 15)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "&Category:"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkLegend
        '
        Me.chkLegend.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkLegend.AutoSize = True
        Me.HelpProvider.SetHelpString(Me.chkLegend, "Check this box to display a legend on the chart above.")
        Me.chkLegend.Location = New System.Drawing.Point(774, 445)
        Me.chkLegend.Name = "chkLegend"
        Me.HelpProvider.SetShowHelp(Me.chkLegend, True)
        Me.chkLegend.Size = New System.Drawing.Size(97, 19)
        Me.chkLegend.TabIndex = 4
        Me.chkLegend.Text = "Show &Legend"
        Me.ToolTip.SetToolTip(Me.chkLegend, "Display reach numbers next to data points")
        '
        'cboProfileCat
        '
        Me.cboProfileCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProfileCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboProfileCat, "There are many parameters that you can graph. Select the one you want to display " &
        "in the graph below.")
        Me.cboProfileCat.Location = New System.Drawing.Point(89, 32)
        Me.cboProfileCat.MaxDropDownItems = 15
        Me.cboProfileCat.Name = "cboProfileCat"
        Me.HelpProvider.SetShowHelp(Me.cboProfileCat, True)
        Me.cboProfileCat.Size = New System.Drawing.Size(782, 23)
        Me.cboProfileCat.TabIndex = 2
        '
        'cboBranchProfile
        '
        Me.cboBranchProfile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboBranchProfile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HelpProvider.SetHelpString(Me.cboBranchProfile, "This is a list of all branches defined for the system. When you select a differen" &
        "t branch, all the settings for that branch are displayed in the tabbed pages bel" &
        "ow.")
        Me.cboBranchProfile.Location = New System.Drawing.Point(89, 3)
        Me.cboBranchProfile.Name = "cboBranchProfile"
        Me.HelpProvider.SetShowHelp(Me.cboBranchProfile, True)
        Me.cboBranchProfile.Size = New System.Drawing.Size(782, 23)
        Me.cboBranchProfile.TabIndex = 0
        '
        'pnlProfile
        '
        Me.pnlProfile.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.pnlProfile, 2)
        Me.pnlProfile.Controls.Add(Me.chtProfile)
        Me.pnlProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlProfile.Location = New System.Drawing.Point(3, 61)
        Me.pnlProfile.Name = "pnlProfile"
        Me.pnlProfile.Size = New System.Drawing.Size(868, 378)
        Me.pnlProfile.TabIndex = 6
        '
        'chtProfile
        '
        Me.chtProfile.AnimationLoad.Direction = C1.Chart.AnimationDirection.Y
        Me.chtProfile.AnimationLoad.Duration = 400
        Me.chtProfile.AnimationLoad.Easing = C1.Chart.Easing.Linear
        Me.chtProfile.AnimationLoad.Type = C1.Chart.AnimationType.All
        Me.chtProfile.AnimationSettings = C1.Chart.AnimationSettings.None
        Me.chtProfile.AnimationUpdate.Duration = 400
        Me.chtProfile.AnimationUpdate.Easing = C1.Chart.Easing.Linear
        Me.chtProfile.AnimationUpdate.Type = C1.Chart.AnimationType.All
        Me.chtProfile.AxisX.AxisLine = True
        Me.chtProfile.AxisX.Chart = CType(Me.chtProfile, C1.Chart.IChart)
        Me.chtProfile.AxisX.DataSource = Nothing
        Me.chtProfile.AxisX.GroupProvider = Nothing
        Me.chtProfile.AxisX.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtProfile.AxisX.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.chtProfile.AxisX.GroupVisibilityLevel = 0
        Me.chtProfile.AxisX.LabelMax = False
        Me.chtProfile.AxisX.LabelMin = False
        Me.chtProfile.AxisX.PlotAreaName = Nothing
        Me.chtProfile.AxisX.TimeUnit = C1.Chart.TimeUnits.Day
        Me.chtProfile.AxisY.AxisLine = False
        Me.chtProfile.AxisY.Chart = CType(Me.chtProfile, C1.Chart.IChart)
        Me.chtProfile.AxisY.DataSource = Nothing
        Me.chtProfile.AxisY.GroupProvider = Nothing
        Me.chtProfile.AxisY.GroupSeparator = C1.Chart.AxisGroupSeparator.None
        Me.chtProfile.AxisY.GroupTitleAlignment = C1.Chart.AxisLabelAlignment.Center
        Me.chtProfile.AxisY.GroupVisibilityLevel = 0
        Me.chtProfile.AxisY.LabelMax = False
        Me.chtProfile.AxisY.LabelMin = False
        Me.chtProfile.AxisY.PlotAreaName = Nothing
        Me.chtProfile.AxisY.TimeUnit = C1.Chart.TimeUnits.Day
        Me.chtProfile.BackColor = System.Drawing.SystemColors.Window
        Me.chtProfile.DataLabel.Angle = 0
        Me.chtProfile.DataLabel.Border = False
        Me.chtProfile.DataLabel.ConnectingLine = False
        Me.chtProfile.DataLabel.Content = Nothing
        Me.chtProfile.DataLabel.ContentOptions = C1.Chart.ContentOptions.Trim
        Me.chtProfile.DataLabel.MaxAutoLabels = 100
        Me.chtProfile.DataLabel.MaxLines = 0
        Me.chtProfile.DataLabel.MaxWidth = 0
        Me.chtProfile.DataLabel.Offset = 0
        Me.chtProfile.DataLabel.Overlapping = C1.Chart.LabelOverlapping.Show
        Me.chtProfile.DataLabel.OverlappingOptions = C1.Chart.LabelOverlappingOptions.OverlapDataPoints
        Me.chtProfile.DataLabel.Position = C1.Chart.LabelPosition.None
        Me.chtProfile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chtProfile.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.chtProfile.Legend.ItemMaxWidth = 0
        Me.chtProfile.Legend.Orientation = C1.Chart.Orientation.Auto
        Me.chtProfile.Legend.Position = C1.Chart.Position.Left
        Me.chtProfile.Legend.Reversed = False
        Me.chtProfile.Legend.ScrollBars = C1.Chart.LegendScrollBars.None
        Me.chtProfile.Legend.TextWrapping = C1.Chart.TextWrapping.None
        Me.chtProfile.Legend.Title = Nothing
        Me.chtProfile.Location = New System.Drawing.Point(0, 0)
        Me.chtProfile.Margin = New System.Windows.Forms.Padding(10)
        Me.chtProfile.Name = "chtProfile"
        ElementSize1.SizeType = C1.Chart.ElementSizeType.Percentage
        ElementSize1.Value = 70.0R
        Me.chtProfile.Options.ClusterSize = ElementSize1
        Me.chtProfile.PlotMargin = New System.Windows.Forms.Padding(0)
        Me.chtProfile.SelectedSeries = Nothing
        Me.chtProfile.SelectionStyle.StrokeColor = System.Drawing.Color.Red
        Me.chtProfile.Size = New System.Drawing.Size(864, 374)
        Me.chtProfile.TabIndex = 0
        Me.chtProfile.ToolTip.Content = ""
        '
        'tpProject
        '
        Me.tpProject.Controls.Add(Me.lvFileList)
        Me.tpProject.Controls.Add(Me.Label10)
        Me.tpProject.Controls.Add(Me.tbProjectFiles)
        Me.tpProject.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tpProject.ImageIndex = 4
        Me.tpProject.Location = New System.Drawing.Point(4, 39)
        Me.tpProject.Name = "tpProject"
        Me.tpProject.Size = New System.Drawing.Size(874, 467)
        Me.tpProject.TabIndex = 5
        Me.tpProject.Text = "Other Files"
        Me.tpProject.ToolTipText = "Other Project Files"
        Me.tpProject.UseVisualStyleBackColor = True
        '
        'lvFileList
        '
        Me.lvFileList.AllowDrop = True
        Me.lvFileList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvFileList.ContextMenuStrip = Me.ContextMenuOtherFiles
        Me.HelpProvider.SetHelpString(Me.lvFileList, resources.GetString("lvFileList.HelpString"))
        Me.lvFileList.LargeImageList = Me.ilLargeIcons
        Me.lvFileList.Location = New System.Drawing.Point(10, 89)
        Me.lvFileList.Name = "lvFileList"
        Me.HelpProvider.SetShowHelp(Me.lvFileList, True)
        Me.lvFileList.Size = New System.Drawing.Size(856, 375)
        Me.lvFileList.SmallImageList = Me.ilSmallIcons
        Me.lvFileList.TabIndex = 2
        Me.lvFileList.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuOtherFiles
        '
        Me.ContextMenuOtherFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOtherOpen, Me.mnuSep16, Me.mnuOtherAdd, Me.mnuOtherRemove})
        Me.ContextMenuOtherFiles.Name = "ContextMenuOtherFiles"
        Me.ContextMenuOtherFiles.Size = New System.Drawing.Size(163, 76)
        '
        'mnuOtherOpen
        '
        Me.mnuOtherOpen.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.mnuOtherOpen.Name = "mnuOtherOpen"
        Me.mnuOtherOpen.Size = New System.Drawing.Size(162, 22)
        Me.mnuOtherOpen.Text = "&Open File..."
        '
        'mnuSep16
        '
        Me.mnuSep16.Name = "mnuSep16"
        Me.mnuSep16.Size = New System.Drawing.Size(159, 6)
        '
        'mnuOtherAdd
        '
        Me.mnuOtherAdd.Name = "mnuOtherAdd"
        Me.mnuOtherAdd.ShortcutKeys = System.Windows.Forms.Keys.Insert
        Me.mnuOtherAdd.Size = New System.Drawing.Size(162, 22)
        Me.mnuOtherAdd.Text = "&Add File..."
        '
        'mnuOtherRemove
        '
        Me.mnuOtherRemove.Name = "mnuOtherRemove"
        Me.mnuOtherRemove.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.mnuOtherRemove.Size = New System.Drawing.Size(162, 22)
        Me.mnuOtherRemove.Text = "&Remove File"
        '
        'ilLargeIcons
        '
        Me.ilLargeIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilLargeIcons.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilLargeIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilSmallIcons
        '
        Me.ilSmallIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilSmallIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilSmallIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.BackColor = System.Drawing.SystemColors.Info
        Me.HelpProvider.SetHelpString(Me.Label10, "These are instructions on how to use the 'Other Project Files' tab.")
        Me.Label10.Location = New System.Drawing.Point(10, 10)
        Me.Label10.Name = "Label10"
        Me.HelpProvider.SetShowHelp(Me.Label10, True)
        Me.Label10.Size = New System.Drawing.Size(856, 50)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Drag and drop your favorite files from Windows Explorer to the list below (or bro" &
    "wse by clicking the Open icon); double-click on the file to launch the associated" &
    " application and load the file."
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbProjectFiles
        '
        Me.tbProjectFiles.Dock = System.Windows.Forms.DockStyle.None
        Me.tbProjectFiles.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.HelpProvider.SetHelpString(Me.tbProjectFiles, resources.GetString("tbProjectFiles.HelpString"))
        Me.tbProjectFiles.ImageList = Me.ImageList
        Me.tbProjectFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBtnProjAdd, Me.tbBtnProjRemove, Me.tbBtnProjSep1, Me.tbBtnProjOpen, Me.tbBtnProjSep2, Me.tbBtnProjLgIcons, Me.tbBtnProjSmIcons, Me.tbBtnProjList})
        Me.tbProjectFiles.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.StackWithOverflow
        Me.tbProjectFiles.Location = New System.Drawing.Point(12, 60)
        Me.tbProjectFiles.Name = "tbProjectFiles"
        Me.HelpProvider.SetShowHelp(Me.tbProjectFiles, True)
        Me.tbProjectFiles.Size = New System.Drawing.Size(153, 25)
        Me.tbProjectFiles.TabIndex = 1
        '
        'tbBtnProjAdd
        '
        Me.tbBtnProjAdd.ImageIndex = 1
        Me.tbBtnProjAdd.Name = "tbBtnProjAdd"
        Me.tbBtnProjAdd.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjAdd.Tag = "Add"
        Me.tbBtnProjAdd.ToolTipText = "Add file to list (also drag and drop)"
        '
        'tbBtnProjRemove
        '
        Me.tbBtnProjRemove.ImageIndex = 3
        Me.tbBtnProjRemove.Name = "tbBtnProjRemove"
        Me.tbBtnProjRemove.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjRemove.Tag = "Remove"
        Me.tbBtnProjRemove.ToolTipText = "Remove file from list (will not delete file)"
        '
        'tbBtnProjSep1
        '
        Me.tbBtnProjSep1.Name = "tbBtnProjSep1"
        Me.tbBtnProjSep1.Size = New System.Drawing.Size(6, 25)
        '
        'tbBtnProjOpen
        '
        Me.tbBtnProjOpen.ImageIndex = 7
        Me.tbBtnProjOpen.Name = "tbBtnProjOpen"
        Me.tbBtnProjOpen.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjOpen.Tag = "Open"
        Me.tbBtnProjOpen.ToolTipText = "Open selected file using associated application (also double-click)"
        '
        'tbBtnProjSep2
        '
        Me.tbBtnProjSep2.Name = "tbBtnProjSep2"
        Me.tbBtnProjSep2.Size = New System.Drawing.Size(6, 25)
        '
        'tbBtnProjLgIcons
        '
        Me.tbBtnProjLgIcons.ImageIndex = 11
        Me.tbBtnProjLgIcons.Name = "tbBtnProjLgIcons"
        Me.tbBtnProjLgIcons.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjLgIcons.Tag = "LgIcons"
        Me.tbBtnProjLgIcons.ToolTipText = "Display as large icons"
        '
        'tbBtnProjSmIcons
        '
        Me.tbBtnProjSmIcons.ImageIndex = 12
        Me.tbBtnProjSmIcons.Name = "tbBtnProjSmIcons"
        Me.tbBtnProjSmIcons.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjSmIcons.Tag = "SmIcons"
        Me.tbBtnProjSmIcons.ToolTipText = "Display as small icons"
        '
        'tbBtnProjList
        '
        Me.tbBtnProjList.ImageIndex = 13
        Me.tbBtnProjList.Name = "tbBtnProjList"
        Me.tbBtnProjList.Size = New System.Drawing.Size(23, 22)
        Me.tbBtnProjList.Tag = "List"
        Me.tbBtnProjList.ToolTipText = "Display as list"
        '
        'ImageList32
        '
        Me.ImageList32.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList32.ImageStream = CType(resources.GetObject("ImageList32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList32.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList32.Images.SetKeyName(0, "SolleMex.ico")
        Me.ImageList32.Images.SetKeyName(1, "Branch.ico")
        Me.ImageList32.Images.SetKeyName(2, "Web_GlobalAppClass.ico")
        Me.ImageList32.Images.SetKeyName(3, "btnH.ico")
        Me.ImageList32.Images.SetKeyName(4, "CLIP07.ICO")
        Me.ImageList32.Images.SetKeyName(5, "Web_XSLT.ico")
        Me.ImageList32.Images.SetKeyName(6, "performance.ico")
        '
        'ErrorProvider
        '
        Me.ErrorProvider.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider.ContainerControl = Me
        '
        'pnlWatermark
        '
        Me.pnlWatermark.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pnlWatermark.AutoSize = True
        Me.pnlWatermark.BackColor = System.Drawing.SystemColors.Control
        Me.pnlWatermark.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlWatermark.Controls.Add(Me.PictureBox1)
        Me.pnlWatermark.Location = New System.Drawing.Point(219, 31)
        Me.pnlWatermark.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlWatermark.Name = "pnlWatermark"
        Me.pnlWatermark.Size = New System.Drawing.Size(395, 355)
        Me.pnlWatermark.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(388, 343)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFile, Me.msVersion, Me.msModel, Me.msReports, Me.msHelp})
        Me.MenuMain.Location = New System.Drawing.Point(0, 0)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(882, 24)
        Me.MenuMain.TabIndex = 0
        Me.MenuMain.Text = "MenuStrip1"
        '
        'msFile
        '
        Me.msFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msFileOpen, Me.msFileOpenLast, Me.msFileSave, Me.msFileSaveAs, Me.msFileClose, Me.ToolStripMenuItem1, Me.msFileText, Me.msFileExcel, Me.msFileSetup, Me.msFilePreview, Me.msFilePrint, Me.ToolStripMenuItem2, Me.msFileMru, Me.ToolStripMenuItem3, Me.msFileExit})
        Me.msFile.Name = "msFile"
        Me.msFile.Size = New System.Drawing.Size(37, 20)
        Me.msFile.Text = "&File"
        '
        'msFileOpen
        '
        Me.msFileOpen.Image = CType(resources.GetObject("msFileOpen.Image"), System.Drawing.Image)
        Me.msFileOpen.Name = "msFileOpen"
        Me.msFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.msFileOpen.Size = New System.Drawing.Size(207, 22)
        Me.msFileOpen.Text = "&Open Project..."
        Me.msFileOpen.ToolTipText = "Open existing SolleMex file which may contain one or more model versions and displ" &
    "ay in editor"
        '
        'msFileOpenLast
        '
        Me.msFileOpenLast.Image = CType(resources.GetObject("msFileOpenLast.Image"), System.Drawing.Image)
        Me.msFileOpenLast.Name = "msFileOpenLast"
        Me.msFileOpenLast.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.msFileOpenLast.Size = New System.Drawing.Size(207, 22)
        Me.msFileOpenLast.Text = "Open &Last Project"
        Me.msFileOpenLast.ToolTipText = "Open the last project you were working on"
        '
        'msFileSave
        '
        Me.msFileSave.Image = CType(resources.GetObject("msFileSave.Image"), System.Drawing.Image)
        Me.msFileSave.Name = "msFileSave"
        Me.msFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.msFileSave.Size = New System.Drawing.Size(207, 22)
        Me.msFileSave.Text = "&Save Project"
        Me.msFileSave.ToolTipText = "Save this project to SolleMex Version 4.0 SAG file"
        '
        'msFileSaveAs
        '
        Me.msFileSaveAs.Image = CType(resources.GetObject("msFileSaveAs.Image"), System.Drawing.Image)
        Me.msFileSaveAs.Name = "msFileSaveAs"
        Me.msFileSaveAs.Size = New System.Drawing.Size(207, 22)
        Me.msFileSaveAs.Text = "Save Project &As..."
        Me.msFileSaveAs.ToolTipText = "Save this project to a different name (or version 2.1 SAG file)"
        '
        'msFileClose
        '
        Me.msFileClose.Image = CType(resources.GetObject("msFileClose.Image"), System.Drawing.Image)
        Me.msFileClose.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.msFileClose.Name = "msFileClose"
        Me.msFileClose.Size = New System.Drawing.Size(207, 22)
        Me.msFileClose.Text = "&Close Project"
        Me.msFileClose.ToolTipText = "Close this project and return to startup screen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(204, 6)
        '
        'msFileText
        '
        Me.msFileText.Image = CType(resources.GetObject("msFileText.Image"), System.Drawing.Image)
        Me.msFileText.Name = "msFileText"
        Me.msFileText.Size = New System.Drawing.Size(207, 22)
        Me.msFileText.Text = "Send to Text &File..."
        Me.msFileText.ToolTipText = "Send some or all input data to tab-delimited text file"
        '
        'msFileExcel
        '
        Me.msFileExcel.Image = CType(resources.GetObject("msFileExcel.Image"), System.Drawing.Image)
        Me.msFileExcel.Name = "msFileExcel"
        Me.msFileExcel.Size = New System.Drawing.Size(207, 22)
        Me.msFileExcel.Text = "Send to &Excel..."
        Me.msFileExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        '
        'msFileSetup
        '
        Me.msFileSetup.Image = CType(resources.GetObject("msFileSetup.Image"), System.Drawing.Image)
        Me.msFileSetup.Name = "msFileSetup"
        Me.msFileSetup.Size = New System.Drawing.Size(207, 22)
        Me.msFileSetup.Text = "Page Se&tup..."
        Me.msFileSetup.ToolTipText = "Setup printer and page size, orientation, margins"
        '
        'msFilePreview
        '
        Me.msFilePreview.Image = CType(resources.GetObject("msFilePreview.Image"), System.Drawing.Image)
        Me.msFilePreview.Name = "msFilePreview"
        Me.msFilePreview.Size = New System.Drawing.Size(207, 22)
        Me.msFilePreview.Text = "Print Pre&view..."
        Me.msFilePreview.ToolTipText = "Send some or all input data to print preview"
        '
        'msFilePrint
        '
        Me.msFilePrint.Image = CType(resources.GetObject("msFilePrint.Image"), System.Drawing.Image)
        Me.msFilePrint.Name = "msFilePrint"
        Me.msFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.msFilePrint.Size = New System.Drawing.Size(207, 22)
        Me.msFilePrint.Text = "&Print..."
        Me.msFilePrint.ToolTipText = "Send some or all input data to printer"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(204, 6)
        '
        'msFileMru
        '
        Me.msFileMru.Image = CType(resources.GetObject("msFileMru.Image"), System.Drawing.Image)
        Me.msFileMru.Name = "msFileMru"
        Me.msFileMru.Size = New System.Drawing.Size(207, 22)
        Me.msFileMru.Text = "&Recent Files"
        Me.msFileMru.ToolTipText = "Open recently used file"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(204, 6)
        '
        'msFileExit
        '
        Me.msFileExit.Image = CType(resources.GetObject("msFileExit.Image"), System.Drawing.Image)
        Me.msFileExit.Name = "msFileExit"
        Me.msFileExit.Size = New System.Drawing.Size(207, 22)
        Me.msFileExit.Text = "E&xit SolleMex"
        Me.msFileExit.ToolTipText = "Exit SolleMex application (if there are unsaved changes, you will be prompted to " &
    "save your changes first)"
        '
        'msVersion
        '
        Me.msVersion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msVersionNew, Me.msVersionRemove, Me.msVersionOrder, Me.msVersionCompare, Me.ToolStripMenuItem5, Me.msVersionAdd, Me.msVersionSave})
        Me.msVersion.Name = "msVersion"
        Me.msVersion.Size = New System.Drawing.Size(57, 20)
        Me.msVersion.Text = "&Version"
        '
        'msVersionNew
        '
        Me.msVersionNew.Image = CType(resources.GetObject("msVersionNew.Image"), System.Drawing.Image)
        Me.msVersionNew.Name = "msVersionNew"
        Me.msVersionNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.msVersionNew.Size = New System.Drawing.Size(210, 22)
        Me.msVersionNew.Text = "Create &New..."
        Me.msVersionNew.ToolTipText = "Create new version of your model based on an existing version"
        '
        'msVersionRemove
        '
        Me.msVersionRemove.Image = CType(resources.GetObject("msVersionRemove.Image"), System.Drawing.Image)
        Me.msVersionRemove.Name = "msVersionRemove"
        Me.msVersionRemove.Size = New System.Drawing.Size(210, 22)
        Me.msVersionRemove.Text = "&Remove..."
        Me.msVersionRemove.ToolTipText = "Permanently remove one of your model versions"
        '
        'msVersionOrder
        '
        Me.msVersionOrder.Image = CType(resources.GetObject("msVersionOrder.Image"), System.Drawing.Image)
        Me.msVersionOrder.Name = "msVersionOrder"
        Me.msVersionOrder.Size = New System.Drawing.Size(210, 22)
        Me.msVersionOrder.Text = "Change &Order..."
        Me.msVersionOrder.ToolTipText = "Change the order of the versions in the version list"
        '
        'msVersionCompare
        '
        Me.msVersionCompare.Image = CType(resources.GetObject("msVersionCompare.Image"), System.Drawing.Image)
        Me.msVersionCompare.Name = "msVersionCompare"
        Me.msVersionCompare.Size = New System.Drawing.Size(210, 22)
        Me.msVersionCompare.Text = "&Compare..."
        Me.msVersionCompare.ToolTipText = "Compare the model settings of two versions"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(207, 6)
        '
        'msVersionAdd
        '
        Me.msVersionAdd.Image = CType(resources.GetObject("msVersionAdd.Image"), System.Drawing.Image)
        Me.msVersionAdd.Name = "msVersionAdd"
        Me.msVersionAdd.Size = New System.Drawing.Size(210, 22)
        Me.msVersionAdd.Text = "&Add from Other Sag File..."
        Me.msVersionAdd.ToolTipText = "Add another version of your model by loading it from a separate SAG file"
        '
        'msVersionSave
        '
        Me.msVersionSave.Image = CType(resources.GetObject("msVersionSave.Image"), System.Drawing.Image)
        Me.msVersionSave.Name = "msVersionSave"
        Me.msVersionSave.Size = New System.Drawing.Size(210, 22)
        Me.msVersionSave.Text = "&Save to New Sag File..."
        Me.msVersionSave.ToolTipText = "Save one or more versions to a separate SAG file"
        '
        'msModel
        '
        Me.msModel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msModelBuild, Me.msModelJoin, Me.ToolStripMenuItem6, Me.msModelRun, Me.msModelPartition})
        Me.msModel.Name = "msModel"
        Me.msModel.Size = New System.Drawing.Size(53, 20)
        Me.msModel.Text = "&Model"
        '
        'msModelBuild
        '
        Me.msModelBuild.Image = CType(resources.GetObject("msModelBuild.Image"), System.Drawing.Image)
        Me.msModelBuild.Name = "msModelBuild"
        Me.msModelBuild.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.msModelBuild.Size = New System.Drawing.Size(231, 22)
        Me.msModelBuild.Text = "&Build New Model..."
        Me.msModelBuild.ToolTipText = "Build new (or rebuild current) model using a simplified wizard interface"
        '
        'msModelJoin
        '
        Me.msModelJoin.Image = CType(resources.GetObject("msModelJoin.Image"), System.Drawing.Image)
        Me.msModelJoin.Name = "msModelJoin"
        Me.msModelJoin.Size = New System.Drawing.Size(231, 22)
        Me.msModelJoin.Text = "&Join Models..."
        Me.msModelJoin.ToolTipText = "Join a second (upstream) model to this one"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(228, 6)
        '
        'msModelRun
        '
        Me.msModelRun.Image = CType(resources.GetObject("msModelRun.Image"), System.Drawing.Image)
        Me.msModelRun.ImageTransparentColor = System.Drawing.Color.Silver
        Me.msModelRun.Name = "msModelRun"
        Me.msModelRun.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.msModelRun.Size = New System.Drawing.Size(231, 22)
        Me.msModelRun.Text = "&Run Dosag Analysis..."
        Me.msModelRun.ToolTipText = "Perform Dosag analysis for the currently selected version and display results"
        '
        'msModelPartition
        '
        Me.msModelPartition.Image = CType(resources.GetObject("msModelPartition.Image"), System.Drawing.Image)
        Me.msModelPartition.ImageTransparentColor = System.Drawing.Color.Silver
        Me.msModelPartition.Name = "msModelPartition"
        Me.msModelPartition.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.msModelPartition.Size = New System.Drawing.Size(231, 22)
        Me.msModelPartition.Text = "Display Current &Partition..."
        Me.msModelPartition.ToolTipText = "Display comparison of this run and previous run"
        '
        'msReports
        '
        Me.msReports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msReportsGeneral, Me.msReportsBranch, Me.msReportsReach, Me.msReportsGeometry, Me.msReportsFlow, Me.msReportsWQ, Me.msReportsIntakes, Me.msReportsDecay, Me.msReportsReaer, Me.msReportsAll, Me.ToolStripMenuItem8, Me.msReportsMultiple, Me.ToolStripMenuItem9, Me.msReportsOptions})
        Me.msReports.Name = "msReports"
        Me.msReports.Size = New System.Drawing.Size(59, 20)
        Me.msReports.Text = "&Reports"
        '
        'msReportsGeneral
        '
        Me.msReportsGeneral.Name = "msReportsGeneral"
        Me.msReportsGeneral.Size = New System.Drawing.Size(211, 22)
        Me.msReportsGeneral.Text = "G&eneral Settings"
        Me.msReportsGeneral.ToolTipText = "Print the ""General Settings"" report"
        '
        'msReportsBranch
        '
        Me.msReportsBranch.Name = "msReportsBranch"
        Me.msReportsBranch.Size = New System.Drawing.Size(211, 22)
        Me.msReportsBranch.Text = "&Branch/Headwater Data"
        Me.msReportsBranch.ToolTipText = "Print the ""Branch/Headwater Data"" report"
        '
        'msReportsReach
        '
        Me.msReportsReach.Name = "msReportsReach"
        Me.msReportsReach.Size = New System.Drawing.Size(211, 22)
        Me.msReportsReach.Text = "Model Reach &Structure"
        Me.msReportsReach.ToolTipText = "Print the ""Model Reach Structure"" report"
        '
        'msReportsGeometry
        '
        Me.msReportsGeometry.Name = "msReportsGeometry"
        Me.msReportsGeometry.Size = New System.Drawing.Size(211, 22)
        Me.msReportsGeometry.Text = "Stream &Geometry"
        Me.msReportsGeometry.ToolTipText = "Print the ""Stream Geometry"" report"
        '
        'msReportsFlow
        '
        Me.msReportsFlow.Name = "msReportsFlow"
        Me.msReportsFlow.Size = New System.Drawing.Size(211, 22)
        Me.msReportsFlow.Text = "Stream &Flow && Velocity"
        Me.msReportsFlow.ToolTipText = "Print ""Stream Flow & Velocity"" report"
        '
        'msReportsWQ
        '
        Me.msReportsWQ.Name = "msReportsWQ"
        Me.msReportsWQ.Size = New System.Drawing.Size(211, 22)
        Me.msReportsWQ.Text = "Water &Quality Input"
        Me.msReportsWQ.ToolTipText = "Print the ""Water Quality Input"" report"
        '
        'msReportsIntakes
        '
        Me.msReportsIntakes.Name = "msReportsIntakes"
        Me.msReportsIntakes.Size = New System.Drawing.Size(211, 22)
        Me.msReportsIntakes.Text = "&Intakes && Discharges"
        Me.msReportsIntakes.ToolTipText = "Print the ""Intakes & Discharges"" report"
        '
        'msReportsDecay
        '
        Me.msReportsDecay.Name = "msReportsDecay"
        Me.msReportsDecay.Size = New System.Drawing.Size(211, 22)
        Me.msReportsDecay.Text = "&Decay Rates at 20°C"
        Me.msReportsDecay.ToolTipText = "Print ""Decay Rate"" report"
        '
        'msReportsReaer
        '
        Me.msReportsReaer.Name = "msReportsReaer"
        Me.msReportsReaer.Size = New System.Drawing.Size(211, 22)
        Me.msReportsReaer.Text = "&Reaeration, SOD, Net P/R"
        Me.msReportsReaer.ToolTipText = "Print the ""Reaeration, SOD, Net P/R"" report"
        '
        'msReportsAll
        '
        Me.msReportsAll.Name = "msReportsAll"
        Me.msReportsAll.Size = New System.Drawing.Size(211, 22)
        Me.msReportsAll.Text = "&All Input Data"
        Me.msReportsAll.ToolTipText = "Print the ""All Input Data"" report which includes all input variables"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(208, 6)
        '
        'msReportsMultiple
        '
        Me.msReportsMultiple.Image = CType(resources.GetObject("msReportsMultiple.Image"), System.Drawing.Image)
        Me.msReportsMultiple.Name = "msReportsMultiple"
        Me.msReportsMultiple.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.msReportsMultiple.Size = New System.Drawing.Size(211, 22)
        Me.msReportsMultiple.Text = "&Multiple Reports..."
        Me.msReportsMultiple.ToolTipText = "Output one or more formal reports to printer, text file, or Excel"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(208, 6)
        '
        'msReportsOptions
        '
        Me.msReportsOptions.Image = CType(resources.GetObject("msReportsOptions.Image"), System.Drawing.Image)
        Me.msReportsOptions.Name = "msReportsOptions"
        Me.msReportsOptions.Size = New System.Drawing.Size(211, 22)
        Me.msReportsOptions.Text = "Report &Options..."
        Me.msReportsOptions.ToolTipText = "Specify report headers and other report options"
        '
        'msHelp
        '
        Me.msHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msHelpWhatsThis, Me.ToolStripMenuItem10, Me.msHelpIntroduction, Me.msHelpProcedures, Me.msHelpEPA1999, Me.ToolStripMenuItem11, Me.msHelpTechSupport, Me.mnuHelpRegister, Me.ToolStripSeparator5, Me.msHelpVersionHistory, Me.mnuHelpConfigure, Me.mnuHelpUpdates, Me.msHelpAbout})
        Me.msHelp.Name = "msHelp"
        Me.msHelp.Size = New System.Drawing.Size(44, 20)
        Me.msHelp.Text = "&Help"
        '
        'msHelpWhatsThis
        '
        Me.msHelpWhatsThis.Image = CType(resources.GetObject("msHelpWhatsThis.Image"), System.Drawing.Image)
        Me.msHelpWhatsThis.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.msHelpWhatsThis.Name = "msHelpWhatsThis"
        Me.msHelpWhatsThis.Size = New System.Drawing.Size(284, 22)
        Me.msHelpWhatsThis.Text = "Enable Context-Sensitive &Help             F1"
        Me.msHelpWhatsThis.ToolTipText = resources.GetString("msHelpWhatsThis.ToolTipText")
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(281, 6)
        '
        'msHelpIntroduction
        '
        Me.msHelpIntroduction.Name = "msHelpIntroduction"
        Me.msHelpIntroduction.Size = New System.Drawing.Size(284, 22)
        Me.msHelpIntroduction.Text = "&Introduction to SolleMex"
        Me.msHelpIntroduction.ToolTipText = "Display document which introduces the SolleMex model"
        '
        'msHelpProcedures
        '
        Me.msHelpProcedures.Name = "msHelpProcedures"
        Me.msHelpProcedures.Size = New System.Drawing.Size(284, 22)
        Me.msHelpProcedures.Text = "&Modeling Procedures Manual"
        Me.msHelpProcedures.ToolTipText = "Display the Georgia EPD Model Procedures model PDF document"
        '
        'msHelpEPA1999
        '
        Me.msHelpEPA1999.Name = "msHelpEPA1999"
        Me.msHelpEPA1999.Size = New System.Drawing.Size(284, 22)
        Me.msHelpEPA1999.Text = "&EPA 1999 Ammonia Criteria"
        Me.msHelpEPA1999.ToolTipText = "Display the 1999 EPA Ammonia Criteria PDF document"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(281, 6)
        '
        'msHelpTechSupport
        '
        Me.msHelpTechSupport.Image = CType(resources.GetObject("msHelpTechSupport.Image"), System.Drawing.Image)
        Me.msHelpTechSupport.Name = "msHelpTechSupport"
        Me.msHelpTechSupport.Size = New System.Drawing.Size(284, 22)
        Me.msHelpTechSupport.Text = "&Technical Support..."
        Me.msHelpTechSupport.ToolTipText = "Get information about technical support"
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Image = CType(resources.GetObject("mnuHelpRegister.Image"), System.Drawing.Image)
        Me.mnuHelpRegister.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.mnuHelpRegister.Name = "mnuHelpRegister"
        Me.mnuHelpRegister.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpRegister.Text = "&Register Software..."
        Me.mnuHelpRegister.ToolTipText = "Register software so you can be kept up to date"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(281, 6)
        '
        'msHelpVersionHistory
        '
        Me.msHelpVersionHistory.Image = CType(resources.GetObject("msHelpVersionHistory.Image"), System.Drawing.Image)
        Me.msHelpVersionHistory.Name = "msHelpVersionHistory"
        Me.msHelpVersionHistory.Size = New System.Drawing.Size(284, 22)
        Me.msHelpVersionHistory.Text = "&Version History..."
        Me.msHelpVersionHistory.ToolTipText = "Display detailed information about changes made to each program release"
        '
        'mnuHelpConfigure
        '
        Me.mnuHelpConfigure.Image = CType(resources.GetObject("mnuHelpConfigure.Image"), System.Drawing.Image)
        Me.mnuHelpConfigure.Name = "mnuHelpConfigure"
        Me.mnuHelpConfigure.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpConfigure.Text = "C&onfigure Updates..."
        Me.mnuHelpConfigure.ToolTipText = "Configure update manager"
        '
        'mnuHelpUpdates
        '
        Me.mnuHelpUpdates.Image = CType(resources.GetObject("mnuHelpUpdates.Image"), System.Drawing.Image)
        Me.mnuHelpUpdates.Name = "mnuHelpUpdates"
        Me.mnuHelpUpdates.Size = New System.Drawing.Size(284, 22)
        Me.mnuHelpUpdates.Text = "Check for &Updates"
        Me.mnuHelpUpdates.ToolTipText = "Check web site for new version of program"
        '
        'msHelpAbout
        '
        Me.msHelpAbout.Image = CType(resources.GetObject("msHelpAbout.Image"), System.Drawing.Image)
        Me.msHelpAbout.Name = "msHelpAbout"
        Me.msHelpAbout.Size = New System.Drawing.Size(284, 22)
        Me.msHelpAbout.Text = "&About SolleMex..."
        Me.msHelpAbout.ToolTipText = "Display information about this application"
        '
        'ToolbarMain
        '
        Me.ToolbarMain.AllowMerge = False
        Me.ToolbarMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolbarMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBtnNew, Me.tsBtnOpen, Me.tsBtnOpenLast, Me.tsBtnSave, Me.tsBtnClose, Me.ToolStripSeparator1, Me.tsBtnExcel, Me.tsBtnPreview, Me.tsBtnPrint, Me.tsBtnMult, Me.ToolStripSeparator2, Me.tsBtnRun, Me.tsBtnPartition, Me.ToolStripSeparator3, Me.tsBtnHelp, Me.ToolStripSeparator4, Me.cboVersion, Me.lblVersion})
        Me.ToolbarMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.StackWithOverflow
        Me.ToolbarMain.Location = New System.Drawing.Point(0, 24)
        Me.ToolbarMain.Name = "ToolbarMain"
        Me.ToolbarMain.Size = New System.Drawing.Size(882, 25)
        Me.ToolbarMain.TabIndex = 1
        Me.ToolbarMain.Text = "ToolStrip1"
        '
        'tsBtnNew
        '
        Me.tsBtnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnNew.Image = CType(resources.GetObject("tsBtnNew.Image"), System.Drawing.Image)
        Me.tsBtnNew.Name = "tsBtnNew"
        Me.tsBtnNew.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnNew.Text = "New"
        Me.tsBtnNew.ToolTipText = "Build new (or rebuild current) model using a simplified wizard interface"
        '
    End Sub
End Class

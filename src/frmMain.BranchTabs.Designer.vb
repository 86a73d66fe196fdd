Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        fgDams.Name = "fgDams"
        HelpProvider.SetShowHelp(fgDams, True)
        fgDams.Size = New System.Drawing.Size(842, 321)
        fgDams.StyleInfo = resources.GetString("fgDams.StyleInfo")
        fgDams.TabIndex = 2
        fgDams.UseCompatibleTextRendering = False
        tpBrGeneral.Controls.Add(TableLayoutPanel7)
        tpBrGeneral.Location = New System.Drawing.Point(4, 4)
        tpBrGeneral.Name = "tpBrGeneral"
        tpBrGeneral.Size = New System.Drawing.Size(848, 387)
        tpBrGeneral.TabIndex = 2
        tpBrGeneral.Text = "Branches"
        tpBrGeneral.UseVisualStyleBackColor = True
        tpBrGeneral.Visible = False
        TableLayoutPanel7.ColumnCount = 5
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel7.Controls.Add(btnAddBranch, 0, 0)
        TableLayoutPanel7.Controls.Add(fgGeneral, 0, 1)
        TableLayoutPanel7.Controls.Add(btnDeleteBranch, 1, 0)
        TableLayoutPanel7.Controls.Add(btnCopyBranch, 3, 0)
        TableLayoutPanel7.Controls.Add(btnPasteBranch, 4, 0)
        TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel7.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel7.Name = "TableLayoutPanel7"
        TableLayoutPanel7.RowCount = 2
        TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel7.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel7.TabIndex = 0
        HelpProvider.SetHelpString(btnAddBranch, "Click here to add an additional branch to your system. You will be prompted to s" &
        "elect the branch junction location.\n\nYou can also add new branches graphically us" &
        "ing the 'Network Diagram' tab.")
        btnAddBranch.Location = New System.Drawing.Point(3, 3)
        btnAddBranch.Name = "btnAddBranch"
        HelpProvider.SetShowHelp(btnAddBranch, True)
        btnAddBranch.Size = New System.Drawing.Size(124, 29)
        btnAddBranch.TabIndex = 0
        btnAddBranch.Text = "&Add Branch..."
        btnAddBranch.UseVisualStyleBackColor = True
        fgGeneral.AutoClipboard = True
        fgGeneral.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgGeneral.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgGeneral.ColumnPickerInfo.ShowColumnMenuItem = False
        fgGeneral.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel7.SetColumnSpan(fgGeneral, 5)
        fgGeneral.Dock = System.Windows.Forms.DockStyle.Fill
        fgGeneral.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgGeneral, resources.GetString("fgGeneral.HelpString"))
        fgGeneral.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgGeneral.Location = New System.Drawing.Point(3, 38)
        fgGeneral.Name = "fgGeneral"
        HelpProvider.SetShowHelp(fgGeneral, True)
        fgGeneral.Size = New System.Drawing.Size(842, 346)
        fgGeneral.StyleInfo = resources.GetString("fgGeneral.StyleInfo")
        fgGeneral.TabIndex = 4
        fgGeneral.UseCompatibleTextRendering = False
        HelpProvider.SetHelpString(btnDeleteBranch, resources.GetString("btnDeleteBranch.HelpString"))
        btnDeleteBranch.Location = New System.Drawing.Point(133, 3)
        btnDeleteBranch.Name = "btnDeleteBranch"
        HelpProvider.SetShowHelp(btnDeleteBranch, True)
        btnDeleteBranch.Size = New System.Drawing.Size(125, 29)
        btnDeleteBranch.TabIndex = 1
        btnDeleteBranch.Text = "&Delete Branch..."
        btnDeleteBranch.UseVisualStyleBackColor = True
        HelpProvider.SetHelpString(btnCopyBranch, resources.GetString("btnCopyBranch.HelpString"))
        btnCopyBranch.Location = New System.Drawing.Point(672, 3)
        btnCopyBranch.Name = "btnCopyBranch"
        HelpProvider.SetShowHelp(btnCopyBranch, True)
        btnCopyBranch.Size = New System.Drawing.Size(83, 29)
        btnCopyBranch.TabIndex = 2
        btnCopyBranch.Text = "&Copy"
        btnCopyBranch.UseVisualStyleBackColor = True
        HelpProvider.SetHelpString(btnPasteBranch, resources.GetString("btnPasteBranch.HelpString"))
        btnPasteBranch.Location = New System.Drawing.Point(761, 3)
        btnPasteBranch.Name = "btnPasteBranch"
        HelpProvider.SetShowHelp(btnPasteBranch, True)
        btnPasteBranch.Size = New System.Drawing.Size(84, 29)
        btnPasteBranch.TabIndex = 3
        btnPasteBranch.Text = "&Paste..."
        btnPasteBranch.UseVisualStyleBackColor = True
        tpStandards.Controls.Add(TableLayoutPanel2)
        tpStandards.Location = New System.Drawing.Point(4, 4)
        tpStandards.Name = "tpStandards"
        tpStandards.Size = New System.Drawing.Size(848, 387)
        tpStandards.TabIndex = 3
        tpStandards.Text = "Standards"
        tpStandards.UseVisualStyleBackColor = True
        TableLayoutPanel2.ColumnCount = 3
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel2.Controls.Add(fgStandards, 0, 0)
        TableLayoutPanel2.Controls.Add(txtNotes, 1, 2)
        TableLayoutPanel2.Controls.Add(lblDOStandardsMethod, 0, 1)
        TableLayoutPanel2.Controls.Add(lblNotes, 0, 2)
        TableLayoutPanel2.Controls.Add(btnImportStd, 2, 1)
        TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel2.Name = "TableLayoutPanel2"
        TableLayoutPanel2.RowCount = 3
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel2.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel2.TabIndex = 0
        fgStandards.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgStandards.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgStandards.ColumnPickerInfo.ShowColumnMenuItem = False
        fgStandards.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel2.SetColumnSpan(fgStandards, 3)
        fgStandards.Dock = System.Windows.Forms.DockStyle.Fill
        fgStandards.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgStandards, resources.GetString("fgStandards.HelpString"))
        fgStandards.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        fgStandards.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgStandards.Location = New System.Drawing.Point(3, 3)
        fgStandards.Name = "fgStandards"
        HelpProvider.SetShowHelp(fgStandards, True)
        fgStandards.Size = New System.Drawing.Size(842, 321)
        fgStandards.StyleInfo = resources.GetString("fgStandards.StyleInfo")
        fgStandards.TabIndex = 0
        fgStandards.UseCompatibleTextRendering = False
        txtNotes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TableLayoutPanel2.SetColumnSpan(txtNotes, 2)
        HelpProvider.SetHelpString(txtNotes, resources.GetString("txtNotes.HelpString"))
        txtNotes.Location = New System.Drawing.Point(116, 361)
        txtNotes.Name = "txtNotes"
        HelpProvider.SetShowHelp(txtNotes, True)
        txtNotes.Size = New System.Drawing.Size(729, 23)
        txtNotes.TabIndex = 3
        lblDOStandardsMethod.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblDOStandardsMethod.AutoSize = True
        TableLayoutPanel2.SetColumnSpan(lblDOStandardsMethod, 2)
        lblDOStandardsMethod.Location = New System.Drawing.Point(3, 335)
        lblDOStandardsMethod.Name = "lblDOStandardsMethod"
        lblDOStandardsMethod.Size = New System.Drawing.Size(127, 15)
        lblDOStandardsMethod.TabIndex = 1
        lblDOStandardsMethod.Text = "DO Standards Method:"
        lblDOStandardsMethod.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblNotes.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblNotes.AutoSize = True
        lblNotes.Location = New System.Drawing.Point(3, 365)
        lblNotes.Name = "lblNotes"
        lblNotes.Size = New System.Drawing.Size(107, 15)
        lblNotes.TabIndex = 3
        lblNotes.Text = "DO Std. &Comment:"
        btnImportStd.Anchor = System.Windows.Forms.AnchorStyles.Right
        btnImportStd.AutoSize = True
        HelpProvider.SetHelpString(btnImportStd, resources.GetString("btnImportStd.HelpString"))
        btnImportStd.Location = New System.Drawing.Point(721, 330)
        btnImportStd.Name = "btnImportStd"
        HelpProvider.SetShowHelp(btnImportStd, True)
        btnImportStd.Size = New System.Drawing.Size(124, 25)
        btnImportStd.TabIndex = 2
        btnImportStd.Text = "&Import Natural DO..."
        btnImportStd.UseVisualStyleBackColor = True
        tpHeadwater.Controls.Add(TableLayoutPanel8)
        tpHeadwater.Location = New System.Drawing.Point(4, 4)
        tpHeadwater.Name = "tpHeadwater"
        tpHeadwater.Size = New System.Drawing.Size(848, 387)
        tpHeadwater.TabIndex = 4
        tpHeadwater.Text = "Headwaters"
        tpHeadwater.UseVisualStyleBackColor = True
        TableLayoutPanel8.ColumnCount = 2
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel8.Controls.Add(Label22, 0, 0)
        TableLayoutPanel8.Controls.Add(fgHeadwaters, 0, 1)
        TableLayoutPanel8.Controls.Add(cboHeadwaterCat, 1, 0)
        TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel8.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel8.Name = "TableLayoutPanel8"
        TableLayoutPanel8.RowCount = 2
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel8.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel8.TabIndex = 4
        Label22.Anchor = System.Windows.Forms.AnchorStyles.None
        Label22.AutoSize = True
        Label22.Location = New System.Drawing.Point(3, 7)
        Label22.Name = "Label22"
        Label22.Size = New System.Drawing.Size(58, 15)
        Label22.TabIndex = 1
        Label22.Text = "&Category:"
        Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        fgHeadwaters.AutoClipboard = True
        fgHeadwaters.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgHeadwaters.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgHeadwaters.ColumnPickerInfo.ShowColumnMenuItem = False
        fgHeadwaters.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel8.SetColumnSpan(fgHeadwaters, 2)
        fgHeadwaters.Dock = System.Windows.Forms.DockStyle.Fill
        fgHeadwaters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgHeadwaters, "This grid is used to edit headwater area, flow, and water quality parameters for" &
        " each branch.\n\nRight-click on the grid for advanced editing options.")
        fgHeadwaters.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgHeadwaters.Location = New System.Drawing.Point(3, 32)
        fgHeadwaters.Name = "fgHeadwaters"
        HelpProvider.SetShowHelp(fgHeadwaters, True)
        fgHeadwaters.Size = New System.Drawing.Size(842, 352)
        fgHeadwaters.StyleInfo = resources.GetString("fgHeadwaters.StyleInfo")
        fgHeadwaters.TabIndex = 0
        fgHeadwaters.UseCompatibleTextRendering = False
        cboHeadwaterCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboHeadwaterCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboHeadwaterCat, "There are many parameters associated with this tab, which are divided into catego" &
        "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
        "to display all parameters.")
        cboHeadwaterCat.Items.AddRange(New Object() {"Headwater Area and Streamflow", "Headwater Temperature and Dissolved Oxygen", "Headwater Water Quality", "All Categories"})
        cboHeadwaterCat.Location = New System.Drawing.Point(67, 3)
        cboHeadwaterCat.Name = "cboHeadwaterCat"
        HelpProvider.SetShowHelp(cboHeadwaterCat, True)
        cboHeadwaterCat.Size = New System.Drawing.Size(778, 23)
        cboHeadwaterCat.TabIndex = 2
        tpTribs.Controls.Add(TableLayoutPanel9)
        tpTribs.Location = New System.Drawing.Point(4, 4)
        tpTribs.Name = "tpTribs"
        tpTribs.Size = New System.Drawing.Size(848, 387)
        tpTribs.TabIndex = 5
        tpTribs.Text = "Tributaries"
        tpTribs.UseVisualStyleBackColor = True
        tpTribs.Visible = False
        TableLayoutPanel9.ColumnCount = 2
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel9.Controls.Add(fgTribs, 0, 1)
        TableLayoutPanel9.Controls.Add(cboTribCat, 1, 0)
        TableLayoutPanel9.Controls.Add(Label9, 0, 0)
        TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel9.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel9.Name = "TableLayoutPanel9"
        TableLayoutPanel9.RowCount = 2
        TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel9.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel9.TabIndex = 0
        fgTribs.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgTribs.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgTribs.ColumnPickerInfo.ShowColumnMenuItem = False
        fgTribs.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel9.SetColumnSpan(fgTribs, 2)
        fgTribs.Dock = System.Windows.Forms.DockStyle.Fill
        fgTribs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgTribs, "This grid shows tributary reach information by category. Edit the reach name usin" &
        "g the 'Reaches' tab below.\n\nRight-click on the grid for advanced editing options.")
        fgTribs.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        fgTribs.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgTribs.Location = New System.Drawing.Point(3, 32)
        fgTribs.Name = "fgTribs"
        HelpProvider.SetShowHelp(fgTribs, True)
        fgTribs.Size = New System.Drawing.Size(842, 352)
        fgTribs.StyleInfo = resources.GetString("fgTribs.StyleInfo")
        fgTribs.TabIndex = 0
        fgTribs.UseCompatibleTextRendering = False
        cboTribCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboTribCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboTribCat, "There are many parameters associated with this tab, which are divided into catego" &
        "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
        "to display all parameters.")
        cboTribCat.Items.AddRange(New Object() {"Tributary Area and Flow", "Tributary Temp and DO", "Tributary Water Quality", "All Categories"})
        cboTribCat.Location = New System.Drawing.Point(67, 3)
        cboTribCat.Name = "cboTribCat"
        HelpProvider.SetShowHelp(cboTribCat, True)
        cboTribCat.Size = New System.Drawing.Size(778, 23)
        cboTribCat.TabIndex = 2
        Label9.Anchor = System.Windows.Forms.AnchorStyles.None
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(3, 7)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(58, 15)
        Label9.TabIndex = 1
        Label9.Text = "&Category:"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        tpCalibration.Controls.Add(TableLayoutPanel10)
        tpCalibration.Controls.Add(Label5)
        tpCalibration.Location = New System.Drawing.Point(4, 4)
        tpCalibration.Name = "tpCalibration"
        tpCalibration.Size = New System.Drawing.Size(848, 387)
        tpCalibration.TabIndex = 6
        tpCalibration.Text = "Calibration"
        tpCalibration.UseVisualStyleBackColor = True
        TableLayoutPanel10.ColumnCount = 2
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel10.Controls.Add(fgCalibration, 0, 1)
        TableLayoutPanel10.Controls.Add(cboCalCat, 1, 0)
        TableLayoutPanel10.Controls.Add(Label30, 0, 0)
        TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel10.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel10.Name = "TableLayoutPanel10"
        TableLayoutPanel10.RowCount = 2
        TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel10.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel10.TabIndex = 1
        fgCalibration.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgCalibration.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgCalibration.ColumnPickerInfo.ShowColumnMenuItem = False
        fgCalibration.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel10.SetColumnSpan(fgCalibration, 2)
        fgCalibration.Dock = System.Windows.Forms.DockStyle.Fill
        fgCalibration.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgCalibration, resources.GetString("fgCalibration.HelpString"))
        fgCalibration.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        fgCalibration.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgCalibration.Location = New System.Drawing.Point(3, 32)
        fgCalibration.Name = "fgCalibration"
        HelpProvider.SetShowHelp(fgCalibration, True)
        fgCalibration.Size = New System.Drawing.Size(842, 352)
        fgCalibration.StyleInfo = resources.GetString("fgCalibration.StyleInfo")
        fgCalibration.TabIndex = 1
        fgCalibration.UseCompatibleTextRendering = False
        cboCalCat.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboCalCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboCalCat, "There are many parameters associated with this tab, which are divided into catego" &
        "ries to facilitate editing. Select the category of interest or ""All Categories"" " &
        "to display all parameters.")
        cboCalCat.Items.AddRange(New Object() {"Common Parameters", "Additional Parameters", "All Categories"})
        cboCalCat.Location = New System.Drawing.Point(67, 3)
        cboCalCat.MaxDropDownItems = 9
        cboCalCat.Name = "cboCalCat"
        HelpProvider.SetShowHelp(cboCalCat, True)
        cboCalCat.Size = New System.Drawing.Size(778, 23)
        cboCalCat.TabIndex = 0
        Label30.Anchor = System.Windows.Forms.AnchorStyles.None
        Label30.AutoSize = True
        Label30.Location = New System.Drawing.Point(3, 7)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(58, 15)
        Label30.TabIndex = 0
        Label30.Text = "&Category:"
        Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label5.AutoSize = True
        Label5.Location = New System.Drawing.Point(10, 372)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(567, 15)
        Label5.TabIndex = 7
        Label5.Text = "Note: all entries are considered to be at 'head of reach' (except EOB && EOM); en" &
    "ter 9999 for missing values."
        tpIntakes.Controls.Add(TableLayoutPanel3)
        tpIntakes.Location = New System.Drawing.Point(4, 4)
        tpIntakes.Name = "tpIntakes"
        tpIntakes.Size = New System.Drawing.Size(848, 387)
        tpIntakes.TabIndex = 7
        tpIntakes.Text = "Intakes"
        tpIntakes.UseVisualStyleBackColor = True
        tpIntakes.Visible = False
        TableLayoutPanel3.ColumnCount = 1
        TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel3.Controls.Add(Label31, 0, 1)
        TableLayoutPanel3.Controls.Add(fgIntakes, 0, 0)
        TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel3.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel3.Name = "TableLayoutPanel3"
        TableLayoutPanel3.RowCount = 2
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel3.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel3.TabIndex = 8
        Label31.Anchor = System.Windows.Forms.AnchorStyles.Left
        Label31.AutoSize = True
        Label31.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        Label31.Location = New System.Drawing.Point(5, 367)
        Label31.Margin = New System.Windows.Forms.Padding(5)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(436, 15)
        Label31.TabIndex = 0
        Label31.Text = "Note: intake flows are entered as positive but are always subtracted by the model" &
    "."
        fgIntakes.ColumnInfo = resources.GetString("fgIntakes.ColumnInfo")
        fgIntakes.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgIntakes.ColumnPickerInfo.ShowColumnMenuItem = False
        fgIntakes.ColumnPickerInfo.ShowToolButton = False
        fgIntakes.Dock = System.Windows.Forms.DockStyle.Fill
        fgIntakes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgIntakes, "This grid shows intake reach information. Edit the reach name using the 'Reaches'" &
        " tab below.\n\nRight-click on the grid for advanced editing options.")
        fgIntakes.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        fgIntakes.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgIntakes.Location = New System.Drawing.Point(3, 3)
        fgIntakes.Name = "fgIntakes"
        HelpProvider.SetShowHelp(fgIntakes, True)
        fgIntakes.Size = New System.Drawing.Size(842, 356)
        fgIntakes.StyleInfo = resources.GetString("fgIntakes.StyleInfo")
        fgIntakes.TabIndex = 1
        fgIntakes.UseCompatibleTextRendering = False
        tpReaches.Controls.Add(TableLayoutPanel4)
        tpReaches.Location = New System.Drawing.Point(4, 4)
        tpReaches.Name = "tpReaches"
        tpReaches.Size = New System.Drawing.Size(848, 387)
        tpReaches.TabIndex = 8
        tpReaches.Text = "Reaches"
        tpReaches.UseVisualStyleBackColor = True
        TableLayoutPanel4.ColumnCount = 3
        TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel4.Controls.Add(fgReaches, 0, 1)
        TableLayoutPanel4.Controls.Add(btnDeleteReach, 1, 0)
        TableLayoutPanel4.Controls.Add(btnInsertReach, 0, 0)
        TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel4.Name = "TableLayoutPanel4"
        TableLayoutPanel4.RowCount = 2
        TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel4.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel4.TabIndex = 0
        fgReaches.AutoClipboard = True
        fgReaches.ColumnInfo = resources.GetString("fgReaches.ColumnInfo")
        fgReaches.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgReaches.ColumnPickerInfo.ShowColumnMenuItem = False
        fgReaches.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel4.SetColumnSpan(fgReaches, 3)
        fgReaches.Dock = System.Windows.Forms.DockStyle.Fill
        fgReaches.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgReaches, resources.GetString("fgReaches.HelpString"))
        fgReaches.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgReaches.Location = New System.Drawing.Point(3, 38)
        fgReaches.Name = "fgReaches"
        HelpProvider.SetShowHelp(fgReaches, True)
        fgReaches.Size = New System.Drawing.Size(842, 346)
        fgReaches.StyleInfo = resources.GetString("fgReaches.StyleInfo")
        fgReaches.TabIndex = 2
        fgReaches.UseCompatibleTextRendering = False
        tpDischarges.Controls.Add(fgDischarges)
        tpDischarges.Location = New System.Drawing.Point(4, 4)
        tpDischarges.Name = "tpDischarges"
        tpDischarges.Size = New System.Drawing.Size(848, 387)
        tpDischarges.TabIndex = 9
        tpDischarges.Text = "Discharges"
        tpDischarges.UseVisualStyleBackColor = True
        fgDischarges.ColumnInfo = resources.GetString("fgDischarges.ColumnInfo")
        fgDischarges.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.Contains
        fgDischarges.ColumnPickerInfo.ShowColumnMenuItem = False
        fgDischarges.ColumnPickerInfo.ShowToolButton = False
        fgDischarges.Dock = System.Windows.Forms.DockStyle.Fill
        fgDischarges.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgDischarges, resources.GetString("fgDischarges.HelpString"))
        fgDischarges.HighLight = C1.Win.FlexGrid.HighLightEnum.WithFocus
        fgDischarges.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgDischarges.Location = New System.Drawing.Point(0, 0)
        fgDischarges.Name = "fgDischarges"
        HelpProvider.SetShowHelp(fgDischarges, True)
        fgDischarges.Size = New System.Drawing.Size(848, 387)
        fgDischarges.StyleInfo = resources.GetString("fgDischarges.StyleInfo")
        fgDischarges.TabIndex = 10
        fgDischarges.UseCompatibleTextRendering = False
        tpNetwork.Controls.Add(PanelLeft)
        tpNetwork.Controls.Add(Splitter1)
        tpNetwork.Controls.Add(PanelRight)
        tpNetwork.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        tpNetwork.ImageIndex = 1
        tpNetwork.Location = New System.Drawing.Point(4, 39)
        tpNetwork.Name = "tpNetwork"
        tpNetwork.Padding = New System.Windows.Forms.Padding(8)
        tpNetwork.Size = New System.Drawing.Size(874, 467)
        tpNetwork.TabIndex = 4
        tpNetwork.Text = "  Network  "
        tpNetwork.ToolTipText = "Network Diagram"
        tpNetwork.UseVisualStyleBackColor = True
        PanelLeft.Controls.Add(btnCheck)
        PanelLeft.Controls.Add(picRed)
        PanelLeft.Controls.Add(picGreen)
        PanelLeft.Controls.Add(picNetwork)
        PanelLeft.Controls.Add(vsNetwork)
        PanelLeft.Controls.Add(GroupBoxDisplay)
        PanelLeft.Controls.Add(tbNetwork)
        PanelLeft.Dock = System.Windows.Forms.DockStyle.Fill
        PanelLeft.Location = New System.Drawing.Point(8, 8)
        PanelLeft.Name = "PanelLeft"
        PanelLeft.Size = New System.Drawing.Size(544, 451)
        PanelLeft.TabIndex = 9
        btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnCheck.AutoSize = True
        HelpProvider.SetHelpString(btnCheck, "Click this to have Dosag check the validity of your model's structure.")
        btnCheck.Location = New System.Drawing.Point(446, -1)
        btnCheck.Name = "btnCheck"
        HelpProvider.SetShowHelp(btnCheck, True)
        btnCheck.Size = New System.Drawing.Size(67, 25)
        btnCheck.TabIndex = 0
        btnCheck.Text = "&Check..."
        ToolTip.SetToolTip(btnCheck, "Check validity of model structure")
        btnCheck.UseVisualStyleBackColor = True
        picRed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(picRed, "This icon tells you at a glance whether your model structure is valid.")
        picRed.Image = CType(resources.GetObject("picRed.Image"), System.Drawing.Image)
        picRed.Location = New System.Drawing.Point(518, 5)
        picRed.Name = "picRed"
        HelpProvider.SetShowHelp(picRed, True)
        picRed.Size = New System.Drawing.Size(16, 16)
        picRed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        picRed.TabIndex = 8
        picRed.TabStop = False
        ToolTip.SetToolTip(picRed, "One or more errors were found in your model's structure at this time.\nClick ""Chec" &
                "k..."" to view details.")
        picRed.Visible = False
        picGreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(picGreen, "This icon tells you at a glance whether your model structure is valid.")
        picGreen.Image = CType(resources.GetObject("picGreen.Image"), System.Drawing.Image)
        picGreen.Location = New System.Drawing.Point(518, 5)
        picGreen.Name = "picGreen"
        HelpProvider.SetShowHelp(picGreen, True)
        picGreen.Size = New System.Drawing.Size(16, 16)
        picGreen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        picGreen.TabIndex = 7
        picGreen.TabStop = False
        ToolTip.SetToolTip(picGreen, "Your model structure is correct. Good job!")
        picNetwork.BackColor = System.Drawing.SystemColors.Window
        picNetwork.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        picNetwork.ContextMenuStrip = ContextMenuNetwork
        picNetwork.Dock = System.Windows.Forms.DockStyle.Fill
        HelpProvider.SetHelpString(picNetwork, resources.GetString("picNetwork.HelpString"))
        picNetwork.Location = New System.Drawing.Point(0, 28)
        picNetwork.Name = "picNetwork"
        HelpProvider.SetShowHelp(picNetwork, True)
        picNetwork.Size = New System.Drawing.Size(525, 364)
        picNetwork.TabIndex = 5
        picNetwork.TabStop = False
        Me.ContextMenuNetwork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNetworkAddBranch, Me.mnuNetworkDeleteBranch, Me.mnuNetworkAppendReaches, Me.mnuSep14, Me.mnuNetworkInsertReach, Me.mnuNetworkDeleteReach, Me.mnuSep15, Me.mnuNetworkCopy, Me.mnuNetworkPrint})
        Me.ContextMenuNetwork.Name = "ContextMenuNetwork"
        Me.ContextMenuNetwork.Size = New System.Drawing.Size(220, 170)
        Me.mnuNetworkAddBranch.Name = "mnuNetworkAddBranch"
        Me.mnuNetworkAddBranch.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkAddBranch.Text = "&Add Branch..."
        Me.mnuNetworkDeleteBranch.Name = "mnuNetworkDeleteBranch"
        Me.mnuNetworkDeleteBranch.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkDeleteBranch.Text = "&Delete Branch..."
        Me.mnuNetworkAppendReaches.Name = "mnuNetworkAppendReaches"
        Me.mnuNetworkAppendReaches.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkAppendReaches.Text = "A&ppend Reaches..."
        Me.mnuSep14.Name = "mnuSep14"
        Me.mnuSep14.Size = New System.Drawing.Size(216, 6)
        Me.mnuNetworkInsertReach.Name = "mnuNetworkInsertReach"
        Me.mnuNetworkInsertReach.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkInsertReach.Text = "&Insert Reach..."
        Me.mnuNetworkDeleteReach.Name = "mnuNetworkDeleteReach"
        Me.mnuNetworkDeleteReach.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkDeleteReach.Text = "Delete &Reach"
        Me.mnuSep15.Name = "mnuSep15"
        Me.mnuSep15.Size = New System.Drawing.Size(216, 6)
        Me.mnuNetworkCopy.Name = "mnuNetworkCopy"
        Me.mnuNetworkCopy.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkCopy.Text = "Copy Diagram to Clipboard"
        Me.mnuNetworkPrint.Name = "mnuNetworkPrint"
        Me.mnuNetworkPrint.Size = New System.Drawing.Size(219, 22)
        Me.mnuNetworkPrint.Text = "Print..."
        vsNetwork.Dock = System.Windows.Forms.DockStyle.Right
        HelpProvider.SetHelpString(vsNetwork, "Scroll the network diagram using this scrollbar.")
        vsNetwork.Location = New System.Drawing.Point(525, 28)
        vsNetwork.Name = "vsNetwork"
        HelpProvider.SetShowHelp(vsNetwork, True)
        vsNetwork.Size = New System.Drawing.Size(19, 364)
        vsNetwork.TabIndex = 1
        GroupBoxDisplay.Controls.Add(Panel1)
        GroupBoxDisplay.Controls.Add(btnDispAll)
        GroupBoxDisplay.Controls.Add(btnDispNone)
        GroupBoxDisplay.Dock = System.Windows.Forms.DockStyle.Bottom
        HelpProvider.SetHelpString(GroupBoxDisplay, "These check boxes control what is included in the network diagram above.")
        GroupBoxDisplay.Location = New System.Drawing.Point(0, 392)
        GroupBoxDisplay.Name = "GroupBoxDisplay"
        HelpProvider.SetShowHelp(GroupBoxDisplay, True)
        GroupBoxDisplay.Size = New System.Drawing.Size(544, 59)
        GroupBoxDisplay.TabIndex = 1
        GroupBoxDisplay.TabStop = False
        GroupBoxDisplay.Text = "Display..."
        Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Top) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Panel1.Controls.Add(chkDispDams)
        Panel1.Controls.Add(chkDispIntakes)
        Panel1.Controls.Add(chkDispTribs)
        Panel1.Controls.Add(chkDispNames)
        Panel1.Location = New System.Drawing.Point(10, 20)
        Panel1.Name = "Panel1"
        Panel1.Size = New System.Drawing.Size(306, 29)
        Panel1.TabIndex = 0
        chkDispDams.ForeColor = System.Drawing.Color.Red
        HelpProvider.SetHelpString(chkDispDams, "The locations of all dams are shown in the network diagram.")
        chkDispDams.Location = New System.Drawing.Point(365, 5)
        chkDispDams.Name = "chkDispDams"
        HelpProvider.SetShowHelp(chkDispDams, True)
        chkDispDams.Size = New System.Drawing.Size(67, 20)
        chkDispDams.TabIndex = 3
        chkDispDams.Text = "&Dams"
        chkDispIntakes.ForeColor = System.Drawing.Color.Magenta
        HelpProvider.SetHelpString(chkDispIntakes, "Vertical arrows are shown where intakes and discharges exist in the system.")
        chkDispIntakes.Location = New System.Drawing.Point(221, 5)
        chkDispIntakes.Name = "chkDispIntakes"
        HelpProvider.SetShowHelp(chkDispIntakes, True)
        chkDispIntakes.Size = New System.Drawing.Size(153, 20)
        chkDispIntakes.TabIndex = 2
        chkDispIntakes.Text = "&Intakes/Discharges"
        chkDispTribs.AutoSize = True
        chkDispTribs.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        HelpProvider.SetHelpString(chkDispTribs, "Vertical arrows are shown where tributaries enter into the branches.")
        chkDispTribs.Location = New System.Drawing.Point(118, 5)
        chkDispTribs.Name = "chkDispTribs"
        HelpProvider.SetShowHelp(chkDispTribs, True)
        chkDispTribs.Size = New System.Drawing.Size(80, 19)
        chkDispTribs.TabIndex = 1
        chkDispTribs.Text = "&Tributaries"
        chkDispNames.AutoSize = True
        HelpProvider.SetHelpString(chkDispNames, "In addition to the reach number, the name is displayed below each reach in the di" &
        "agram above.")
        chkDispNames.Location = New System.Drawing.Point(10, 5)
        chkDispNames.Name = "chkDispNames"
        HelpProvider.SetShowHelp(chkDispNames, True)
        chkDispNames.Size = New System.Drawing.Size(98, 19)
        chkDispNames.TabIndex = 0
        chkDispNames.Text = "Reach &Names"
        btnDispAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(btnDispAll, "Click this to quickly check all display check boxes to the left.")
        btnDispAll.Location = New System.Drawing.Point(433, 19)
        btnDispAll.Name = "btnDispAll"
        HelpProvider.SetShowHelp(btnDispAll, True)
        btnDispAll.Size = New System.Drawing.Size(105, 29)
        btnDispAll.TabIndex = 2
        btnDispAll.Text = "Display &All"
        btnDispAll.UseVisualStyleBackColor = True
        btnDispNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(btnDispNone, "Click this to quickly uncheck all display check boxes to the left.")
        btnDispNone.Location = New System.Drawing.Point(322, 20)
        btnDispNone.Name = "btnDispNone"
        HelpProvider.SetShowHelp(btnDispNone, True)
        btnDispNone.Size = New System.Drawing.Size(105, 29)
        btnDispNone.TabIndex = 1
        btnDispNone.Text = "Display N&one"
        btnDispNone.UseVisualStyleBackColor = True
        HelpProvider.SetHelpString(tbNetwork, resources.GetString("tbNetwork.HelpString"))
        tbNetwork.ImageList = Me.ImageList
        tbNetwork.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbBtnAddBranch, Me.tbBtnDeleteBranch, Me.tbBtnAppendReaches, Me.tbBtnSep5, Me.tbBtnInsertReach, Me.tbBtnDeleteReach, Me.tbBtnSep6, Me.tbBtnCopyNetwork})
        tbNetwork.Location = New System.Drawing.Point(0, 0)
        tbNetwork.Name = "tbNetwork"
        tbNetwork.Padding = New System.Windows.Forms.Padding(0, 0, 1, 5)
        HelpProvider.SetShowHelp(tbNetwork, True)
        tbNetwork.Size = New System.Drawing.Size(544, 28)
        tbNetwork.TabIndex = 3
        Me.tbBtnAddBranch.ImageIndex = 16
        Me.tbBtnAddBranch.Name = "tbBtnAddBranch"
        Me.tbBtnAddBranch.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnAddBranch.Tag = "Add Branch"
        Me.tbBtnAddBranch.ToolTipText = "Add Branch"
        Me.tbBtnDeleteBranch.ImageIndex = 19
        Me.tbBtnDeleteBranch.Name = "tbBtnDeleteBranch"
        Me.tbBtnDeleteBranch.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnDeleteBranch.Tag = "Delete Branch"
        Me.tbBtnDeleteBranch.ToolTipText = "Delete Branch"
        Me.tbBtnAppendReaches.ImageIndex = 18
        Me.tbBtnAppendReaches.Name = "tbBtnAppendReaches"
        Me.tbBtnAppendReaches.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnAppendReaches.Tag = "Append Reaches"
        Me.tbBtnAppendReaches.ToolTipText = "Append Reaches"
        Me.tbBtnSep5.Name = "tbBtnSep5"
        Me.tbBtnSep5.Size = New System.Drawing.Size(6, 23)
        Me.tbBtnInsertReach.ImageIndex = 17
        Me.tbBtnInsertReach.Name = "tbBtnInsertReach"
        Me.tbBtnInsertReach.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnInsertReach.Tag = "Insert Reach"
        Me.tbBtnInsertReach.ToolTipText = "Insert Reach"
        Me.tbBtnDeleteReach.ImageIndex = 20
        Me.tbBtnDeleteReach.Name = "tbBtnDeleteReach"
        Me.tbBtnDeleteReach.Size = New System.Drawing.Size(23, 20)
        Me.tbBtnDeleteReach.Tag = "Delete Reach"
    End Sub

End Class

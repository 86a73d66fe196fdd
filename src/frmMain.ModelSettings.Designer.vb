Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        txtMinDO.Location = New System.Drawing.Point(154, 47)
        txtMinDO.Name = "txtMinDO"
        HelpProvider.SetShowHelp(txtMinDO, True)
        txtMinDO.Size = New System.Drawing.Size(38, 23)
        txtMinDO.TabIndex = 2
        txtMinDO.Text = "txtMinDO"
        optStdNone.Checked = True
        HelpProvider.SetHelpString(optStdNone, "No DO Standard is applied.")
        optStdNone.Location = New System.Drawing.Point(19, 20)
        optStdNone.Name = "optStdNone"
        HelpProvider.SetShowHelp(optStdNone, True)
        optStdNone.Size = New System.Drawing.Size(173, 19)
        optStdNone.TabIndex = 0
        optStdNone.TabStop = True
        optStdNone.Text = "No &DO Standard"
        HelpProvider.SetHelpString(optStdFixed, "The specified DO concentration is assumed to be effective for all reaches and bran" &
    "ches.")
        optStdFixed.Location = New System.Drawing.Point(19, 49)
        optStdFixed.Name = "optStdFixed"
        HelpProvider.SetShowHelp(optStdFixed, True)
        optStdFixed.Size = New System.Drawing.Size(135, 20)
        optStdFixed.TabIndex = 1
        optStdFixed.Text = "&Fixed Minimum:"
        HelpProvider.SetHelpString(optStdUser, "DO standards vary by reach. You can save DO standards in a separate .STD file and" &
    " edit them using the Branch Information tab.")
        optStdUser.Location = New System.Drawing.Point(19, 79)
        optStdUser.Name = "optStdUser"
        HelpProvider.SetShowHelp(optStdUser, True)
        optStdUser.Size = New System.Drawing.Size(183, 19)
        optStdUser.TabIndex = 4
        optStdUser.Text = "User-defined by &Reach"
        HelpProvider.SetHelpString(optStdNatural, "DO standards vary by reach. You can save DO standards in a separate .STD file and" &
    " edit them using the Branch Information tab.")
        optStdNatural.Location = New System.Drawing.Point(19, 108)
        optStdNatural.Name = "optStdNatural"
        HelpProvider.SetShowHelp(optStdNatural, True)
        optStdNatural.Size = New System.Drawing.Size(163, 20)
        optStdNatural.TabIndex = 5
        optStdNatural.Text = "Nat&ural DO Standard"
        lblPctNat.AutoSize = True
        lblPctNat.Location = New System.Drawing.Point(86, 138)
        lblPctNat.Name = "lblPctNat"
        lblPctNat.Size = New System.Drawing.Size(93, 15)
        lblPctNat.TabIndex = 7
        lblPctNat.Text = "% of Natural DO"
        txtPctNat.Enabled = False
        HelpProvider.SetHelpString(txtPctNat, "If the 'Fixed Minimum' option is selected, enter the value here.")
        txtPctNat.Location = New System.Drawing.Point(48, 134)
        txtPctNat.Name = "txtPctNat"
        HelpProvider.SetShowHelp(txtPctNat, True)
        txtPctNat.Size = New System.Drawing.Size(38, 23)
        txtPctNat.TabIndex = 6
        txtPctNat.Text = "txtPctNat"
        GroupBox2.Controls.Add(txtDeltaX)
        GroupBox2.Controls.Add(Label6)
        GroupBox2.Controls.Add(lblSubst1Name)
        GroupBox2.Controls.Add(txtSubst1Name)
        GroupBox2.Controls.Add(chkSOD)
        GroupBox2.Controls.Add(chkPR)
        GroupBox2.Controls.Add(chkNH3)
        GroupBox2.Controls.Add(chkSubst1)
        GroupBox2.Controls.Add(txtSubst1Units)
        GroupBox2.Controls.Add(LblSubst1Units)
        GroupBox2.Controls.Add(chkInhibit)
        GroupBox2.Controls.Add(chkCBOD2)
        GroupBox2.Location = New System.Drawing.Point(10, 10)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New System.Drawing.Size(336, 285)
        GroupBox2.TabIndex = 0
        GroupBox2.TabStop = False
        GroupBox2.Text = "Program Switches"
        HelpProvider.SetHelpString(txtDeltaX, resources.GetString("txtDeltaX.HelpString"))
        txtDeltaX.Location = New System.Drawing.Point(202, 246)
        txtDeltaX.Name = "txtDeltaX"
        HelpProvider.SetShowHelp(txtDeltaX, True)
        txtDeltaX.Size = New System.Drawing.Size(115, 23)
        txtDeltaX.TabIndex = 11
        txtDeltaX.Text = "TextBox7"
        Label6.Location = New System.Drawing.Point(10, 246)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(172, 25)
        Label6.TabIndex = 10
        Label6.Text = "&Computational Delta X (mi):"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblSubst1Name.Location = New System.Drawing.Point(19, 197)
        lblSubst1Name.Name = "lblSubst1Name"
        lblSubst1Name.Size = New System.Drawing.Size(87, 25)
        lblSubst1Name.TabIndex = 6
        lblSubst1Name.Text = "N&ame:"
        lblSubst1Name.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        HelpProvider.SetHelpString(txtSubst1Name, "Enter a short descriptive name for this substance.")
        txtSubst1Name.Location = New System.Drawing.Point(106, 197)
        txtSubst1Name.Name = "txtSubst1Name"
        HelpProvider.SetShowHelp(txtSubst1Name, True)
        txtSubst1Name.Size = New System.Drawing.Size(48, 23)
        txtSubst1Name.TabIndex = 7
        txtSubst1Name.Text = "TextBox3"
        HelpProvider.SetHelpString(chkSOD, resources.GetString("chkSOD.HelpString"))
        chkSOD.Location = New System.Drawing.Point(10, 49)
        chkSOD.Name = "chkSOD"
        HelpProvider.SetShowHelp(chkSOD, True)
        chkSOD.Size = New System.Drawing.Size(316, 25)
        chkSOD.TabIndex = 1
        chkSOD.Text = "Include Sediment &Oxygen Demand"
        HelpProvider.SetHelpString(chkPR, "Is algae photosynthesis/respiration being modeled?\n\nIf checked, be sure to enter a" &
    "ppropriate stream kinetic rates for Net P/R (by Branch) and Theta and Scale facto" &
    "rs (by project).")
        chkPR.Location = New System.Drawing.Point(10, 79)
        chkPR.Name = "chkPR"
        HelpProvider.SetShowHelp(chkPR, True)
        chkPR.Size = New System.Drawing.Size(316, 24)
        chkPR.TabIndex = 2
        chkPR.Text = "Include &Net Photosynthesis/Respiration"
        HelpProvider.SetHelpString(chkNH3, "Is ammonia toxicity being modeled?\n\nIf checked, be sure to enter appropriate stre" &
    "am kinetic rates for NH3 (by Branch) and Theta and Scale factors (by project).")
        chkNH3.Location = New System.Drawing.Point(10, 108)
        chkNH3.Name = "chkNH3"
        HelpProvider.SetShowHelp(chkNH3, True)
        chkNH3.Size = New System.Drawing.Size(316, 25)
        chkNH3.TabIndex = 3
        chkNH3.Text = "Include Ammonia Decay and To&xicity"
        chkSubst1.Checked = True
        chkSubst1.CheckState = System.Windows.Forms.CheckState.Checked
        HelpProvider.SetHelpString(chkSubst1, resources.GetString("chkSubst1.HelpString"))
        chkSubst1.Location = New System.Drawing.Point(10, 167)
        chkSubst1.Name = "chkSubst1"
        HelpProvider.SetShowHelp(chkSubst1, True)
        chkSubst1.Size = New System.Drawing.Size(316, 25)
        chkSubst1.TabIndex = 5
        chkSubst1.Text = "Include Ar&bitrary Substance:"
        HelpProvider.SetHelpString(txtSubst1Units, "Enter the units of measurement for this substance.")
        txtSubst1Units.Location = New System.Drawing.Point(221, 197)
        txtSubst1Units.Name = "txtSubst1Units"
        HelpProvider.SetShowHelp(txtSubst1Units, True)
        txtSubst1Units.Size = New System.Drawing.Size(48, 23)
        txtSubst1Units.TabIndex = 9
        txtSubst1Units.Text = "TextBox3"
        LblSubst1Units.Location = New System.Drawing.Point(163, 197)
        LblSubst1Units.Name = "LblSubst1Units"
        LblSubst1Units.Size = New System.Drawing.Size(48, 25)
        LblSubst1Units.TabIndex = 8
        LblSubst1Units.Text = "&Units:"
        LblSubst1Units.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        HelpProvider.SetHelpString(chkInhibit, "Is ammonia toxicity being modeled?\n\nIf checked, be sure to enter appropriate stre" &
    "am kinetic rates for NH3 (by Branch) and Theta and Scale factors (by project).")
        chkInhibit.Location = New System.Drawing.Point(10, 138)
        chkInhibit.Name = "chkInhibit"
        HelpProvider.SetShowHelp(chkInhibit, True)
        chkInhibit.Size = New System.Drawing.Size(316, 24)
        chkInhibit.TabIndex = 4
        chkInhibit.Text = "Inhibit Nitrification at Lo&w DO"
        HelpProvider.SetHelpString(chkCBOD2, resources.GetString("chkCBOD2.HelpString"))
        chkCBOD2.Location = New System.Drawing.Point(10, 20)
        chkCBOD2.Name = "chkCBOD2"
        HelpProvider.SetShowHelp(chkCBOD2, True)
        chkCBOD2.Size = New System.Drawing.Size(316, 24)
        chkCBOD2.TabIndex = 0
        chkCBOD2.Text = "Include CBOD&2"
        tpVelocity.Controls.Add(txtVelocityNotes)
        tpVelocity.Controls.Add(frameSoilEqn)
        tpVelocity.Controls.Add(frameVelocityEqn)
        tpVelocity.Location = New System.Drawing.Point(4, 4)
        tpVelocity.Name = "tpVelocity"
        tpVelocity.Size = New System.Drawing.Size(850, 423)
        tpVelocity.TabIndex = 1
        tpVelocity.Text = "Velocity Calculations"
        tpVelocity.UseVisualStyleBackColor = True
        txtVelocityNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtVelocityNotes.BackColor = System.Drawing.SystemColors.Info
        HelpProvider.SetHelpString(txtVelocityNotes, "Read this information to learn about how velocity is calculated and used by Dosag.")
        txtVelocityNotes.Location = New System.Drawing.Point(10, 10)
        txtVelocityNotes.Multiline = True
        txtVelocityNotes.Name = "txtVelocityNotes"
        txtVelocityNotes.ReadOnly = True
        txtVelocityNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        HelpProvider.SetShowHelp(txtVelocityNotes, True)
        txtVelocityNotes.Size = New System.Drawing.Size(836, 109)
        txtVelocityNotes.TabIndex = 0
        txtVelocityNotes.TabStop = False
        txtVelocityNotes.Text = resources.GetString("txtVelocityNotes.Text")
        frameSoilEqn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        frameSoilEqn.Controls.Add(btnMap)
        frameSoilEqn.Controls.Add(Label3)
        frameSoilEqn.Controls.Add(cboSoilType)
        frameSoilEqn.Location = New System.Drawing.Point(10, 129)
        frameSoilEqn.Name = "frameSoilEqn"
        frameSoilEqn.Size = New System.Drawing.Size(836, 69)
        frameSoilEqn.TabIndex = 1
        frameSoilEqn.TabStop = False
        frameSoilEqn.Text = "Georgia Soil Equation Method (?? branches use this)"
        btnMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(btnMap, "When you click this button, a map of Georgia will be displayed and you can easily" &
    " select the desired soil province.")
        btnMap.Location = New System.Drawing.Point(692, 30)
        btnMap.Name = "btnMap"
        HelpProvider.SetShowHelp(btnMap, True)
        btnMap.Size = New System.Drawing.Size(134, 28)
        btnMap.TabIndex = 2
        btnMap.Text = "Select from &Map..."
        btnMap.UseVisualStyleBackColor = True
        Label3.Location = New System.Drawing.Point(10, 33)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(144, 20)
        Label3.TabIndex = 0
        Label3.Text = "Georgia &Soil Province:"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        cboSoilType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboSoilType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboSoilType, "Select from one of five standard soil types by state physioigraphic region as def" &
    "ined in the Georgia Soil Equation used to estimate stream velocities.")
        cboSoilType.Items.AddRange(New Object() {"1 - Atlantic Coast Flatwoods", "2 - Southern Coastal Plain", "3 - Sand Hills", "4 - Southern Piedmont", "5 - Blue Ridge, Ridge & Valley"})
        cboSoilType.Location = New System.Drawing.Point(154, 31)
        cboSoilType.Name = "cboSoilType"
        HelpProvider.SetShowHelp(cboSoilType, True)
        cboSoilType.Size = New System.Drawing.Size(528, 23)
        cboSoilType.TabIndex = 1
        frameVelocityEqn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        frameVelocityEqn.Controls.Add(grpVelocity)
        frameVelocityEqn.Controls.Add(optVelInput)
        frameVelocityEqn.Controls.Add(optVelCalc)
        HelpProvider.SetHelpString(frameVelocityEqn, "Velocity coefficients can either be entered manually for each reach or estimated usin" &
    "g one of three methods. Note that the exponent in the velocity equation must be s" &
    "et for each reach.")
        frameVelocityEqn.Location = New System.Drawing.Point(10, 208)
        frameVelocityEqn.Name = "frameVelocityEqn"
        HelpProvider.SetShowHelp(frameVelocityEqn, True)
        frameVelocityEqn.Size = New System.Drawing.Size(836, 187)
        frameVelocityEqn.TabIndex = 2
        frameVelocityEqn.TabStop = False
        frameVelocityEqn.Text = "Velocity Coefficient Method (?? branches use this)"
        grpVelocity.Controls.Add(txtC1Coef)
        grpVelocity.Controls.Add(optVelPoolRiffle)
        grpVelocity.Controls.Add(optVelChannel)
        grpVelocity.Controls.Add(optVelUser)
        grpVelocity.Enabled = False
        HelpProvider.SetHelpString(grpVelocity, resources.GetString("grpVelocity.HelpString"))
        grpVelocity.Location = New System.Drawing.Point(58, 89)
        grpVelocity.Name = "grpVelocity"
        HelpProvider.SetShowHelp(grpVelocity, True)
        grpVelocity.Size = New System.Drawing.Size(307, 88)
        grpVelocity.TabIndex = 2
        grpVelocity.TabStop = False
        txtC1Coef.Enabled = False
        HelpProvider.SetHelpString(txtC1Coef, "If 'User-specified' is selected, enter the global velocity coefficient that will b" &
    "e used for all reaches.")
        txtC1Coef.Location = New System.Drawing.Point(163, 62)
        txtC1Coef.Name = "txtC1Coef"
        HelpProvider.SetShowHelp(txtC1Coef, True)
        txtC1Coef.Size = New System.Drawing.Size(67, 23)
        txtC1Coef.TabIndex = 3
        txtC1Coef.Text = "txtC1Coef"
        HelpProvider.SetHelpString(optVelPoolRiffle, "The velocity coefficient is based on the formula: C = 0.8 * ReachSlope ^ 0.28")
        optVelPoolRiffle.Location = New System.Drawing.Point(19, 39)
        optVelPoolRiffle.Name = "optVelPoolRiffle"
        HelpProvider.SetShowHelp(optVelPoolRiffle, True)
        optVelPoolRiffle.Size = New System.Drawing.Size(269, 20)
        optVelPoolRiffle.TabIndex = 1
        optVelPoolRiffle.Text = "&Pool && Riffle Reaches (C1 = 0.20)"
        HelpProvider.SetHelpString(optVelChannel, "The velocity coefficient is based on the formula: C = 0.8 * ReachSlope ^ 0.20")
        optVelChannel.Location = New System.Drawing.Point(19, 15)
        optVelChannel.Name = "optVelChannel"
        HelpProvider.SetShowHelp(optVelChannel, True)
        optVelChannel.Size = New System.Drawing.Size(269, 19)
        optVelChannel.TabIndex = 0
        optVelChannel.Text = "C&hannel Control Reaches (C1 = 0.28)"
        HelpProvider.SetHelpString(optVelUser, "The velocity coefficient for all reaches is computed as C = 0.8 * ReachSlope ^ C1" &
    ", where C1 is the value that you specify (individual reach entries are ignored).")
        optVelUser.Location = New System.Drawing.Point(19, 64)
        optVelUser.Name = "optVelUser"
        HelpProvider.SetShowHelp(optVelUser, True)
        optVelUser.Size = New System.Drawing.Size(144, 20)
        optVelUser.TabIndex = 2
        optVelUser.Text = "User-specified &C1:"
        HelpProvider.SetHelpString(optVelInput, "Velocity coefficients and exponents are manually entered for each reach.")
        optVelInput.Location = New System.Drawing.Point(19, 30)
        optVelInput.Name = "optVelInput"
        HelpProvider.SetShowHelp(optVelInput, True)
        optVelInput.Size = New System.Drawing.Size(451, 19)
        optVelInput.TabIndex = 0
        optVelInput.Text = "Velocity Coefficient Input by &User for Each Reach"
        HelpProvider.SetHelpString(optVelCalc, "Select the method by which velocity coefficients will be computed from the three " &
    "choices below.")
        optVelCalc.Location = New System.Drawing.Point(19, 59)
        optVelCalc.Name = "optVelCalc"
        HelpProvider.SetShowHelp(optVelCalc, True)
        optVelCalc.Size = New System.Drawing.Size(557, 20)
        optVelCalc.TabIndex = 1
        optVelCalc.Text = "Velocity C&oefficient Calculated using C = 0.8 * Slope ^ C1, where C1 is Based on:"
        tpDepth_Reaeration.Controls.Add(GroupBox10)
        tpDepth_Reaeration.Controls.Add(GroupBox11)
        tpDepth_Reaeration.Controls.Add(GroupBox12)
        tpDepth_Reaeration.Location = New System.Drawing.Point(4, 4)
        tpDepth_Reaeration.Name = "tpDepth_Reaeration"
        tpDepth_Reaeration.Size = New System.Drawing.Size(850, 423)
        tpDepth_Reaeration.TabIndex = 2
        tpDepth_Reaeration.Text = "Depth/Reaeration"
        tpDepth_Reaeration.UseVisualStyleBackColor = True
        GroupBox10.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox10.Controls.Add(txtDepthNotes)
        GroupBox10.Location = New System.Drawing.Point(10, 10)
        GroupBox10.Name = "GroupBox10"
        GroupBox10.Size = New System.Drawing.Size(836, 139)
        GroupBox10.TabIndex = 1
        GroupBox10.TabStop = False
        GroupBox10.Text = "Depth Calculations"
        txtDepthNotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtDepthNotes.BackColor = System.Drawing.SystemColors.Info
        HelpProvider.SetHelpString(txtDepthNotes, "Read this information to learn about how depth is calculated and used by Dosag.")
        txtDepthNotes.Location = New System.Drawing.Point(10, 20)
        txtDepthNotes.Multiline = True
        txtDepthNotes.Name = "txtDepthNotes"
        txtDepthNotes.ReadOnly = True
        txtDepthNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        HelpProvider.SetShowHelp(txtDepthNotes, True)
        txtDepthNotes.Size = New System.Drawing.Size(816, 109)
        txtDepthNotes.TabIndex = 0
        txtDepthNotes.TabStop = False
        txtDepthNotes.Text = resources.GetString("txtDepthNotes.Text")
        GroupBox11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox11.Controls.Add(Label27)
        GroupBox11.Location = New System.Drawing.Point(10, 159)
        GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(836, 128)
        GroupBox11.TabIndex = 0
        GroupBox11.TabStop = False
        GroupBox11.Text = "Stream Reaeration"
        Label27.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label27.BackColor = System.Drawing.SystemColors.Info
        Label27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        HelpProvider.SetHelpString(Label27, "Read this information to learn about how reaeration is calculated and used by Dos" &
    "ag.")
        Label27.Location = New System.Drawing.Point(10, 20)
        Label27.Name = "Label27"
        HelpProvider.SetShowHelp(Label27, True)
        Label27.Size = New System.Drawing.Size(816, 98)
        Label27.TabIndex = 0
        Label27.Text = resources.GetString("Label27.Text")
        GroupBox12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox12.Controls.Add(lblDepthSummary)
        GroupBox12.Location = New System.Drawing.Point(10, 297)
        GroupBox12.Name = "GroupBox12"
        GroupBox12.Size = New System.Drawing.Size(836, 98)
        GroupBox12.TabIndex = 2
        GroupBox12.TabStop = False
        GroupBox12.Text = "Summary of Current Settings"
        lblDepthSummary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblDepthSummary.BackColor = System.Drawing.SystemColors.Info
        lblDepthSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        HelpProvider.SetHelpString(lblDepthSummary, "This summarizes the current selections for the computation of depth and reaeration." &
    "")
        lblDepthSummary.Location = New System.Drawing.Point(10, 20)
        lblDepthSummary.Name = "lblDepthSummary"
        HelpProvider.SetShowHelp(lblDepthSummary, True)
        lblDepthSummary.Size = New System.Drawing.Size(816, 69)
        lblDepthSummary.TabIndex = 0
        lblDepthSummary.Text = "?? branches perform depth calculations ?? reaches use fixed K2 values, ?? use Tsivo" &
    "glou-Wallace, ?? use Cobbins-O'Connor"
        tpThetas.Controls.Add(fgKinetics)
        tpThetas.Location = New System.Drawing.Point(4, 4)
        tpThetas.Name = "tpThetas"
        tpThetas.Padding = New System.Windows.Forms.Padding(8)
        tpThetas.Size = New System.Drawing.Size(850, 423)
        tpThetas.TabIndex = 3
        tpThetas.Text = "Rate Thetas"
        tpThetas.UseVisualStyleBackColor = True
        fgKinetics.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fgKinetics.ColumnInfo = "10,1,0,0,0,90,Columns:"
        fgKinetics.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsWordsStartingWith
        fgKinetics.ColumnPickerInfo.ShowColumnMenuItem = False
        fgKinetics.ColumnPickerInfo.ShowToolButton = False
        fgKinetics.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgKinetics, "In this grid enter the desired rate theta factors that are used to convert kinetic" &
    " rates at 20 C to the computed water temperature being modeled.")
        fgKinetics.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        fgKinetics.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgKinetics.Location = New System.Drawing.Point(10, 10)
        fgKinetics.Name = "fgKinetics"
        HelpProvider.SetShowHelp(fgKinetics, True)
        fgKinetics.Size = New System.Drawing.Size(826, 402)
        fgKinetics.StyleInfo = resources.GetString("fgKinetics.StyleInfo")
        fgKinetics.TabIndex = 7
        fgKinetics.UseCompatibleTextRendering = False
        tpScaleFactors.Controls.Add(lblScaleFactorWarning)
        tpScaleFactors.Controls.Add(btnResetAll)
        tpScaleFactors.Controls.Add(fgScaleFactors)
        tpScaleFactors.Location = New System.Drawing.Point(4, 4)
        tpScaleFactors.Name = "tpScaleFactors"
        tpScaleFactors.Padding = New System.Windows.Forms.Padding(8)
        tpScaleFactors.Size = New System.Drawing.Size(850, 423)
        tpScaleFactors.TabIndex = 4
        tpScaleFactors.Text = "Scale Factors"
        tpScaleFactors.UseVisualStyleBackColor = True
        lblScaleFactorWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblScaleFactorWarning.Location = New System.Drawing.Point(11, 388)
        lblScaleFactorWarning.Name = "lblScaleFactorWarning"
        lblScaleFactorWarning.Size = New System.Drawing.Size(665, 20)
        lblScaleFactorWarning.TabIndex = 1
        lblScaleFactorWarning.Text = "Warning: ?? scale factors have non-default values."
        lblScaleFactorWarning.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnResetAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        btnResetAll.Location = New System.Drawing.Point(721, 384)
        btnResetAll.Name = "btnResetAll"
        btnResetAll.Size = New System.Drawing.Size(115, 28)
        btnResetAll.TabIndex = 2
        btnResetAll.Text = "R&eset All"
        btnResetAll.UseVisualStyleBackColor = True
        fgScaleFactors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fgScaleFactors.ColumnInfo = "10,1,0,0,0,90,Columns:"
        fgScaleFactors.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsWordsStartingWith
        fgScaleFactors.ColumnPickerInfo.ShowColumnMenuItem = False
        fgScaleFactors.ColumnPickerInfo.ShowToolButton = False
        fgScaleFactors.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgScaleFactors, resources.GetString("fgScaleFactors.HelpString"))
        fgScaleFactors.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        fgScaleFactors.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgScaleFactors.Location = New System.Drawing.Point(10, 10)
        fgScaleFactors.Name = "fgScaleFactors"
        HelpProvider.SetShowHelp(fgScaleFactors, True)
        fgScaleFactors.Size = New System.Drawing.Size(826, 368)
        fgScaleFactors.StyleInfo = resources.GetString("fgScaleFactors.StyleInfo")
        fgScaleFactors.TabIndex = 0
        fgScaleFactors.UseCompatibleTextRendering = False
        tpErrors.Controls.Add(btnReset)
        tpErrors.Controls.Add(TextBox1)
        tpErrors.Controls.Add(frameOther)
        tpErrors.Controls.Add(GroupBox3)
        tpErrors.Location = New System.Drawing.Point(4, 4)
        tpErrors.Name = "tpErrors"
        tpErrors.Size = New System.Drawing.Size(850, 423)
        tpErrors.TabIndex = 5
        tpErrors.Text = "Errors/Warnings"
        tpErrors.UseVisualStyleBackColor = True
        btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        HelpProvider.SetHelpString(btnReset, "Reset all error bounds and selections to defaults settings.")
        btnReset.Location = New System.Drawing.Point(759, 392)
        btnReset.Name = "btnReset"
        HelpProvider.SetShowHelp(btnReset, True)
        btnReset.Size = New System.Drawing.Size(87, 28)
        btnReset.TabIndex = 3
        btnReset.Text = "R&eset"
        btnReset.UseVisualStyleBackColor = True
        TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TextBox1.BackColor = System.Drawing.SystemColors.Info
        HelpProvider.SetHelpString(TextBox1, "Read this to learn about how Dosag detects and displays errors.")
        TextBox1.Location = New System.Drawing.Point(10, 10)
        TextBox1.Multiline = True
        TextBox1.Name = "TextBox1"
        TextBox1.ReadOnly = True
        HelpProvider.SetShowHelp(TextBox1, True)
        TextBox1.Size = New System.Drawing.Size(836, 63)
        TextBox1.TabIndex = 0
        TextBox1.TabStop = False
        TextBox1.Text = resources.GetString("TextBox1.Text")
        frameOther.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        frameOther.Controls.Add(lstIntegrity)
        frameOther.Location = New System.Drawing.Point(10, 251)
        frameOther.Name = "frameOther"
        frameOther.Size = New System.Drawing.Size(836, 135)
        frameOther.TabIndex = 2
        frameOther.TabStop = False
        frameOther.Text = "&Other Warnings:"
        lstIntegrity.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lstIntegrity.CheckOnClick = True
        HelpProvider.SetHelpString(lstIntegrity, "These errors are a little more sophisticated and cannot be determined by a simpl" &
    "e comparison to upper and lower bounds.")
        lstIntegrity.IntegralHeight = False
        lstIntegrity.Items.AddRange(New Object() {"Warn when DO deficit is less than zero (reach is supersaturated).", "Warn when flow ranges exceeded for Georgia Soil Equation method."})
        lstIntegrity.Location = New System.Drawing.Point(10, 20)
        lstIntegrity.Name = "lstIntegrity"
        HelpProvider.SetShowHelp(lstIntegrity, True)
        lstIntegrity.Size = New System.Drawing.Size(816, 105)
        lstIntegrity.TabIndex = 0
        GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        GroupBox3.Controls.Add(fgBounds)
        GroupBox3.Location = New System.Drawing.Point(10, 79)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New System.Drawing.Size(836, 166)
        GroupBox3.TabIndex = 1
        GroupBox3.TabStop = False
        GroupBox3.Text = "&Bounds Checking on Input and Computed Variables:"
        fgBounds.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        fgBounds.ColumnInfo = "10,1,0,0,0,90,Columns:"
        fgBounds.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsWordsStartingWith
        fgBounds.ColumnPickerInfo.ShowColumnMenuItem = False
        fgBounds.ColumnPickerInfo.ShowToolButton = False
        fgBounds.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgBounds, "Errors are determined simply by comparing the computed value for the parameter wit" &
    "h the allowable lower and upper bounds.")
        fgBounds.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        fgBounds.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgBounds.Location = New System.Drawing.Point(10, 20)
        fgBounds.Name = "fgBounds"
        HelpProvider.SetShowHelp(fgBounds, True)
        fgBounds.Size = New System.Drawing.Size(816, 137)
        fgBounds.StyleInfo = resources.GetString("fgBounds.StyleInfo")
        fgBounds.TabIndex = 0
        fgBounds.UseCompatibleTextRendering = False
        tpBranch.Controls.Add(Label7)
        tpBranch.Controls.Add(cboBranch)
        tpBranch.Controls.Add(TabBranch)
        tpBranch.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        tpBranch.ImageIndex = 5
        tpBranch.Location = New System.Drawing.Point(4, 39)
        tpBranch.Name = "tpBranch"
        tpBranch.Size = New System.Drawing.Size(874, 467)
        tpBranch.TabIndex = 3
        tpBranch.Text = "Branch/Reach"
        tpBranch.ToolTipText = "Branch/Reach Information"
        tpBranch.UseVisualStyleBackColor = True
        Label7.AutoSize = True
        Label7.Location = New System.Drawing.Point(10, 23)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(47, 15)
        Label7.TabIndex = 0
        Label7.Text = "&Branch:"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        cboBranch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboBranch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboBranch, "This is a list of all branches defined for the system. When you select a differen" &
    "t branch, all the settings for that branch are displayed in the tabbed pages belo" &
    "w.")
        cboBranch.Location = New System.Drawing.Point(67, 20)
        cboBranch.Name = "cboBranch"
        HelpProvider.SetShowHelp(cboBranch, True)
        cboBranch.Size = New System.Drawing.Size(799, 23)
        cboBranch.TabIndex = 1
        TabBranch.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TabBranch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        TabBranch.Controls.Add(tpStreams)
        TabBranch.Controls.Add(tpDams)
        TabBranch.Controls.Add(tpBrGeneral)
        TabBranch.Controls.Add(tpStandards)
        TabBranch.Controls.Add(tpHeadwater)
        TabBranch.Controls.Add(tpTribs)
        TabBranch.Controls.Add(tpCalibration)
        TabBranch.Controls.Add(tpIntakes)
        TabBranch.Controls.Add(tpReaches)
        TabBranch.Controls.Add(tpDischarges)
        HelpProvider.SetHelpString(TabBranch, resources.GetString("TabBranch.HelpString"))
        TabBranch.HotTrack = True
        TabBranch.Location = New System.Drawing.Point(10, 49)
        TabBranch.Name = "TabBranch"
        TabBranch.SelectedIndex = 0
        HelpProvider.SetShowHelp(TabBranch, True)
        TabBranch.Size = New System.Drawing.Size(856, 415)
        TabBranch.TabIndex = 0
        tpStreams.Controls.Add(TableLayoutPanel5)
        tpStreams.Location = New System.Drawing.Point(4, 4)
        tpStreams.Name = "tpStreams"
        tpStreams.Size = New System.Drawing.Size(848, 387)
        tpStreams.TabIndex = 0
        tpStreams.Text = "Streams"
        tpStreams.UseVisualStyleBackColor = True
        tpStreams.Visible = False
        TableLayoutPanel5.ColumnCount = 2
        TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.Controls.Add(Label8, 0, 0)
        TableLayoutPanel5.Controls.Add(lblStreamNote, 0, 2)
        TableLayoutPanel5.Controls.Add(cboStreamCat, 1, 0)
        TableLayoutPanel5.Controls.Add(fgStreams, 0, 1)
        TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel5.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel5.Name = "TableLayoutPanel5"
        TableLayoutPanel5.RowCount = 3
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel5.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel5.TabIndex = 0
        Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Label8.AutoSize = True
        Label8.Location = New System.Drawing.Point(3, 7)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(58, 15)
        Label8.TabIndex = 0
        Label8.Text = "&Category:"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        lblStreamNote.Anchor = System.Windows.Forms.AnchorStyles.Left
        lblStreamNote.AutoSize = True
        TableLayoutPanel5.SetColumnSpan(lblStreamNote, 2)
        lblStreamNote.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        lblStreamNote.Location = New System.Drawing.Point(5, 367)
        lblStreamNote.Margin = New System.Windows.Forms.Padding(5)
        lblStreamNote.Name = "lblStreamNote"
        lblStreamNote.Size = New System.Drawing.Size(320, 15)
        lblStreamNote.TabIndex = 3
        lblStreamNote.Text = "Note: all entries are considered to be ""head of reach"" values."
        cboStreamCat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        cboStreamCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        HelpProvider.SetHelpString(cboStreamCat, "There are many parameters associated with this tab, which are divided into categories" &
    " to facilitate editing. Select the category of interest or ""All Categories"" to di" &
    "splay all parameters.")
        cboStreamCat.Items.AddRange(New Object() {"Stream Geometry", "Stream Depth", "Stream Velocity", "Instream Water Quality", "Lateral Inflow", "Lateral Water Quality", "Decay Rates for BOD, Ammonia, and Substance Decay at 20°C", "Rates for Reaeration, SOD, Net P/R at 20°C", "All Categories"})
        cboStreamCat.Location = New System.Drawing.Point(67, 3)
        cboStreamCat.MaxDropDownItems = 15
        cboStreamCat.Name = "cboStreamCat"
        HelpProvider.SetShowHelp(cboStreamCat, True)
        cboStreamCat.Size = New System.Drawing.Size(778, 23)
        cboStreamCat.TabIndex = 1
        fgStreams.ColumnInfo = "0,0,0,0,0,90,Columns:"
        fgStreams.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsWordsStartingWith
        fgStreams.ColumnPickerInfo.ShowColumnMenuItem = False
        fgStreams.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel5.SetColumnSpan(fgStreams, 2)
        fgStreams.Dock = System.Windows.Forms.DockStyle.Fill
        fgStreams.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgStreams, resources.GetString("fgStreams.HelpString"))
        fgStreams.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        fgStreams.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgStreams.Location = New System.Drawing.Point(3, 32)
        fgStreams.Name = "fgStreams"
        HelpProvider.SetShowHelp(fgStreams, True)
        fgStreams.Size = New System.Drawing.Size(842, 327)
        fgStreams.StyleInfo = resources.GetString("fgStreams.StyleInfo")
        fgStreams.TabIndex = 2
        fgStreams.UseCompatibleTextRendering = False
        tpDams.Controls.Add(TableLayoutPanel6)
        tpDams.Location = New System.Drawing.Point(4, 4)
        tpDams.Name = "tpDams"
        tpDams.Size = New System.Drawing.Size(848, 387)
        tpDams.TabIndex = 1
        tpDams.Text = "Dams"
        tpDams.UseVisualStyleBackColor = True
        tpDams.Visible = False
        TableLayoutPanel6.ColumnCount = 3
        TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel6.Controls.Add(btnAddDam, 0, 0)
        TableLayoutPanel6.Controls.Add(Label24, 0, 2)
        TableLayoutPanel6.Controls.Add(btnDeleteDam, 1, 0)
        TableLayoutPanel6.Controls.Add(fgDams, 0, 1)
        TableLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        TableLayoutPanel6.Location = New System.Drawing.Point(0, 0)
        TableLayoutPanel6.Name = "TableLayoutPanel6"
        TableLayoutPanel6.RowCount = 3
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle())
        TableLayoutPanel6.Size = New System.Drawing.Size(848, 387)
        TableLayoutPanel6.TabIndex = 0
        HelpProvider.SetHelpString(btnAddDam, resources.GetString("btnAddDam.HelpString"))
        btnAddDam.Location = New System.Drawing.Point(3, 3)
        btnAddDam.Name = "btnAddDam"
        HelpProvider.SetShowHelp(btnAddDam, True)
        btnAddDam.Size = New System.Drawing.Size(124, 29)
        btnAddDam.TabIndex = 0
        btnAddDam.Text = "&Add Dam..."
        btnAddDam.UseVisualStyleBackColor = True
        Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Label24.AutoSize = True
        TableLayoutPanel6.SetColumnSpan(Label24, 3)
        Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        Label24.Location = New System.Drawing.Point(5, 367)
        Label24.Margin = New System.Windows.Forms.Padding(5)
        Label24.Name = "Label24"
        Label24.Size = New System.Drawing.Size(289, 15)
        Label24.TabIndex = 3
        Label24.Text = "Note: dam heights must range between 5 and 15 feet."
        HelpProvider.SetHelpString(btnDeleteDam, resources.GetString("btnDeleteDam.HelpString"))
        btnDeleteDam.Location = New System.Drawing.Point(133, 3)
        btnDeleteDam.Name = "btnDeleteDam"
        HelpProvider.SetShowHelp(btnDeleteDam, True)
        btnDeleteDam.Size = New System.Drawing.Size(125, 29)
        btnDeleteDam.TabIndex = 1
        btnDeleteDam.Text = "&Delete Dam..."
        btnDeleteDam.UseVisualStyleBackColor = True
        fgDams.ColumnInfo = resources.GetString("fgDams.ColumnInfo")
        fgDams.ColumnPickerInfo.SearchMode = C1.Win.FlexGrid.ColumnPickerSearchMode.ContainsWordsStartingWith
        fgDams.ColumnPickerInfo.ShowColumnMenuItem = False
        fgDams.ColumnPickerInfo.ShowToolButton = False
        TableLayoutPanel6.SetColumnSpan(fgDams, 3)
        fgDams.Dock = System.Windows.Forms.DockStyle.Fill
        fgDams.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        HelpProvider.SetHelpString(fgDams, resources.GetString("fgDams.HelpString"))
        fgDams.HighLight = C1.Win.FlexGrid.HighLightEnum.Always
        fgDams.KeyActionTab = C1.Win.FlexGrid.KeyActionEnum.MoveAcross
        fgDams.Location = New System.Drawing.Point(3, 38)

    End Sub

End Class

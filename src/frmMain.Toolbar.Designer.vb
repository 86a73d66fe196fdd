Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        tsBtnOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnOpen.Image = CType(resources.GetObject("tsBtnOpen.Image"), System.Drawing.Image)
        tsBtnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnOpen.Name = "tsBtnOpen"
        tsBtnOpen.Size = New System.Drawing.Size(23, 22)
        tsBtnOpen.Text = "Open"
        tsBtnOpen.ToolTipText = "Open existing SolleMex file which may contain one or more model versions and displ" & "ay in editor"
        tsBtnOpenLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnOpenLast.Image = CType(resources.GetObject("tsBtnOpenLast.Image"), System.Drawing.Image)
        tsBtnOpenLast.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnOpenLast.Name = "tsBtnOpenLast"
        tsBtnOpenLast.Size = New System.Drawing.Size(23, 22)
        tsBtnOpenLast.Text = "Last"
        tsBtnOpenLast.ToolTipText = "Open the last project you were working on"
        tsBtnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnSave.Image = CType(resources.GetObject("tsBtnSave.Image"), System.Drawing.Image)
        tsBtnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnSave.Name = "tsBtnSave"
        tsBtnSave.Size = New System.Drawing.Size(23, 22)
        tsBtnSave.Text = "Save"
        tsBtnSave.ToolTipText = "Save this project to SolleMex Version 4.0 SAG file"
        tsBtnClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnClose.Image = CType(resources.GetObject("tsBtnClose.Image"), System.Drawing.Image)
        tsBtnClose.ImageTransparentColor = System.Drawing.Color.White
        tsBtnClose.Name = "tsBtnClose"
        tsBtnClose.Size = New System.Drawing.Size(23, 22)
        tsBtnClose.Text = "Close"
        tsBtnClose.ToolTipText = "Close this project and return to startup screen"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        ' 
        ' tsBtnExcel
        ' 
        tsBtnExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnExcel.Image = CType(resources.GetObject("tsBtnExcel.Image"), System.Drawing.Image)
        tsBtnExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnExcel.Name = "tsBtnExcel"
        tsBtnExcel.Size = New System.Drawing.Size(23, 22)
        tsBtnExcel.Text = "Excel"
        tsBtnExcel.ToolTipText = "Send some or all input data to Excel spreadsheet file"
        ' 
        ' tsBtnPreview
        ' 
        tsBtnPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnPreview.Image = CType(resources.GetObject("tsBtnPreview.Image"), System.Drawing.Image)
        tsBtnPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnPreview.Name = "tsBtnPreview"
        tsBtnPreview.Size = New System.Drawing.Size(23, 22)
        tsBtnPreview.Text = "Preview"
        tsBtnPreview.ToolTipText = "Send some or all input data to print preview"
        ' 
        ' tsBtnPrint
        ' 
        tsBtnPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnPrint.Image = CType(resources.GetObject("tsBtnPrint.Image"), System.Drawing.Image)
        tsBtnPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnPrint.Name = "tsBtnPrint"
        tsBtnPrint.Size = New System.Drawing.Size(23, 22)
        tsBtnPrint.Text = "Print"
        tsBtnPrint.ToolTipText = "Send some or all input data to printer"
        ' 
        ' tsBtnMult
        ' 
        tsBtnMult.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnMult.Image = CType(resources.GetObject("tsBtnMult.Image"), System.Drawing.Image)
        tsBtnMult.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnMult.Name = "tsBtnMult"
        tsBtnMult.Size = New System.Drawing.Size(23, 22)
        tsBtnMult.Text = "Options"
        tsBtnMult.ToolTipText = "Output one or more formal reports to printer, text file, or Excel"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        ' 
        ' tsBtnRun
        ' 
        tsBtnRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnRun.Image = CType(resources.GetObject("tsBtnRun.Image"), System.Drawing.Image)
        tsBtnRun.ImageTransparentColor = System.Drawing.Color.Silver
        tsBtnRun.Name = "tsBtnRun"
        tsBtnRun.Size = New System.Drawing.Size(23, 22)
        tsBtnRun.Text = "Run"
        tsBtnRun.ToolTipText = "Perform Dosag analysis for the currently selected version and display results"
        ' 
        ' tsBtnPartition
        ' 
        tsBtnPartition.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnPartition.Image = CType(resources.GetObject("tsBtnPartition.Image"), System.Drawing.Image)
        tsBtnPartition.ImageTransparentColor = System.Drawing.Color.Silver
        tsBtnPartition.Name = "tsBtnPartition"
        tsBtnPartition.Size = New System.Drawing.Size(23, 22)
        tsBtnPartition.Text = "Part"
        tsBtnPartition.ToolTipText = "Display comparison of this run and previous run"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        ' 
        ' tsBtnHelp
        ' 
        tsBtnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        tsBtnHelp.Image = CType(resources.GetObject("tsBtnHelp.Image"), System.Drawing.Image)
        tsBtnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        tsBtnHelp.Name = "tsBtnHelp"
        tsBtnHelp.Size = New System.Drawing.Size(23, 22)
        tsBtnHelp.Text = "Help"
        tsBtnHelp.ToolTipText = "When selected, the context-sensitive help button on the titlebar appears; " & vbCrLf & "click that and then any input field for a description of the input."
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        ' 
        ' cboVersion
        ' 
        cboVersion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        cboVersion.AutoToolTip = True
        cboVersion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboVersion.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        cboVersion.Name = "cboVersion"
        cboVersion.Size = New System.Drawing.Size(360, 25)
        ' 
        ' lblVersion
        ' 
        lblVersion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        lblVersion.Name = "lblVersion"
        lblVersion.Size = New System.Drawing.Size(125, 22)
        lblVersion.Text = "Model Version (99/99):"
        ' 
        ' frmMain
        ' 
        AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        BackColor = System.Drawing.SystemColors.Control
        ClientSize = New System.Drawing.Size(882, 581)
        Controls.Add(TabMain)
        Controls.Add(StatusBar1)
        Controls.Add(pnlWatermark)
        Controls.Add(ToolbarMain)
        Controls.Add(MenuMain)
        Font = New System.Drawing.Font("Segoe UI", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        KeyPreview = True
        MainMenuStrip = MenuMain
        MinimumSize = New System.Drawing.Size(809, 620)
        Name = "frmMain"
        StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Text = "Georgia Dosag"
        StatusBar1.ResumeLayout(False)
        StatusBar1.PerformLayout()
        TabMain.ResumeLayout(False)
        tpGeneral.ResumeLayout(False)
        tpGeneral.PerformLayout()
        CType(chtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuCht.ResumeLayout(False)
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        tpModelSettings.ResumeLayout(False)
        TabModel.ResumeLayout(False)
        tpRunParameters.ResumeLayout(False)
        pnlRunParameters.ResumeLayout(False)
        GroupBox15.ResumeLayout(False)
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        GroupBox16.ResumeLayout(False)
        GroupBox16.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        tpVelocity.ResumeLayout(False)
        tpVelocity.PerformLayout()
        frameSoilEqn.ResumeLayout(False)
        frameVelocityEqn.ResumeLayout(False)
        grpVelocity.ResumeLayout(False)
        grpVelocity.PerformLayout()
        tpDepth_Reaeration.ResumeLayout(False)
        GroupBox10.ResumeLayout(False)
        GroupBox10.PerformLayout()
        GroupBox11.ResumeLayout(False)
        GroupBox12.ResumeLayout(False)
        tpThetas.ResumeLayout(False)
        CType(fgKinetics, System.ComponentModel.ISupportInitialize).EndInit()
        tpScaleFactors.ResumeLayout(False)
        CType(fgScaleFactors, System.ComponentModel.ISupportInitialize).EndInit()
        tpErrors.ResumeLayout(False)
        tpErrors.PerformLayout()
        frameOther.ResumeLayout(False)
        GroupBox3.ResumeLayout(False)
        CType(fgBounds, System.ComponentModel.ISupportInitialize).EndInit()
        tpBranch.ResumeLayout(False)
        tpBranch.PerformLayout()
        TabBranch.ResumeLayout(False)
        tpStreams.ResumeLayout(False)
        TableLayoutPanel5.ResumeLayout(False)
        TableLayoutPanel5.PerformLayout()
        CType(fgStreams, System.ComponentModel.ISupportInitialize).EndInit()
        tpDams.ResumeLayout(False)
        TableLayoutPanel6.ResumeLayout(False)
        TableLayoutPanel6.PerformLayout()
        CType(fgDams, System.ComponentModel.ISupportInitialize).EndInit()
        tpBrGeneral.ResumeLayout(False)
        TableLayoutPanel7.ResumeLayout(False)
        CType(fgGeneral, System.ComponentModel.ISupportInitialize).EndInit()
        tpStandards.ResumeLayout(False)
        TableLayoutPanel2.ResumeLayout(False)
        TableLayoutPanel2.PerformLayout()
        CType(fgStandards, System.ComponentModel.ISupportInitialize).EndInit()
        tpHeadwater.ResumeLayout(False)
        TableLayoutPanel8.ResumeLayout(False)
        TableLayoutPanel8.PerformLayout()
        CType(fgHeadwaters, System.ComponentModel.ISupportInitialize).EndInit()
        tpTribs.ResumeLayout(False)
        TableLayoutPanel9.ResumeLayout(False)
        TableLayoutPanel9.PerformLayout()
        CType(fgTribs, System.ComponentModel.ISupportInitialize).EndInit()
        tpCalibration.ResumeLayout(False)
        tpCalibration.PerformLayout()
        TableLayoutPanel10.ResumeLayout(False)
        TableLayoutPanel10.PerformLayout()
        CType(fgCalibration, System.ComponentModel.ISupportInitialize).EndInit()
        tpIntakes.ResumeLayout(False)
        TableLayoutPanel3.ResumeLayout(False)
        TableLayoutPanel3.PerformLayout()
        CType(fgIntakes, System.ComponentModel.ISupportInitialize).EndInit()
        tpReaches.ResumeLayout(False)
        TableLayoutPanel4.ResumeLayout(False)
        CType(fgReaches, System.ComponentModel.ISupportInitialize).EndInit()
        tpDischarges.ResumeLayout(False)
        CType(fgDischarges, System.ComponentModel.ISupportInitialize).EndInit()
        tpNetwork.ResumeLayout(False)
        PanelLeft.ResumeLayout(False)
        PanelLeft.PerformLayout()
        CType(picRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(picNetwork, System.ComponentModel.ISupportInitialize).EndInit()
        ContextMenuNetwork.ResumeLayout(False)
        GroupBoxDisplay.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        tbNetwork.ResumeLayout(False)
        tbNetwork.PerformLayout()
        PanelRight.ResumeLayout(False)
        CType(fgReachProp, System.ComponentModel.ISupportInitialize).EndInit()
        tpProfile.ResumeLayout(False)
        TableLayoutPanel1.ResumeLayout(False)
        TableLayoutPanel1.PerformLayout()
        pnlProfile.ResumeLayout(False)
        CType(chtProfile, System.ComponentModel.ISupportInitialize).EndInit()
        tpProject.ResumeLayout(False)
        tpProject.PerformLayout()
        ContextMenuOtherFiles.ResumeLayout(False)
        tbProjectFiles.ResumeLayout(False)
        tbProjectFiles.PerformLayout()
        CType(ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        pnlWatermark.ResumeLayout(False)
        pnlWatermark.PerformLayout()
        CType(PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        MenuMain.ResumeLayout(False)
        MenuMain.PerformLayout()
        ToolbarMain.ResumeLayout(False)
        ToolbarMain.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class

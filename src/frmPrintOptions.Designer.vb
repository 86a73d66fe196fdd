<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optPrinter = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optExcel = New System.Windows.Forms.RadioButton()
        Me.grpContents = New System.Windows.Forms.GroupBox()
        Me.optThisGrid = New System.Windows.Forms.RadioButton()
        Me.optThisTab = New System.Windows.Forms.RadioButton()
        Me.optAllTabs = New System.Windows.Forms.RadioButton()
        Me.chkAllGraphs = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpOutput.SuspendLayout()
        Me.grpContents.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOutput
        '
        Me.grpOutput.Controls.Add(Me.optPreview)
        Me.grpOutput.Controls.Add(Me.optPrint)
        Me.grpOutput.Controls.Add(Me.optPrinter)
        Me.grpOutput.Controls.Add(Me.optFile)
        Me.grpOutput.Controls.Add(Me.optExcel)
        Me.grpOutput.Location = New System.Drawing.Point(10, 10)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(270, 160)
        Me.grpOutput.TabIndex = 0
        Me.grpOutput.TabStop = False
        Me.grpOutput.Text = "Send To"
        '
        'optPreview
        '
        Me.optPreview.AutoSize = True
        Me.optPreview.Checked = True
        Me.HelpProvider1.SetHelpString(Me.optPreview, "Show the pages on screen before printing.")
        Me.optPreview.Location = New System.Drawing.Point(15, 22)
        Me.optPreview.Name = "optPreview"
        Me.HelpProvider1.SetShowHelp(Me.optPreview, True)
        Me.optPreview.TabIndex = 0
        Me.optPreview.Text = "Print Pre&view"
        Me.optPreview.UseVisualStyleBackColor = True
        '
        'optPrint
        '
        Me.optPrint.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optPrint, "Print on the default printer.")
        Me.optPrint.Location = New System.Drawing.Point(15, 48)
        Me.optPrint.Name = "optPrint"
        Me.HelpProvider1.SetShowHelp(Me.optPrint, True)
        Me.optPrint.TabIndex = 1
        Me.optPrint.Text = "&Print"
        Me.optPrint.UseVisualStyleBackColor = True
        '
        'optPrinter
        '
        Me.optPrinter.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optPrinter, "Choose the printer and pages, then print.")
        Me.optPrinter.Location = New System.Drawing.Point(15, 74)
        Me.optPrinter.Name = "optPrinter"
        Me.HelpProvider1.SetShowHelp(Me.optPrinter, True)
        Me.optPrinter.TabIndex = 2
        Me.optPrinter.Text = "Print to &Selected Printer..."
        Me.optPrinter.UseVisualStyleBackColor = True
        '
        'optFile
        '
        Me.optFile.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optFile, "Write the tables to a tab-delimited text file.")
        Me.optFile.Location = New System.Drawing.Point(15, 100)
        Me.optFile.Name = "optFile"
        Me.HelpProvider1.SetShowHelp(Me.optFile, True)
        Me.optFile.TabIndex = 3
        Me.optFile.Text = "Send to &Text File..."
        Me.optFile.UseVisualStyleBackColor = True
        '
        'optExcel
        '
        Me.optExcel.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optExcel, "Write the tables to an Excel workbook, one sheet per table.")
        Me.optExcel.Location = New System.Drawing.Point(15, 126)
        Me.optExcel.Name = "optExcel"
        Me.HelpProvider1.SetShowHelp(Me.optExcel, True)
        Me.optExcel.TabIndex = 4
        Me.optExcel.Text = "Send to &Excel..."
        Me.optExcel.UseVisualStyleBackColor = True
        '
        'grpContents
        '
        Me.grpContents.Controls.Add(Me.optThisGrid)
        Me.grpContents.Controls.Add(Me.optThisTab)
        Me.grpContents.Controls.Add(Me.optAllTabs)
        Me.grpContents.Controls.Add(Me.chkAllGraphs)
        Me.grpContents.Location = New System.Drawing.Point(290, 10)
        Me.grpContents.Name = "grpContents"
        Me.grpContents.Size = New System.Drawing.Size(300, 160)
        Me.grpContents.TabIndex = 1
        Me.grpContents.TabStop = False
        Me.grpContents.Text = "Contents"
        '
        'optThisGrid
        '
        Me.optThisGrid.AutoSize = True
        Me.optThisGrid.Checked = True
        Me.HelpProvider1.SetHelpString(Me.optThisGrid, "Only the table or graph now shown.")
        Me.optThisGrid.Location = New System.Drawing.Point(15, 22)
        Me.optThisGrid.Name = "optThisGrid"
        Me.HelpProvider1.SetShowHelp(Me.optThisGrid, True)
        Me.optThisGrid.TabIndex = 0
        Me.optThisGrid.Text = "&Current table only"
        Me.optThisGrid.UseVisualStyleBackColor = True
        '
        'optThisTab
        '
        Me.optThisTab.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optThisTab, "Every category of the tab now shown.")
        Me.optThisTab.Location = New System.Drawing.Point(15, 48)
        Me.optThisTab.Name = "optThisTab"
        Me.HelpProvider1.SetShowHelp(Me.optThisTab, True)
        Me.optThisTab.TabIndex = 1
        Me.optThisTab.Text = "All categories of this &tab"
        Me.optThisTab.UseVisualStyleBackColor = True
        '
        'optAllTabs
        '
        Me.optAllTabs.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.optAllTabs, "The contents of every tab.")
        Me.optAllTabs.Location = New System.Drawing.Point(15, 74)
        Me.optAllTabs.Name = "optAllTabs"
        Me.HelpProvider1.SetShowHelp(Me.optAllTabs, True)
        Me.optAllTabs.TabIndex = 2
        Me.optAllTabs.Text = "&All tabs"
        Me.optAllTabs.UseVisualStyleBackColor = True
        '
        'chkAllGraphs
        '
        Me.chkAllGraphs.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkAllGraphs, "With all tabs, also add every graph.")
        Me.chkAllGraphs.Location = New System.Drawing.Point(35, 100)
        Me.chkAllGraphs.Name = "chkAllGraphs"
        Me.HelpProvider1.SetShowHelp(Me.chkAllGraphs, True)
        Me.chkAllGraphs.TabIndex = 3
        Me.chkAllGraphs.Text = "Include &graphs"
        Me.chkAllGraphs.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(404, 180)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(500, 180)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmPrintOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(600, 218)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.grpContents)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Output Options"
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.grpContents.ResumeLayout(False)
        Me.grpContents.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents grpContents As System.Windows.Forms.GroupBox
    Friend WithEvents optThisGrid As System.Windows.Forms.RadioButton
    Friend WithEvents optThisTab As System.Windows.Forms.RadioButton
    Friend WithEvents optAllTabs As System.Windows.Forms.RadioButton
    Friend WithEvents chkAllGraphs As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMultipleReports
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
        Me.lstReports = New System.Windows.Forms.CheckedListBox()
        Me.chkCombine = New System.Windows.Forms.CheckBox()
        Me.grpOutput = New System.Windows.Forms.GroupBox()
        Me.optPreview = New System.Windows.Forms.RadioButton()
        Me.optPrint = New System.Windows.Forms.RadioButton()
        Me.optPrinter = New System.Windows.Forms.RadioButton()
        Me.optFile = New System.Windows.Forms.RadioButton()
        Me.optExcel = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstReports
        '
        Me.lstReports.CheckOnClick = True
        Me.HelpProvider1.SetHelpString(Me.lstReports, "Check each report to print.")
        Me.lstReports.IntegralHeight = False
        Me.lstReports.Location = New System.Drawing.Point(10, 10)
        Me.lstReports.Name = "lstReports"
        Me.HelpProvider1.SetShowHelp(Me.lstReports, True)
        Me.lstReports.Size = New System.Drawing.Size(280, 212)
        Me.lstReports.TabIndex = 0
        '
        'chkCombine
        '
        Me.chkCombine.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkCombine, "Put the checked reports in one document instead of one document each.")
        Me.chkCombine.Location = New System.Drawing.Point(10, 230)
        Me.chkCombine.Name = "chkCombine"
        Me.HelpProvider1.SetShowHelp(Me.chkCombine, True)
        Me.chkCombine.TabIndex = 1
        Me.chkCombine.Text = "C&ombine into one document"
        Me.chkCombine.UseVisualStyleBackColor = True
        '
        'grpOutput
        '
        Me.grpOutput.Controls.Add(Me.optPreview)
        Me.grpOutput.Controls.Add(Me.optPrint)
        Me.grpOutput.Controls.Add(Me.optPrinter)
        Me.grpOutput.Controls.Add(Me.optFile)
        Me.grpOutput.Controls.Add(Me.optExcel)
        Me.grpOutput.Location = New System.Drawing.Point(300, 10)
        Me.grpOutput.Name = "grpOutput"
        Me.grpOutput.Size = New System.Drawing.Size(250, 160)
        Me.grpOutput.TabIndex = 2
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
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(364, 226)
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
        Me.btnCancel.Location = New System.Drawing.Point(460, 226)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmMultipleReports
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(560, 264)
        Me.Controls.Add(Me.lstReports)
        Me.Controls.Add(Me.chkCombine)
        Me.Controls.Add(Me.grpOutput)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMultipleReports"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multiple Reports"
        Me.grpOutput.ResumeLayout(False)
        Me.grpOutput.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lstReports As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkCombine As System.Windows.Forms.CheckBox
    Friend WithEvents grpOutput As System.Windows.Forms.GroupBox
    Friend WithEvents optPreview As System.Windows.Forms.RadioButton
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optPrinter As System.Windows.Forms.RadioButton
    Friend WithEvents optFile As System.Windows.Forms.RadioButton
    Friend WithEvents optExcel As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

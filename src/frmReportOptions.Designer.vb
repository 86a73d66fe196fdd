<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportOptions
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
        Me.grpHeading = New System.Windows.Forms.GroupBox()
        Me.chkLinked = New System.Windows.Forms.CheckBox()
        Me.txtHeading0 = New System.Windows.Forms.TextBox()
        Me.txtHeading1 = New System.Windows.Forms.TextBox()
        Me.txtHeading2 = New System.Windows.Forms.TextBox()
        Me.txtHeading3 = New System.Windows.Forms.TextBox()
        Me.chkPrintHeader = New System.Windows.Forms.CheckBox()
        Me.chkPrintFooter = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.grpHeading.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpHeading
        '
        Me.grpHeading.Controls.Add(Me.chkLinked)
        Me.grpHeading.Controls.Add(Me.txtHeading0)
        Me.grpHeading.Controls.Add(Me.txtHeading1)
        Me.grpHeading.Controls.Add(Me.txtHeading2)
        Me.grpHeading.Controls.Add(Me.txtHeading3)
        Me.grpHeading.Location = New System.Drawing.Point(10, 10)
        Me.grpHeading.Name = "grpHeading"
        Me.grpHeading.Size = New System.Drawing.Size(450, 170)
        Me.grpHeading.TabIndex = 0
        Me.grpHeading.TabStop = False
        Me.grpHeading.Text = "Report &Headings"
        '
        'chkLinked
        '
        Me.chkLinked.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkLinked, "Use the four lines of the model description as the report headings.")
        Me.chkLinked.Location = New System.Drawing.Point(15, 22)
        Me.chkLinked.Name = "chkLinked"
        Me.HelpProvider1.SetShowHelp(Me.chkLinked, True)
        Me.chkLinked.TabIndex = 0
        Me.chkLinked.Text = "&Same as the model description"
        Me.chkLinked.UseVisualStyleBackColor = True
        '
        'txtHeading0
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeading0, "A heading line printed at the top of each report. Blank lines are left out.")
        Me.txtHeading0.Location = New System.Drawing.Point(15, 50)
        Me.txtHeading0.Name = "txtHeading0"
        Me.HelpProvider1.SetShowHelp(Me.txtHeading0, True)
        Me.txtHeading0.Size = New System.Drawing.Size(420, 23)
        Me.txtHeading0.TabIndex = 1
        '
        'txtHeading1
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeading1, "A heading line printed at the top of each report. Blank lines are left out.")
        Me.txtHeading1.Location = New System.Drawing.Point(15, 78)
        Me.txtHeading1.Name = "txtHeading1"
        Me.HelpProvider1.SetShowHelp(Me.txtHeading1, True)
        Me.txtHeading1.Size = New System.Drawing.Size(420, 23)
        Me.txtHeading1.TabIndex = 2
        '
        'txtHeading2
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeading2, "A heading line printed at the top of each report. Blank lines are left out.")
        Me.txtHeading2.Location = New System.Drawing.Point(15, 106)
        Me.txtHeading2.Name = "txtHeading2"
        Me.HelpProvider1.SetShowHelp(Me.txtHeading2, True)
        Me.txtHeading2.Size = New System.Drawing.Size(420, 23)
        Me.txtHeading2.TabIndex = 3
        '
        'txtHeading3
        '
        Me.HelpProvider1.SetHelpString(Me.txtHeading3, "A heading line printed at the top of each report. Blank lines are left out.")
        Me.txtHeading3.Location = New System.Drawing.Point(15, 134)
        Me.txtHeading3.Name = "txtHeading3"
        Me.HelpProvider1.SetShowHelp(Me.txtHeading3, True)
        Me.txtHeading3.Size = New System.Drawing.Size(420, 23)
        Me.txtHeading3.TabIndex = 4
        '
        'chkPrintHeader
        '
        Me.chkPrintHeader.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkPrintHeader, "Print the report headings above each report.")
        Me.chkPrintHeader.Location = New System.Drawing.Point(25, 190)
        Me.chkPrintHeader.Name = "chkPrintHeader"
        Me.HelpProvider1.SetShowHelp(Me.chkPrintHeader, True)
        Me.chkPrintHeader.TabIndex = 1
        Me.chkPrintHeader.Text = "Print the headings at the top of each &report"
        Me.chkPrintHeader.UseVisualStyleBackColor = True
        '
        'chkPrintFooter
        '
        Me.chkPrintFooter.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkPrintFooter, "Print the symbol and note lines under each report table.")
        Me.chkPrintFooter.Location = New System.Drawing.Point(25, 216)
        Me.chkPrintFooter.Name = "chkPrintFooter"
        Me.HelpProvider1.SetShowHelp(Me.chkPrintFooter, True)
        Me.chkPrintFooter.TabIndex = 2
        Me.chkPrintFooter.Text = "Print the &notes under each table"
        Me.chkPrintFooter.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(274, 250)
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
        Me.btnCancel.Location = New System.Drawing.Point(370, 250)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmReportOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(470, 288)
        Me.Controls.Add(Me.grpHeading)
        Me.Controls.Add(Me.chkPrintHeader)
        Me.Controls.Add(Me.chkPrintFooter)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReportOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report Options"
        Me.grpHeading.ResumeLayout(False)
        Me.grpHeading.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents grpHeading As System.Windows.Forms.GroupBox
    Friend WithEvents chkLinked As System.Windows.Forms.CheckBox
    Friend WithEvents txtHeading0 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading1 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading2 As System.Windows.Forms.TextBox
    Friend WithEvents txtHeading3 As System.Windows.Forms.TextBox
    Friend WithEvents chkPrintHeader As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintFooter As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

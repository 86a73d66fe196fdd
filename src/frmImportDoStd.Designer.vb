<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportDoStd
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
        Me.optImportFromOtherModelversion = New System.Windows.Forms.RadioButton()
        Me.lstVersion = New System.Windows.Forms.ListBox()
        Me.optImportFromFile = New System.Windows.Forms.RadioButton()
        Me.txtFilename = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'optImportFromOtherModelversion
        '
        Me.optImportFromOtherModelversion.AutoSize = True
        Me.optImportFromOtherModelversion.Checked = True
        Me.optImportFromOtherModelversion.Location = New System.Drawing.Point(12, 12)
        Me.optImportFromOtherModelversion.Name = "optImportFromOtherModelversion"
        Me.optImportFromOtherModelversion.Size = New System.Drawing.Size(293, 17)
        Me.optImportFromOtherModelversion.TabIndex = 0
        Me.optImportFromOtherModelversion.TabStop = True
        Me.optImportFromOtherModelversion.Text = "Import computed DO from another model &version:"
        Me.optImportFromOtherModelversion.UseVisualStyleBackColor = True
        '
        'lstVersion
        '
        Me.lstVersion.FormattingEnabled = True
        Me.lstVersion.Location = New System.Drawing.Point(32, 35)
        Me.lstVersion.Name = "lstVersion"
        Me.lstVersion.Size = New System.Drawing.Size(330, 95)
        Me.lstVersion.TabIndex = 1
        '
        'optImportFromFile
        '
        Me.optImportFromFile.AutoSize = True
        Me.optImportFromFile.Location = New System.Drawing.Point(12, 142)
        Me.optImportFromFile.Name = "optImportFromFile"
        Me.optImportFromFile.Size = New System.Drawing.Size(235, 17)
        Me.optImportFromFile.TabIndex = 2
        Me.optImportFromFile.Text = "Import from a Natural DO &file (*.ndo):"
        Me.optImportFromFile.UseVisualStyleBackColor = True
        '
        'txtFilename
        '
        Me.txtFilename.Enabled = False
        Me.txtFilename.Location = New System.Drawing.Point(32, 165)
        Me.txtFilename.Name = "txtFilename"
        Me.txtFilename.Size = New System.Drawing.Size(298, 20)
        Me.txtFilename.TabIndex = 3
        '
        'btnBrowse
        '
        Me.btnBrowse.Enabled = False
        Me.btnBrowse.Location = New System.Drawing.Point(334, 163)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(28, 23)
        Me.btnBrowse.TabIndex = 4
        Me.btnBrowse.Text = "..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(176, 202)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(272, 202)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmImportDoStd
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(374, 242)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtFilename)
        Me.Controls.Add(Me.optImportFromFile)
        Me.Controls.Add(Me.lstVersion)
        Me.Controls.Add(Me.optImportFromOtherModelversion)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportDoStd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Natural DO Standards"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents optImportFromOtherModelversion As System.Windows.Forms.RadioButton
    Friend WithEvents lstVersion As System.Windows.Forms.ListBox
    Friend WithEvents optImportFromFile As System.Windows.Forms.RadioButton
    Friend WithEvents txtFilename As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class

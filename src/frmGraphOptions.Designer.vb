<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraphOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstDisplay = New System.Windows.Forms.CheckedListBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtFootnote = New System.Windows.Forms.TextBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnDefaults = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkX = New System.Windows.Forms.CheckBox()
        Me.txtMinX = New System.Windows.Forms.TextBox()
        Me.txtMaxY = New System.Windows.Forms.TextBox()
        Me.txtMaxX = New System.Windows.Forms.TextBox()
        Me.txtMinY = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkY = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDisplay
        '
        Me.lstDisplay.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDisplay.CheckOnClick = True
        Me.HelpProvider1.SetHelpString(Me.lstDisplay, "This is a list of all display options for the graphs in the model results form.")
        Me.lstDisplay.IntegralHeight = False
        Me.lstDisplay.Items.AddRange(New Object() {"Display computed data", "Display calibration data", "Display DO standards", "Label computed data points with reach number", "Label calibration data points with reach number", "Label DO standard points with reach number", "Label computed data points with reach name", "Label calibration data points with reach name", "Label DO standard points with reach name", "Label stream reaches at bottom of graph", "Label discharge reaches at bottom of graph", "Label intake reaches at bottom of graph", "Label tributary reaches at bottom of graph", "Label branch junctions at bottom of graph", "Label dams at bottom of graph", "Display flyover when mouse hovers over point", "Display symbols for computed data", "Colored graph background", "Monochrome series plots"})
        Me.lstDisplay.Location = New System.Drawing.Point(10, 20)
        Me.lstDisplay.Name = "lstDisplay"
        Me.HelpProvider1.SetShowHelp(Me.lstDisplay, True)
        Me.lstDisplay.Size = New System.Drawing.Size(331, 162)
        Me.lstDisplay.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel1)
        Me.HelpProvider1.SetHelpString(Me.GroupBox1, "These are used to control X- and Y-axis scaling options for all graphs.")
        Me.GroupBox1.Location = New System.Drawing.Point(10, 261)
        Me.GroupBox1.Name = "GroupBox1"
        Me.HelpProvider1.SetShowHelp(Me.GroupBox1, True)
        Me.GroupBox1.Size = New System.Drawing.Size(350, 118)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scale Options"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtFootnote)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 389)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(350, 88)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "&Footnote Text:"
        '
        'txtFootnote
        '
        Me.txtFootnote.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.txtFootnote, "This text is placed at the bottom-center of your graph.")
        Me.txtFootnote.Location = New System.Drawing.Point(10, 20)
        Me.txtFootnote.Multiline = True
        Me.txtFootnote.Name = "txtFootnote"
        Me.HelpProvider1.SetShowHelp(Me.txtFootnote, True)
        Me.txtFootnote.Size = New System.Drawing.Size(331, 59)
        Me.txtFootnote.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFootnote, "Note: press Cntl-Enter to force line break.")
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(173, 490)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(90, 28)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(269, 490)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lstDisplay)
        Me.GroupBox3.Controls.Add(Me.btnClear)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(350, 231)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "&Display Options:"
        '
        'btnClear
        '
        Me.btnClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnClear, "Restore all graph options to their program-default values.")
        Me.btnClear.Location = New System.Drawing.Point(245, 192)
        Me.btnClear.Name = "btnClear"
        Me.HelpProvider1.SetShowHelp(Me.btnClear, True)
        Me.btnClear.Size = New System.Drawing.Size(96, 29)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "&Clear All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnDefaults
        '
        Me.btnDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HelpProvider1.SetHelpString(Me.btnDefaults, "Restore all graph options to their program-default values.")
        Me.btnDefaults.Location = New System.Drawing.Point(10, 490)
        Me.btnDefaults.Name = "btnDefaults"
        Me.HelpProvider1.SetShowHelp(Me.btnDefaults, True)
        Me.btnDefaults.Size = New System.Drawing.Size(124, 28)
        Me.btnDefaults.TabIndex = 3
        Me.btnDefaults.Text = "&Reset to Defaults"
        Me.btnDefaults.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkX, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMinX, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMaxY, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMaxX, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtMinY, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.chkY, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(30, 0, 30, 0)
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(344, 96)
        Me.TableLayoutPanel1.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(60, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Auto"
        '
        'chkX
        '
        Me.chkX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkX.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkX, "Check this to activate automatic scaling for this axis.")
        Me.chkX.Location = New System.Drawing.Point(45, 38)
        Me.chkX.Name = "chkX"
        Me.HelpProvider1.SetShowHelp(Me.chkX, True)
        Me.chkX.Size = New System.Drawing.Size(63, 19)
        Me.chkX.TabIndex = 4
        Me.chkX.Text = "&X-Axis:"
        '
        'txtMinX
        '
        Me.txtMinX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.txtMinX, "If auto scaling is not selected, you can enter the minimum value for this axis.")
        Me.txtMinX.Location = New System.Drawing.Point(130, 36)
        Me.txtMinX.Name = "txtMinX"
        Me.HelpProvider1.SetShowHelp(Me.txtMinX, True)
        Me.txtMinX.Size = New System.Drawing.Size(81, 23)
        Me.txtMinX.TabIndex = 5
        Me.txtMinX.Text = "txtMinX"
        '
        'txtMaxY
        '
        Me.txtMaxY.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.txtMaxY, "If auto scaling is not selected, you can enter the maximum value for this axis.")
        Me.txtMaxY.Location = New System.Drawing.Point(225, 68)
        Me.txtMaxY.Name = "txtMaxY"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxY, True)
        Me.txtMaxY.Size = New System.Drawing.Size(81, 23)
        Me.txtMaxY.TabIndex = 10
        Me.txtMaxY.Text = "txtMaxY"
        '
        'txtMaxX
        '
        Me.txtMaxX.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.txtMaxX, "If auto scaling is not selected, you can enter the maximum value for this axis.")
        Me.txtMaxX.Location = New System.Drawing.Point(225, 36)
        Me.txtMaxX.Name = "txtMaxX"
        Me.HelpProvider1.SetShowHelp(Me.txtMaxX, True)
        Me.txtMaxX.Size = New System.Drawing.Size(81, 23)
        Me.txtMaxX.TabIndex = 6
        Me.txtMaxX.Text = "txtMaxX"
        '
        'txtMinY
        '
        Me.txtMinY.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.HelpProvider1.SetHelpString(Me.txtMinY, "If auto scaling is not selected, you can enter the minimum value for this axis.")
        Me.txtMinY.Location = New System.Drawing.Point(130, 68)
        Me.txtMinY.Name = "txtMinY"
        Me.HelpProvider1.SetShowHelp(Me.txtMinY, True)
        Me.txtMinY.Size = New System.Drawing.Size(81, 23)
        Me.txtMinY.TabIndex = 9
        Me.txtMinY.Text = "txtMinY"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(141, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Minimum"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(235, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(62, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Maximum"
        '
        'chkY
        '
        Me.chkY.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkY.AutoSize = True
        Me.HelpProvider1.SetHelpString(Me.chkY, "Check this to activate automatic scaling for this axis.")
        Me.chkY.Location = New System.Drawing.Point(45, 70)
        Me.chkY.Name = "chkY"
        Me.HelpProvider1.SetShowHelp(Me.chkY, True)
        Me.chkY.Size = New System.Drawing.Size(63, 19)
        Me.chkY.TabIndex = 8
        Me.chkY.Text = "&Y-Axis:"
        '
        'frmGraphOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(370, 527)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDefaults)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGraphOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Graph Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtFootnote As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents lstDisplay As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents chkX As CheckBox
    Friend WithEvents txtMinX As TextBox
    Friend WithEvents txtMaxY As TextBox
    Friend WithEvents txtMaxX As TextBox
    Friend WithEvents txtMinY As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents chkY As CheckBox
    Friend WithEvents btnClear As Button
End Class

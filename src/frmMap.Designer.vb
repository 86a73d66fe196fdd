<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMap))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lbl1 = New System.Windows.Forms.LinkLabel()
        Me.lbl2 = New System.Windows.Forms.LinkLabel()
        Me.lbl3 = New System.Windows.Forms.LinkLabel()
        Me.lbl4 = New System.Windows.Forms.LinkLabel()
        Me.lbl5 = New System.Windows.Forms.LinkLabel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.HelpProvider1.SetHelpString(Me.PictureBox1, "Please click on the ""hotlink"" item associated with the desired physiographic region. When you do so,  the form will automatically close and the selected region will be entered into the Dosag editor.")
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.HelpProvider1.SetShowHelp(Me.PictureBox1, True)
        Me.PictureBox1.Size = New System.Drawing.Size(524, 506)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.BackColor = System.Drawing.SystemColors.Info
        Me.lbl1.Location = New System.Drawing.Point(323, 382)
        Me.lbl1.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Padding = New System.Windows.Forms.Padding(3)
        Me.lbl1.Size = New System.Drawing.Size(170, 21)
        Me.lbl1.TabIndex = 4
        Me.lbl1.TabStop = True
        Me.lbl1.Text = "1 - Atlantic Coastal Flatwoods"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.BackColor = System.Drawing.SystemColors.Info
        Me.lbl2.Location = New System.Drawing.Point(179, 310)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Padding = New System.Windows.Forms.Padding(3)
        Me.lbl2.Size = New System.Drawing.Size(149, 21)
        Me.lbl2.TabIndex = 3
        Me.lbl2.TabStop = True
        Me.lbl2.Text = "2 - Southern Coastal Plain"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.BackColor = System.Drawing.SystemColors.Info
        Me.lbl3.Location = New System.Drawing.Point(164, 245)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Padding = New System.Windows.Forms.Padding(3)
        Me.lbl3.Size = New System.Drawing.Size(82, 21)
        Me.lbl3.TabIndex = 2
        Me.lbl3.TabStop = True
        Me.lbl3.Text = "3 - Sand Hills"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.BackColor = System.Drawing.SystemColors.Info
        Me.lbl4.Location = New System.Drawing.Point(134, 143)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Padding = New System.Windows.Forms.Padding(3)
        Me.lbl4.Size = New System.Drawing.Size(133, 21)
        Me.lbl4.TabIndex = 1
        Me.lbl4.TabStop = True
        Me.lbl4.Text = "4 - Southern Piedmont"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.BackColor = System.Drawing.SystemColors.Info
        Me.lbl5.Location = New System.Drawing.Point(31, 20)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Padding = New System.Windows.Forms.Padding(3)
        Me.lbl5.Size = New System.Drawing.Size(168, 21)
        Me.lbl5.TabIndex = 0
        Me.lbl5.TabStop = True
        Me.lbl5.Text = "5 - Blue Ridge, Ridge && Valley"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(445, 517)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(90, 28)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmMap
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 16)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(546, 551)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMap"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Georgia Soil Provinces"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbl1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl4 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lbl5 As System.Windows.Forms.LinkLabel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
End Class

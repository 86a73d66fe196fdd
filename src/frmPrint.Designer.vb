<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrint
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
        Me.components = New System.ComponentModel.Container()
        Me.fgPrint = New SolleMex.MyFlexGrid()
        Me.PrintDoc = New System.Drawing.Printing.PrintDocument()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fgPrint
        '
        Me.fgPrint.AllowEditing = False
        Me.fgPrint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.fgPrint.Location = New System.Drawing.Point(0, 0)
        Me.fgPrint.Name = "fgPrint"
        Me.fgPrint.Size = New System.Drawing.Size(784, 561)
        Me.fgPrint.TabIndex = 0
        '
        'PrintDoc
        '
        Me.PrintDoc.DocumentName = "SolleMex Report"
        '
        'dlgSave
        '
        Me.dlgSave.OverwritePrompt = True
        '
        'dlgPrint
        '
        Me.dlgPrint.Document = Me.PrintDoc
        Me.dlgPrint.UseEXDialog = True
        '
        'frmPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.fgPrint)
        Me.Name = "frmPrint"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report"
        CType(Me.fgPrint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fgPrint As SolleMex.MyFlexGrid
    Friend WithEvents PrintDoc As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
End Class

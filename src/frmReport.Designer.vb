Partial Class frmReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents msFileClose As ToolStripMenuItem
    Friend WithEvents msReportCalculated As ToolStripMenuItem
    Friend WithEvents msReportWastewater As ToolStripMenuItem
    Friend WithEvents msReportProcessed As ToolStripMenuItem
    Friend WithEvents msReportDOSummary As ToolStripMenuItem
    Friend WithEvents msReportDecayRates As ToolStripMenuItem
    Friend WithEvents msReportReaeration As ToolStripMenuItem
    Friend WithEvents msReportDODeficit As ToolStripMenuItem
    Friend WithEvents msReportAmmonia As ToolStripMenuItem
    Friend WithEvents msReportCustom As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripSeparator
    Friend WithEvents msReportMultiple As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents msReportOptions As ToolStripMenuItem
    Friend WithEvents msHelpWhatsThis As ToolStripMenuItem
    Friend WithEvents tsBtnClose As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsBtnSave As ToolStripButton
    Friend WithEvents tsBtnExcel As ToolStripButton
    Friend WithEvents tsBtnPreview As ToolStripButton
    Friend WithEvents tsBtnPrint As ToolStripButton
    Friend WithEvents tsBtnMult As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsBtnHelp As ToolStripButton
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboCategoryTable As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents fgSummary As MyFlexGrid
    Friend WithEvents fgDetails As MyFlexGrid
    Friend WithEvents cboCategoryGraph As ComboBox
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents mnuPopup As ContextMenuStrip
    Friend WithEvents mnuCopy As ToolStripMenuItem
    Friend WithEvents mnuPrint As ToolStripMenuItem
    Friend WithEvents mnuGraphOptions As ToolStripMenuItem
    Friend WithEvents mnuReturn As ToolStripMenuItem
    Friend WithEvents mnuShowGraph As ToolStripMenuItem
    Friend WithEvents chkCalData As CheckBox
    Friend WithEvents chkReachNumbers As CheckBox
    Friend WithEvents btnOptions As Button
    Friend WithEvents TabMain As TabControl
    Friend WithEvents cboCategoryCal As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents lblBranch As Label
    Friend WithEvents cboBranch As ComboBox
End Class

Public Partial Class frmReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkStdData As System.Windows.Forms.CheckBox
    Friend WithEvents lstVariables As System.Windows.Forms.CheckedListBox
    Friend WithEvents frameVariables As System.Windows.Forms.GroupBox
    Friend WithEvents btnVarAll As System.Windows.Forms.Button
    Friend WithEvents btnVarNone As System.Windows.Forms.Button
    Friend WithEvents fgPartition As MyFlexGrid
    Friend WithEvents cboCategoryPart As System.Windows.Forms.ComboBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents chtPartition As C1.Win.Chart.FlexChart
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents fgCalibration As MyFlexGrid
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents chtCalibration As C1.Win.Chart.FlexChart
    Friend WithEvents chtData As C1.Win.Chart.FlexChart
    Friend WithEvents optTwoSeriesCal As System.Windows.Forms.RadioButton
    Friend WithEvents optDifferencesCal As System.Windows.Forms.RadioButton
    Friend WithEvents btnOptionsCal As System.Windows.Forms.Button
    Friend WithEvents btnOptionsPart As System.Windows.Forms.Button
    Friend WithEvents optTwoSeriesPart As System.Windows.Forms.RadioButton
    Friend WithEvents optDifferencesPart As System.Windows.Forms.RadioButton
    Friend WithEvents TabCal As System.Windows.Forms.TabControl
    Friend WithEvents TabPart As System.Windows.Forms.TabControl
    Friend WithEvents mnuExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblThisVersion As System.Windows.Forms.Label
    Friend WithEvents cboVersion2 As System.Windows.Forms.ComboBox
    Friend WithEvents optRegressionCal As System.Windows.Forms.RadioButton
    Friend WithEvents optRegressionPart As System.Windows.Forms.RadioButton
    Friend WithEvents chkLegend As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegendCal As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegendPart As System.Windows.Forms.CheckBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusBarPanelText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusBarPanelProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents HelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents txtErrors As System.Windows.Forms.TextBox
    Friend WithEvents tpDOSummary As System.Windows.Forms.TabPage
    Friend WithEvents tpGraphs As System.Windows.Forms.TabPage
    Friend WithEvents tpComputedResults As System.Windows.Forms.TabPage
    Friend WithEvents tpCalibration As System.Windows.Forms.TabPage
    Friend WithEvents tpPartitions As System.Windows.Forms.TabPage
    Friend WithEvents tpErrors As System.Windows.Forms.TabPage
End Class

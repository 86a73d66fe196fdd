Option Explicit On

''' <summary>
''' Asks where frmReport's output goes and which of its tables and graphs it holds.
''' </summary>
Public Class frmPrintOptions

    ''' <summary>The current view is a table (False: a graph).</summary>
    Public IsGrid As Boolean = True
    ''' <summary>Caption of the tab now shown.</summary>
    Public TabName As String = ""

    ''' <summary>
    ''' The destination: set by the caller before the dialog, read back after it.
    ''' </summary>
    Public Property OutputTo As enumOutput
        Get
            If optPrint.Checked Then Return enumOutput.outputPrint
            If optPrinter.Checked Then Return enumOutput.outputPrinter
            If optFile.Checked Then Return enumOutput.outputFile
            If optExcel.Checked Then Return enumOutput.outputExcel
            Return enumOutput.outputPreview
        End Get
        Set(ByVal value As enumOutput)
            optPrint.Checked = (value = enumOutput.outputPrint)
            optPrinter.Checked = (value = enumOutput.outputPrinter)
            optFile.Checked = (value = enumOutput.outputFile)
            optExcel.Checked = (value = enumOutput.outputExcel)
            optPreview.Checked = Not (optPrint.Checked Or optPrinter.Checked Or optFile.Checked Or optExcel.Checked)
        End Set
    End Property

    Private Sub frmPrintOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The captions name what is shown: a table or a graph, and the tab.
        optThisGrid.Text = IIf(IsGrid, "&Current table only", "&Current graph only")
        If TabName <> "" Then optThisTab.Text = "All categories of the " & TabName.Replace("&", "") & " &tab"
        chkAllGraphs.Enabled = optAllTabs.Checked
    End Sub

    Private Sub optAllTabs_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optAllTabs.CheckedChanged
        chkAllGraphs.Enabled = optAllTabs.Checked
    End Sub

End Class

Option Explicit On

''' <summary>
''' Lets the user check several reports, combine them into one document and choose where they go.
''' The caller fills lstReports and reads the checked items.
''' </summary>
Public Class frmMultipleReports

    ''' <summary>
    ''' The destination chosen on the form (print preview unless changed).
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

End Class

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
            Return enumOutput.outputPreview
        End Get
        Set(ByVal value As enumOutput)
        End Set
    End Property

End Class

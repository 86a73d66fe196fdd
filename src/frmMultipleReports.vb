Option Explicit On

''' <summary>
''' Lets the user check several reports, combine them into one document and choose where they go.
''' </summary>
Public Class frmMultipleReports

    ''' <summary>
    ''' The destination chosen on the form.
    ''' </summary>
    Public Property OutputTo As enumOutput
        Get
            Return enumOutput.outputPreview
        End Get
        Set(ByVal value As enumOutput)
        End Set
    End Property

End Class

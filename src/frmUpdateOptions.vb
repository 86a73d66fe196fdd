''' <summary>
''' Declares the class frmUpdateOptions, which defines no members or event handlers.
''' </summary>
Public Class frmUpdateOptions

End Class

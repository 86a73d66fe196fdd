Option Strict Off
Option Explicit On

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Private Sub HideChart()
    End Sub

End Class

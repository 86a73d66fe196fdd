Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

   Private Sub RunModel(ByVal A As Boolean)
   End Sub

   Private Sub ShowPartition()
   End Sub

End Class

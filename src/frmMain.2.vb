Option Explicit On
Imports System.Drawing.Drawing2D
Imports C1.Win.FlexGrid
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Properties"

#End Region

End Class

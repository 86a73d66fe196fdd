#Region "Imports"

Imports SolleMex.Extensions
Imports C1.Win.FlexGrid

#End Region ' Imports

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "MyFlexGrid Declarations - Designer"

#End Region

#Region "Form-Level Variable Declarations"

#End Region ' Form-Level Variable Declarations

#Region "Properties"

#End Region

End Class

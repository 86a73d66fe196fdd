Option Explicit On

Imports C1.Win.Chart.Annotation

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Model structure"

    '-------------------------------------------------------------------------------------------------------------
    '   Subroutine	: CheckModel()
    '   Purpose     : Checks the model structure and shows the green or red light
    '-------------------------------------------------------------------------------------------------------------
    Private Sub CheckModel()
    End Sub

    Private Sub AddBranch(ByVal DSReach As Integer)
    End Sub

    Private Sub DeleteBranch(ByVal Branch As Integer)
    End Sub

    Private Sub InsertReach(ByVal Reach As Integer, ByVal After As Boolean, ByVal Count As Integer)
    End Sub

    Private Sub DeleteReach(ByVal Reach As Integer)
    End Sub

#End Region

#Region "Branch data"

    Private Sub LoadTrib_HWCat(ByVal IsTrib As Boolean)
    End Sub

    Private Sub SaveTrib_HWCat(ByVal IsTrib As Boolean, ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
    End Sub

    Private Sub LoadCalCat()
    End Sub

#End Region

End Class

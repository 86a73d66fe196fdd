Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private WithEvents Updates As New clsUpdates("SolleMex", "www.updates.example/Download")
    Private ShutdownCommandline As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
End Class

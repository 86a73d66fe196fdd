Public Class clsUpdates

    Public Event Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal Text As String)
    Public Event ProgressComplete()

    Public Sub New(ByVal AppName As String, ByVal UpdateUrl As String)
    End Sub

    Public Function UpdatesInstalled(ByVal Location As String, ByVal Interactive As Boolean, ByRef ShutdownCommandline As String) As Boolean
        Return False
    End Function

End Class

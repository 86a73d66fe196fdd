Option Strict Off
Option Explicit On

Partial Public Class frmMain

#Region "File and Model commands"

    ''' <summary>
    ''' Starts a new project holding one new model version.
    ''' </summary>
    Private Sub NewFile()
    End Sub

    ''' <summary>
    ''' Builds a new model and shows it for editing.
    ''' </summary>
    Private Sub BuildModel()
    End Sub

    ''' <summary>
    ''' Asks for a project file and opens it.
    ''' </summary>
    Private Sub OpenFile()
    End Sub

    ''' <summary>
    ''' Reads a project file into modDosag. Returns False on a bad file.
    ''' </summary>
    Private Function ReadProject(ByVal FileName As String, ByVal A As Boolean, ByVal B As Boolean, ByRef Version As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Saves the project to its file, or asks for a name when it has none.
    ''' </summary>
    Private Sub SaveFile()
    End Sub

    ''' <summary>
    ''' Saves the project under a new name.
    ''' </summary>
    Private Sub SaveFileAs()
    End Sub

    ''' <summary>
    ''' Closes the project and returns to the startup screen.
    ''' </summary>
    Private Sub CloseFile()
    End Sub

    ''' <summary>
    ''' Appends the branches and reaches of a second model file to the current model.
    ''' </summary>
    Private Sub JoinFile()
    End Sub

    ''' <summary>
    ''' Asks to save a modified project. Returns False when the user cancels.
    ''' </summary>
    Private Function SaveIfModified() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Fills the main window's controls from ThisProject.ProjectData (the counterpart of SaveForm).
    ''' </summary>
    Private Sub LoadForm(ByVal A As Boolean)
    End Sub

    ''' <summary>
    ''' Enables the menu items and toolbar buttons that need an open project.
    ''' </summary>
    Private Sub EnableMenus(ByVal Enable As Boolean)
    End Sub

    ''' <summary>
    ''' Resets the current model's settings to their defaults.
    ''' </summary>
    Private Sub ModelDefaults()
    End Sub

#End Region

End Class

Option Explicit On

''' <summary>
''' The state of the program: the open project file, its model versions and the help documents.
''' </summary>
Module modDosag

    ''' <summary>
    ''' The model version shown in frmMain, one of Project(0 to NumProjects - 1).
    ''' </summary>
    Friend ThisProject As New clsProject
    ''' <summary>
    ''' All model versions of the open project file, 0-based.
    ''' </summary>
    Friend Project() As clsProject = {ThisProject}
    Friend NumProjects As Integer = 1

    ''' <summary>
    ''' The project's list of other files (lvFileList). 1-based: slot 0 is never used.
    ''' </summary>
    Friend NumOtherProjectFiles As Integer
    Friend OtherProjectFiles() As String = {""}

    ''' <summary>
    ''' Path of the open project file; "" while no project is open, and frmMain's NewProjectFile for
    ''' a new project until it is saved.
    ''' </summary>
    Friend FileName As String = ""

    ' The help documents are kept beside the program.
    Friend HelpFile As String = IO.Path.Combine(Application.StartupPath, "SolleMex.chm")
    Friend ManualFile As String = IO.Path.Combine(Application.StartupPath, "SolleMex Procedures Manual.pdf")
    Friend ManualFileNH3 As String = IO.Path.Combine(Application.StartupPath, "EPA 1999 Ammonia Criteria.pdf")
    Friend IntroductionFile As String = IO.Path.Combine(Application.StartupPath, "Introduction to SolleMex.pdf")
    Friend VersionFile As String = IO.Path.Combine(Application.StartupPath, "Version History.txt")

    ''' <summary>
    ''' frmMain's icon, set when frmMain loads, for the other forms.
    ''' </summary>
    Friend AppIcon As Icon

End Module

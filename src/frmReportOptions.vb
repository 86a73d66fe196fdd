Option Explicit On

''' <summary>
''' Edits the four report headings and the linked flag of modDosag.ThisProject.ProjectData.
''' </summary>
Public Class frmReportOptions

End Class

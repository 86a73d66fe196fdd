Option Explicit On

''' <summary>
''' Edits the four report headings and the linked flag of modDosag.ThisProject.ProjectData, and
''' the DOSAG\Reports settings BuildReport reads: whether headings and notes are printed.
''' </summary>
Public Class frmReportOptions

    ' The headings as edited; while the linked box is checked the text boxes show the model
    ' description instead.
    Private Headings(3) As String

    Private Sub frmReportOptions_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        With modDosag.ThisProject.ProjectData
            For i As Integer = 0 To 3
                Headings(i) = .ReportHeading(i)
            Next
            chkLinked.Checked = .ReportHeadingLinked
        End With
        ShowHeadings()
        chkPrintHeader.Checked = CBool(GetSetting("DOSAG", "Reports", "Print Header", CStr(True)))
        chkPrintFooter.Checked = CBool(GetSetting("DOSAG", "Reports", "Print Footer", CStr(True)))
    End Sub

    Private Sub chkLinked_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLinked.CheckedChanged
        If chkLinked.Checked Then
            ' Keep what was typed, for when the box is cleared again.
            For i As Integer = 0 To 3
                If txtHeading(i).Enabled Then Headings(i) = txtHeading(i).Text
            Next
        End If
        ShowHeadings()
    End Sub

    Private Sub ShowHeadings()
        For i As Integer = 0 To 3
            txtHeading(i).Text = IIf(chkLinked.Checked, modDosag.ThisProject.ProjectData.Description(i), Headings(i))
            txtHeading(i).Enabled = Not chkLinked.Checked
        Next
    End Sub

    Private Function txtHeading(ByVal i As Integer) As TextBox
        Return Choose(i + 1, txtHeading0, txtHeading1, txtHeading2, txtHeading3)
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        With modDosag.ThisProject.ProjectData
            .ReportHeadingLinked = chkLinked.Checked
            For i As Integer = 0 To 3
                If Not chkLinked.Checked Then Headings(i) = txtHeading(i).Text
                .ReportHeading(i) = Headings(i)
            Next
            ' The headings are saved in the project file.
            .Modified = True
        End With
        SaveSetting("DOSAG", "Reports", "Print Header", CStr(chkPrintHeader.Checked))
        SaveSetting("DOSAG", "Reports", "Print Footer", CStr(chkPrintFooter.Checked))
    End Sub

End Class

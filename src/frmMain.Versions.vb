Option Strict Off
Option Explicit On

Partial Public Class frmMain

#Region "Version commands"

    ' The model versions of the project are Project(0 to NumProjects - 1), written one after
    ' another in the project file in that order. cboVersion lists their names in the same order and
    ' ThisProject is the one shown.

    Private Sub cboVersion_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVersion.SelectedIndexChanged
        ' Clearing the list selects nothing.
        If cboVersion.SelectedIndex < 0 Then Exit Sub
        ' Rebuilding the list selects the version shown again, which is not reloaded.
        If Project(cboVersion.SelectedIndex) IsNot ThisProject Then
            ' The form goes into the version still shown. (Here rather than on a click of the box:
            ' Mono raises no Click for it, and the keys change the version without one.)
            SaveForm()
            ThisProject = Project(cboVersion.SelectedIndex)
            LoadForm(False)
        End If
        lblVersion.Text = "Model Version (" & cboVersion.SelectedIndex + 1 & "/" & NumProjects & "):"
    End Sub

    ''' <summary>
    ''' After a change to Project(): rebuilds the version box, shows Project(Version) and marks the
    ''' project modified.
    ''' </summary>
    Private Sub VersionsChanged(ByVal Version As Integer)
        NumProjects = Project.Length
        cboVersion.Items.Clear()
        For i As Integer = 0 To NumProjects - 1
            cboVersion.Items.Add(Project(i).ProjectData.Name)
        Next
        cboVersion.SelectedIndex = Version
        ThisProject.ProjectData.Modified = True
    End Sub

    ''' <summary>
    ''' Lists the versions in frmVersions, those in Checked checked, and returns the indices in
    ''' Project() of the versions checked, in the order shown; with Checks = -1 (Change Order) of all
    ''' versions in their new order. Returns Nothing when the user cancels. Checks is the number of
    ''' versions to check, or 0 for one or more.
    ''' </summary>
    Private Function ChooseVersions(ByVal Title As String, ByVal Prompt As String, ByVal Checks As Integer, ByVal ParamArray Checked() As Integer) As List(Of Integer)
        ' The names in the list include an edit of the name still in the form.
        SaveForm()
        Using frm As New frmVersions
            frm.Text = Title
            frm.lblPrompt.Text = Prompt
            frm.Checks = Checks
            frm.btnUp.Visible = (Checks < 0)
            frm.btnDown.Visible = (Checks < 0)
            ' Mono's CheckedListBox checks equal items together, so each name goes in with its index.
            frm.clbVersions.DisplayMember = "Value"
            For i As Integer = 0 To NumProjects - 1
                frm.clbVersions.Items.Add(New KeyValuePair(Of Integer, String)(i, Project(i).ProjectData.Name), Checked.Contains(i))
                frm.Order.Add(i)
            Next
            If frm.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
            If Checks < 0 Then Return frm.Order
            Return frm.clbVersions.CheckedIndices.Cast(Of Integer).Select(Function(i) frm.Order(i)).ToList
        End Using
    End Function

    Private Sub msVersionNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionNew.Click
        Dim Name As String = InputBox("Name of the new version:", "Create New Version", txtProjName.Text & " (copy)")

        ' Cancel gives an empty name.
        If Name.Trim <> "" Then NewVersion(Name)
    End Sub

    ''' <summary>
    ''' Adds a copy of the version shown, with its previous-run data, under the name Name, and shows
    ''' it.
    ''' </summary>
    Friend Sub NewVersion(ByVal Name As String)
        ' A new clsProject clears the project's other files, which SaveForm takes back from the list.
        Dim Version As New clsProject

        SaveForm()
        With Version
            .ProjectData = ThisProject.ProjectData.Copy
            .ProjectData.Name = Name
            .LastProjectData = ThisProject.LastProjectData.Copy
            .RunProjectData = ThisProject.RunProjectData
            .NumPriorRuns = ThisProject.NumPriorRuns
        End With
        Project = Project.Concat({Version}).ToArray
        VersionsChanged(Project.Length - 1)
    End Sub

    Private Sub msVersionRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionRemove.Click
        If NumProjects = 1 Then
            MessageBox.Show("The model has only one version, which cannot be removed.", "Remove Version", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim Chosen As List(Of Integer) = ChooseVersions("Remove Version", "Check the version to remove:", 1)
        If Chosen Is Nothing Then Exit Sub
        If MessageBox.Show("Permanently remove the version """ & Project(Chosen(0)).ProjectData.Name & """?", "Remove Version", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            RemoveVersion(Chosen(0))
        End If
    End Sub

    ''' <summary>
    ''' Removes Project(Version). The version shown stays; if it is the one removed, the version
    ''' taking its place in the list (or the last one) is shown.
    ''' </summary>
    Friend Sub RemoveVersion(ByVal Version As Integer)
        Dim Versions As List(Of clsProject) = Project.ToList

        Versions.RemoveAt(Version)
        Project = Versions.ToArray
        If Versions.Contains(ThisProject) Then Version = Versions.IndexOf(ThisProject)
        VersionsChanged(Math.Min(Version, Project.Length - 1))
    End Sub

    Private Sub msVersionOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionOrder.Click
        Dim Order As List(Of Integer) = ChooseVersions("Change Order", "Select a version and move it with Up or Down:", -1)
        Dim Versions() As clsProject = Project

        ' Cancel, or the same order, changes nothing.
        If Order Is Nothing OrElse Order.SequenceEqual(Enumerable.Range(0, NumProjects)) Then Exit Sub
        Project = Order.Select(Function(i) Versions(i)).ToArray
        VersionsChanged(Array.IndexOf(Project, ThisProject))
    End Sub

    Private Sub msVersionCompare_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionCompare.Click
        Dim Chosen As List(Of Integer) = ChooseVersions("Compare Versions", "Check the two versions to compare:", 2, cboVersion.SelectedIndex)

        If Chosen Is Nothing Then Exit Sub
        Using frm As New Form With {.Text = "Compare Versions", .Icon = AppIcon, .ShowInTaskbar = False, .Size = New Size(760, 480), .StartPosition = FormStartPosition.CenterParent}
            frm.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill,
                             .Font = New Font(FontFamily.GenericMonospace, 9), .Text = CompareVersions(Chosen(0), Chosen(1))})
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' Lists the model settings and inputs that differ between Project(A) and Project(B), one line
    ''' each: the setting, branch or reach and column, then the value in A and the value in B.
    ''' </summary>
    Friend Function CompareVersions(ByVal A As Integer, ByVal B As Integer) As String
        Dim Fields() As Dictionary(Of String, String()) = {VersionFields(Project(A)), VersionFields(Project(B))}
        Dim Text As String = ""

        For Each Key As String In Fields(0).Keys.Union(Fields(1).Keys)
            Dim Name As String = ""
            Dim Values() As String = {"(none)", "(none)"}
            ' The name is A's when both have the value.
            For v As Integer = 1 To 0 Step -1
                If Fields(v).ContainsKey(Key) Then
                    Name = Fields(v)(Key)(0)
                    Values(v) = Fields(v)(Key)(1)
                End If
            Next
            If Values(0) <> Values(1) Then Text &= Name & ":  " & Values(0) & "  |  " & Values(1) & vbCrLf
        Next
        Return Project(A).ProjectData.Name & "  |  " & Project(B).ProjectData.Name & vbCrLf & vbCrLf & IIf(Text = "", "No differences.", Text)
    End Function

    ''' <summary>
    ''' Returns the values of a version as WriteModelData writes them, each as {name, value} by a key
    ''' that is the same in every version: the lines of a single text (descriptions, titles, table
    ''' headers) and the labelled lines (values, " = label") are keyed by their count, and each value
    ''' of a table row by the row's table, its first field and its column.
    ''' </summary>
    Private Function VersionFields(ByVal Version As clsProject) As Dictionary(Of String, String())
        Dim Fields As New Dictionary(Of String, String())
        Dim TempFile As String = IO.Path.GetTempFileName
        Dim fil As Integer = FreeFile()
        Dim Modified As Boolean = Version.ProjectData.Modified
        Dim Header() As String = {""}
        Dim Texts, Labels As Integer

        FileOpen(fil, TempFile, OpenMode.Output)
        Version.WriteModelData(fil)
        FileClose(fil)
        ' Writing marks the version saved, which it is not.
        Version.ProjectData.Modified = Modified
        Using Parser As New FileIO.TextFieldParser(TempFile)
            Parser.SetDelimiters(",")
            Parser.HasFieldsEnclosedInQuotes = True
            Do Until Parser.EndOfData
                Dim Line() As String = Parser.ReadFields
                Dim Label As Integer = Array.FindIndex(Line, Function(f) f.StartsWith("= "))
                If Line.Length = 1 Then
                    Texts += 1
                    Fields("T" & Texts) = {"Text", Line(0)}
                    Header = Line(0).Split(","c)
                ElseIf Label >= 0 Then
                    Labels += 1
                    Fields("L" & Labels) = {Line(Label).Substring(2), String.Join(", ", Line.Where(Function(f, i) i <> Label))}
                Else
                    ' A table row, under the last single text as its header: "Reach No. 5, Length".
                    For j As Integer = 1 To Line.Length - 1
                        Fields("T" & Texts & "|" & Line(0) & "|" & j) = {If(Line(0) Like "No. *" Or Line(0) Like "EOM*", Header(0).Split(" "c)(0) & " ", "") & Line(0).TrimEnd(":"c) &
                            If(Header.Length = Line.Length, ", " & Header(j).Trim, If(Line.Length > 2, ", value " & j, "")), Line(j)}
                    Next
                End If
            Loop
        End Using
        IO.File.Delete(TempFile)
        Return Fields
    End Function

    Private Sub msVersionAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionAdd.Click
        With OpenFileDialog
            .Filter = ProjectFilter
            .Multiselect = False
            .CheckFileExists = True
            .FileName = ""
            If .ShowDialog(Me) = DialogResult.OK Then AddVersions(.FileName)
        End With
    End Sub

    ''' <summary>
    ''' Adds the versions of the project file AddFileName to the project and shows the first of them.
    ''' </summary>
    Friend Sub AddVersions(ByVal AddFileName As String)
        Dim Versions() As clsProject = Project
        Dim Shown As clsProject = ThisProject
        Dim ProjectFile As String = FileName
        Dim Version As Integer

        SaveForm()
        Dim NumFiles As Integer = NumOtherProjectFiles
        Dim Files() As String = OtherProjectFiles
        ' ReadProject puts the file's versions, file name and other files in place of the
        ' project's, which are put back with the versions read added. On a read error it has shown
        ' the message and left the versions as they were.
        If Not ReadProject(AddFileName, False, False, Version) Then Exit Sub
        Project = Versions.Concat(Project).ToArray
        ThisProject = Shown
        FileName = ProjectFile
        NumOtherProjectFiles = NumFiles
        OtherProjectFiles = Files
        VersionsChanged(Versions.Length)
    End Sub

    Private Sub msVersionSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles msVersionSave.Click
        Dim Chosen As List(Of Integer) = ChooseVersions("Save to New Sag File", "Check the versions to save:", 0, cboVersion.SelectedIndex)

        If Chosen Is Nothing Then Exit Sub
        With SaveFileDialog
            .Filter = ProjectFilter
            .FilterIndex = 1
            .DefaultExt = "sag"
            .FileName = ""
            If .ShowDialog(Me) = DialogResult.OK Then SaveVersions(.FileName, Chosen)
        End With
    End Sub

    ''' <summary>
    ''' Writes the versions Project(i), i in Versions, with the project's other files to a new
    ''' project file SaveFileName. The open project stays as it was.
    ''' </summary>
    Friend Sub SaveVersions(ByVal SaveFileName As String, ByVal Versions As List(Of Integer))
        Dim AllVersions() As clsProject = Project
        Dim ProjectFile As String = FileName
        ' Writing marks the versions saved, but not in their own project file.
        Dim Modified() As Boolean = Project.Select(Function(p) p.ProjectData.Modified).ToArray

        SaveForm()
        Project = Versions.Select(Function(i) AllVersions(i)).ToArray
        NumProjects = Project.Length
        FileName = SaveFileName
        WriteProject(False)
        Project = AllVersions
        NumProjects = Project.Length
        FileName = ProjectFile
        For i As Integer = 0 To NumProjects - 1
            Project(i).ProjectData.Modified = Modified(i)
        Next
    End Sub

#End Region

End Class

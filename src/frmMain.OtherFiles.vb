' Keeps a list view of extra files attached to the project; files arrive by drag-and-drop or an
' open dialog, and can be removed, opened with their associated program, or shown in four views.
' Each item's Tag holds the full path, and its text is either the bare file name or the full path,
' depending on the view. Two image lists, large and small, are kept parallel to the items, so the
' item at position n uses image n in each. Toolbar buttons, menu items, double-click and Enter all
' route into the same add, remove and open methods, and adding and removing mark the project as
' modified.
Option Explicit On

Imports System.ComponentModel
Imports System.IO
Imports SolleMex.ExtractIcon
Imports C1.Win.FlexGrid

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	Private u As Integer


#Region "Other Files"

	Private Sub lvFileList_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvFileList.DragEnter
		e.Effect = DragDropEffects.Copy
	End Sub

	''' <summary>
	''' Only file-list drops are handled; any other data is ignored, even though DragEnter always
	''' shows the copy cursor.
	''' </summary>
	Private Sub lvFileList_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvFileList.DragDrop
		If e.Data.GetDataPresent(DataFormats.FileDrop) Then
			Dim strFiles() As String
			strFiles = e.Data.GetData(DataFormats.FileDrop)
			Try
				For i As Integer = 0 To UBound(strFiles)
					AddOtherFile(strFiles(i))
				Next
				ThisProject.ProjectData.Modified = True
			Catch ex As Exception
				MessageBox.Show(ex.Message)
			End Try
		End If
	End Sub

	Private Sub AddOtherFiles()
		With OpenFileDialog
			.Filter = "All files (*.*)|*.*"
			.CheckFileExists = True
			.Multiselect = True
			' The dialog keeps its last selection after a cancel, so nothing is added and the project
			' is not marked as changed unless it returns OK.
			If .ShowDialog(Me) = DialogResult.OK AndAlso .FileNames.Length Then
				For i = 0 To UBound(.FileNames)
					' Dir returns an empty string for a name that does not resolve to an existing
					' file, so such names are skipped.
					If Dir(.FileNames(i)) <> "" Then _
						AddOtherFile(.FileNames(i))
				Next
				ThisProject.ProjectData.Modified = True
			End If
		End With
	End Sub


	Private Sub AddOtherFile(ByRef strFile As String)
		' The new item's index equals the current item count, and one image is appended to each
		' list, so this index serves as both the item position and its ImageIndex.
		Dim idxFileIcon As Integer = lvFileList.Items.Count
		Dim icoTemp As Icon
		Dim imgTemp As Bitmap
		Try
			icoTemp = GetIcon(strFile, False)
			If icoTemp Is Nothing Then Exit Sub
			imgTemp = Bitmap.FromHicon(icoTemp.Handle)
			ilLargeIcons.Images.Add(imgTemp)
			DisposeIcon(icoTemp)
			icoTemp = GetIcon(strFile, True)
			' If the second icon is missing, the large image already added is removed so both
			' lists stay the same length.
			If icoTemp Is Nothing Then ilLargeIcons.Images.RemoveAt(idxFileIcon) : Exit Sub
			imgTemp = Bitmap.FromHicon(icoTemp.Handle)
			ilSmallIcons.Images.Add(imgTemp)
			DisposeIcon(icoTemp)
			Dim lastSlash As Short
			Dim displayName As String
			If lvFileList.View = View.LargeIcon Then
				lastSlash = InStrRev(strFile, "\")
				' InStrRev is 1-based and Substring is 0-based, so "C:\docs\a.txt" gives 8 and
				' Substring(8) yields "a.txt"; a path with no backslash gives 0 and keeps the
				' whole string.
				displayName = strFile.Substring(lastSlash)
			Else
				displayName = strFile
			End If
			lvFileList.Items.Add(displayName)
			With lvFileList.Items(idxFileIcon)
				.Tag = strFile
				.ImageIndex = idxFileIcon
			End With
		Catch ex As Exception
			' An image added for a file that got no item is dropped, so the images stay aligned.
			If ilLargeIcons.Images.Count > lvFileList.Items.Count Then ilLargeIcons.Images.RemoveAt(idxFileIcon)
			ErrorMsg("", ex)
		End Try
	End Sub


	Private Sub RemoveOtherFiles()
		Try
			With lvFileList
				' Selected items are walked from last to first because each removal shrinks
				' SelectedItems, and the index is read before the item goes.
				For i = .SelectedItems.Count - 1 To 0 Step -1
					Dim idxItem As Integer = .SelectedItems(i).Index
					.Items.Remove(.SelectedItems(i))
					ilLargeIcons.Images.RemoveAt(idxItem)
					ilSmallIcons.Images.RemoveAt(idxItem)
				Next
				' Images after each removed one have shifted down, so every item is renumbered;
				' for example, removing item 1 of three leaves the old item 2 needing ImageIndex
				' 1.
				For i = 0 To .Items.Count - 1
					.Items(i).ImageIndex = i
				Next
			End With
			ThisProject.ProjectData.Modified = True
		Catch ex As Exception
			ErrorMsg("", ex)
		End Try
	End Sub


	Private Sub OpenOtherFiles()
		Dim fileNme As String
		Try
			If lvFileList.SelectedItems.Count <> 1 Then Exit Sub
			fileNme = CType(lvFileList.SelectedItems(0).Tag, String)
			If Not My.Computer.FileSystem.FileExists(fileNme) Then
				MessageBox.Show("The file " & fileNme & " could not be found; it must have been moved, deleted, or renamed. You should remove the file from the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End If
			' The list is disabled while the file is launched and re-enabled on both the normal
			' and the error path.
			lvFileList.Enabled = False
			Try
				StartProcess(fileNme, Nothing)
			Catch ex As Exception
				MessageBox.Show("No program is associated with this file extension. Attempting to open with WordPad.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
				Shell("write.exe """ & fileNme & """", AppWinStyle.NormalFocus)
			End Try
			lvFileList.Enabled = True

		Catch ex As Exception
			lvFileList.Enabled = True
			ErrorMsg("", ex)
		End Try
	End Sub

	Private Sub tbProjectFiles_ButtonClick(sender As Object, e As ToolStripItemClickedEventArgs) Handles tbProjectFiles.ItemClicked
		Dim idx As Integer
		Select Case e.ClickedItem.Tag.ToString
			Case "Add" : AddOtherFiles()
			Case "Remove" : RemoveOtherFiles()
			Case "Open" : OpenOtherFiles()
			Case "LgIcons"
				With lvFileList
					For i = 0 To .Items.Count - 1
						With .Items(i)
							idx = InStrRev(CStr(.Tag), "\")
							' Large-icon view shows only the text after the last backslash, as
							' AddOtherFile does; Details changes only the view and leaves the
							' texts as they are.
							.Text = IIf(idx = 0, .Tag, CStr(.Tag).Substring(idx))
						End With
					Next
					.View = View.LargeIcon
				End With
			Case "SmIcons"
				With lvFileList
					For i = 0 To .Items.Count - 1
						With .Items(i)
							.Text = CStr(.Tag)
						End With
					Next
					.View = View.SmallIcon
				End With
			Case "List"
				With lvFileList
					For i = 0 To .Items.Count - 1
						With .Items(i)
							.Text = CStr(.Tag)
						End With
					Next
					.View = View.List
				End With
			Case "Details"
				lvFileList.View = View.Details
		End Select
	End Sub

	Private Sub lvFileList_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvFileList.KeyUp
		If e.KeyCode = Keys.Enter Then
			OpenOtherFiles()
		End If
	End Sub

	Private Sub lvFileList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvFileList.DoubleClick
		OpenOtherFiles()
	End Sub


	''' <summary>
	''' One handler serves three menu items and picks the action from the item's text; Open is
	''' tested first, so a text matching several patterns opens the file.
	''' </summary>
	Private Sub mnuOtherOpen_Click(sender As Object, e As EventArgs) Handles mnuOtherOpen.Click, mnuOtherAdd.Click, mnuOtherRemove.Click
		Dim txt As String
		txt = CType(sender, ToolStripMenuItem).Text
		If txt Like "*Open*" Then
			OpenOtherFiles()
		ElseIf txt Like "*Add*" Then
			AddOtherFiles()
		ElseIf txt Like "*Remove*" Then
			RemoveOtherFiles()
		End If
	End Sub


#End Region

End Class

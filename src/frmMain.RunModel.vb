Option Strict Off
Option Explicit On

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Runs the model for the current version and opens a results window for it. Partitions is
   ''' True when the window is to open on the Partitions tab.
   ''' </summary>
   Private Sub RunModel(ByVal Partitions As Boolean)
      Try
         If ThisProject Is Nothing Then Exit Sub
         SaveForm()
         With ThisProject
            ' Partitions compares the run with what the previous run computed, kept apart since the
            ' grids recompute ProjectData from the inputs. The first run is compared with itself.
            If .NumPriorRuns > 0 Then .LastProjectData = .RunProjectData.Copy
            ' CalcProcess has shown the structure errors itself; no results window is opened.
            If Not .CalcProcess(False) Then Exit Sub
            .CalcSag()
            .CalcDoStd()
            .RunProjectData = .ProjectData.Copy
            If .NumPriorRuns = 0 Then .LastProjectData = .ProjectData.Copy
            .NumPriorRuns += 1
         End With
         ShowResults(Partitions)
      Catch ex As Exception
         ErrorMsg("", ex)
      End Try
   End Sub

   ''' <summary>
   ''' Shows the comparison of the last run with the one before it. A version not run yet is run
   ''' first.
   ''' </summary>
   Private Sub ShowPartition()
      If ThisProject Is Nothing Then Exit Sub
      If ThisProject.NumPriorRuns = 0 Then
         RunModel(True)
      Else
         ShowResults(True)
      End If
   End Sub

   ''' <summary>
   ''' Opens a results window for the current version, on the Partitions tab when Partitions is
   ''' True. The open windows are kept in colfrmReport until they close.
   ''' </summary>
   Private Sub ShowResults(ByVal Partitions As Boolean)
      Dim frm As New frmReport
      ' frmReport reads ThisProjectNum when it loads, so it is set before Show.
      For i As Integer = 0 To NumProjects - 1
         If Project(i) Is ThisProject Then frm.ThisProjectNum = i
      Next
      If colfrmReport Is Nothing Then colfrmReport = New Collection
      colfrmReport.Add(frm)
      AddHandler frm.FormClosed, AddressOf frmReport_FormClosed
      frm.Show()
      ' Load sets the tab order, so the tab is chosen after Show.
      If Partitions Then frm.TabMain.SelectedTab = frm.tpPartitions
   End Sub

   Private Sub frmReport_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
      For i As Integer = colfrmReport.Count To 1 Step -1
         If colfrmReport(i) Is sender Then colfrmReport.Remove(i)
      Next
   End Sub

   ''' <summary>
   ''' Each toolbar button runs the command of its twin menu item.
   ''' </summary>
   Private Sub ToolbarMain_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolbarMain.ItemClicked
      Select Case e.ClickedItem.Name
         Case "tsBtnNew" : msModelBuild.PerformClick()
         Case "tsBtnOpen" : msFileOpen.PerformClick()
         Case "tsBtnOpenLast" : msFileOpenLast.PerformClick()
         Case "tsBtnSave" : msFileSave.PerformClick()
         Case "tsBtnClose" : msFileClose.PerformClick()
         Case "tsBtnExcel" : msFileExcel.PerformClick()
         Case "tsBtnPreview" : msFilePreview.PerformClick()
         Case "tsBtnPrint" : msFilePrint.PerformClick()
         Case "tsBtnMult" : msReportsMultiple.PerformClick()
         Case "tsBtnRun" : msModelRun.PerformClick()
         Case "tsBtnPartition" : msModelPartition.PerformClick()
         Case "tsBtnHelp" : msHelpWhatsThis.PerformClick()
      End Select
   End Sub

End Class

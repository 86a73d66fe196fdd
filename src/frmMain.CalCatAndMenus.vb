' Copies calibration values from the fgCalibration grid into the project's reach and branch
' records, and sends clicks on the File, Model and Help menus to the form's handlers. SaveCalCat
' picks branches by number and walks each branch's reaches through their DSReach links. For each
' reach, and then for the branch itself, it writes the field group chosen by a category number.
' Both click handlers first clear the status bar text and then choose an action by matching the
' clicked item's caption, so renaming a caption changes which action runs. Exceptions in
' SaveCalCat and in the Help handler go to ErrorMsg instead of propagating.
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.VisualBasic.Interaction
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form


   ''' <summary>
   ''' LastSelectedIndex picks one branch by its 1-based number, or every branch when it is 0.
   ''' LastSelectedCat picks the field group: 0 writes DOx through Substance, 1 writes DOSat through
   ''' pH, and 2 writes both groups. Any other value writes nothing but still walks the reaches.
   ''' </summary>
   Private Sub SaveCalCat(ByVal LastSelectedIndex As Integer, ByVal LastSelectedCat As Integer)
      'DO NOT Validate the GRID VALUES does NOT work ok on resize.

      'Check for something in the Grid before saving.
      Try
         ' A grid with no columns leaves the project data untouched.
         If fgCalibration.Cols.Count = 0 Then
            Exit Sub
         End If

         Dim usreach As Integer
         Dim irow, icol As Integer
         Dim j, i As Integer
         Dim iLastSelectedIndex As Integer


         ' irow stays 1 for the whole method, and icol is set to 2 before each group, so every
         ' GetCell call here addresses that same row and column.
         irow = 1
         ' Save the Data.
         iLastSelectedIndex = LastSelectedIndex
         ' With NumBranches = 4 and LastSelectedIndex = 3, only branch 3 is written; with
         ' LastSelectedIndex = 0, branches 1 to 4 are all written. An index above NumBranches
         ' matches no branch, so nothing is saved.
         For j = 1 To ThisProject.ProjectData.NumBranches
            ' with each branch
            If j = iLastSelectedIndex Or iLastSelectedIndex = 0 Then
               ' Reaches are found by following links, not by index: the walk starts at the
               ' branch's USReach and moves to each reach's DSReach, NumReaches times. For
               ' example, USReach 7 with links 7 to 8 to 9 and NumReaches 3 writes reaches 7, 8
               ' and 9.
               usreach = ThisProject.ProjectData.Branch(j).USReach
               'upstream reach
               For i = 1 To ThisProject.ProjectData.Branch(j).NumReaches
                  icol = 2
                  ' Case 2 assigns the union of the fields written by cases 0 and 1, in the same
                  ' order.
                  Select Case LastSelectedCat
                     Case 0
                        ThisProject.ProjectData.Reach(usreach).Calibration.DOx = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.DODef = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.CBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.CBOD2 = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.NBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.NH3 = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Substance = fgCalibration.GetCell(irow, icol, Nothing, True)
                     Case 1
                        ThisProject.ProjectData.Reach(usreach).Calibration.DOSat = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Flow = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Velocity = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Depth = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Temp = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.pH = fgCalibration.GetCell(irow, icol, Nothing, True)
                     Case 2
                        ThisProject.ProjectData.Reach(usreach).Calibration.DOx = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.DODef = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.CBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.CBOD2 = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.NBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.NH3 = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Substance = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.DOSat = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Flow = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Velocity = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Depth = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.Temp = fgCalibration.GetCell(irow, icol, Nothing, False)
                        ThisProject.ProjectData.Reach(usreach).Calibration.pH = fgCalibration.GetCell(irow, icol, Nothing, True)
                  End Select
                  'upstream reach
                  usreach = ThisProject.ProjectData.Reach(usreach).DSReach
               Next i
               ' Once the reach chain is done, the branch record gets the same category's fields,
               ' so branch and reach values match for the chosen group.
               icol = 2
               'Save the calibration for this particular branch
               Select Case LastSelectedCat
                  Case 0
                     ThisProject.ProjectData.Branch(j).Calibration.DOx = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.DODef = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.CBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.CBOD2 = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.NBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.NH3 = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Substance = fgCalibration.GetCell(irow, icol, Nothing, True)
                  Case 1
                     ThisProject.ProjectData.Branch(j).Calibration.DOSat = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Flow = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Velocity = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Depth = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Temp = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.pH = fgCalibration.GetCell(irow, icol, Nothing, True)
                  Case 2
                     ThisProject.ProjectData.Branch(j).Calibration.DOx = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.DODef = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.CBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.CBOD2 = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.NBOD = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.NH3 = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Substance = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.DOSat = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Flow = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Velocity = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Depth = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.Temp = fgCalibration.GetCell(irow, icol, Nothing, False)
                     ThisProject.ProjectData.Branch(j).Calibration.pH = fgCalibration.GetCell(irow, icol, Nothing, True)
               End Select
            End If
         Next j

      Catch ex As Exception
         ' An exception stops the loops where it occurs, and fields already assigned keep their
         ' new values. The error is passed to ErrorMsg with empty message text.
         ErrorMsg("", ex)
      End Try
   End Sub

	''' <summary>
	''' One handler serves all the listed File and Model items. The sender is an untyped Object, so
	''' sender.text is resolved by late binding, which Option Strict Off permits.
	''' </summary>
	Private Sub mnuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles msFileOpen.Click, msFileSave.Click, msFileSaveAs.Click, msFileClose.Click, msFileText.Click, msFileExcel.Click, msFileSetup.Click, msFilePreview.Click, msFilePrint.Click, msFileExit.Click, msModelBuild.Click, msModelJoin.Click, msModelRun.Click, msModelPartition.Click

      StatusBarPanelText.Text = ""

      ' Ampersands and ellipses are removed so captions compare as plain text: "Save Project
      ' &As..." becomes "Save Project As" and calls SaveFileAs. A caption that matches no case
      ' does nothing beyond clearing the status text.
      Select Case CStr(sender.text.Replace("&", "").Replace("...", ""))
         Case "New Project"
            NewFile()
         Case "Open Project"
            OpenFile()
         Case "Add Model"
            JoinFile()
         Case "Close Project"
            CloseFile()
         ' Two captions can share a routine: "Create Empty Model" calls NewFile like "New
         ' Project", and "Join Models" calls JoinFile like "Add Model".
         Case "Create Empty Model"
            NewFile()
         Case "Build New Model"
            BuildModel()
         Case "Join Models"
            JoinFile()
         Case "Save Project"
            SaveFile()
         Case "Save Project As"
            SaveFileAs()
         Case "Run Dosag Analysis"
            RunModel(False)
         Case "Display Current Partition"
            ShowPartition()
         Case "Model Defaults"
            ModelDefaults()
         Case "Page Setup"
            PageSetup()
         Case "Print Preview"
            Output(enumOutput.outputPreview)
         Case "Send to Text File"
            Output(enumOutput.outputFile)
         Case "Send to Excel"
            Output(enumOutput.outputExcel)
         Case "Print"
            Output(enumOutput.outputPrint)
         ' Close goes through the form's normal closing path, so any closing handlers on the form
         ' still run.
         Case "Exit SolleMex"
            Me.Close()
      End Select

	End Sub

	''' <summary>
	''' Help items are matched with Like patterns that use * wildcards, tested as substrings in a
	''' fixed order, so the first pattern found in the caption wins. A caption containing both
	''' "Configure" and "Updates" opens the settings dialog, because Configure is tested first.
	''' </summary>
	Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpUpdates.Click, mnuHelpConfigure.Click, mnuHelpRegister.Click, msHelpWhatsThis.Click, msHelpIntroduction.Click, msHelpProcedures.Click, msHelpEPA1999.Click, msHelpTechSupport.Click, msHelpVersionHistory.Click, msHelpAbout.Click
		Try

         StatusBarPanelText.Text = ""
         ' Only "&" is removed here; the substring patterns still match when a trailing "..." is
         ' present.
         Dim itemText As String = CStr(sender.Text.replace("&", ""))
         ' The About box is modal to this form and is disposed as soon as it closes, since a form
         ' shown with ShowDialog is not disposed when it closes.
         If itemText Like "*About*" Then
            Dim frmAbout As New frmAbout
            frmAbout.ShowDialog(Me)
            frmAbout.Dispose()
         ElseIf itemText Like "*Context*" Then
            ' The item's checked state before the click decides the new state. Turning context
            ' help on hides the minimize and maximize boxes and shows the title-bar Help button,
            ' which Windows Forms only displays when both boxes are hidden; turning it off
            ' reverses this. tsBtnHelp is kept in the same state as the menu item.
            Dim tbstate As Boolean
            tbstate = CType(sender, ToolStripMenuItem).Checked
            Me.MinimizeBox = tbstate
            Me.MaximizeBox = tbstate
            Me.HelpButton = Not (tbstate)
            CType(sender, ToolStripMenuItem).Checked = Not (tbstate)
            tsBtnHelp.Checked = Not (tbstate)
         ElseIf itemText Like "*Procedures*" Then
            ' Manual, introduction and version documents open through StartProcess with their file
            ' path fields, while the Contents item uses Help.ShowHelp with HelpFile.
            StartProcess(ManualFile, Nothing)
         ElseIf itemText Like "*Ammonia*" Then
            StartProcess(ManualFileNH3, Nothing)
         ElseIf itemText Like "*Contents*" Then
            Help.ShowHelp(Me, HelpFile)
         ElseIf itemText Like "*Support*" Then
            TechSupport()
         ElseIf itemText Like "*Introduction*" Then
            StartProcess(IntroductionFile, Nothing)
         ElseIf itemText Like "*Version*" Then
            StartProcess(VersionFile, Nothing)
         ElseIf itemText Like "*Configure*" Then
            ' The dialog opens filled with the current update settings. Only an OK result copies
            ' them back and stores them with SaveSetting under application "DOSAG", section
            ' "Updates", with AutoUpdates saved as its CStr text "True" or "False". Cancel leaves
            ' both fields and the stored settings unchanged, and the dialog is disposed either
            ' way.
            Dim frmConfig As New frmUpdateOptions
            frmConfig.txtUpdateLocation.Text = UpdateLocation
            frmConfig.chkAutoUpdate.Checked = AutoUpdates
            If frmConfig.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
               UpdateLocation = frmConfig.txtUpdateLocation.Text
               AutoUpdates = frmConfig.chkAutoUpdate.Checked
               SaveSetting("DOSAG", "Updates", "Location", UpdateLocation)
               SaveSetting("DOSAG", "Updates", "AutoUpdates", CStr(AutoUpdates))
            End If
            frmConfig.Dispose()
            frmConfig = Nothing
         ElseIf itemText Like "*Updates*" Then
            ' When UpdatesInstalled returns True, the main form closes; False leaves the
            ' application running.
            If Updates.UpdatesInstalled(UpdateLocation, True, ShutdownCommandline) Then
               Close()
            End If
         ElseIf itemText Like "*Register*" Then
            HelpRegister()
         End If


      Catch ex As Exception
         ErrorMsg("", ex)
		End Try

	End Sub
End Class

' Reads and writes the project's calibration and DO standards/natural DO text files with Visual
' Basic sequential file I/O, builds a text summary of out-of-bounds results, and draws the river
' network into a bitmap. The file routines visit branches grouped by type, main stem first, and
' within each branch follow the reach chain from USReach through DSReach. A file read back must
' therefore match the current ProjectData in branch order and reach counts. Input reads values
' purely by field position, so each skip count and each per-record field count in a reader must
' match what the matching writer emits. After a successful read or write, the project records the
' file name and clears the matching modified flag.
Option Explicit On

Imports System.IO

Partial Friend Class clsProject

#Region "File I/O"
    ''' <summary>
    ''' Loads calibration values into the reaches that already exist in ProjectData; no branches or
    ''' reaches are created. Returns False if ReadHeader rejects the file or any read fails, and
    ''' values read before a failure are kept.
    ''' </summary>
    Friend Function ReadCalibrationData(FileName As String) As Boolean
        Dim FN As Integer 'File Number (for reading files)
        Dim status As String
        Dim brtype As enumBranchType
        Dim ctr As Integer
        Dim nextrch As Integer, versions As Integer, tempstr As String

        Try
            FN = FreeFile()
            FileOpen(FN, FileName, OpenMode.Input)

            With ProjectData

                ' ReadHeader fills ProjectData's header fields and the version; a rejected header
                ' returns here, so the file is closed here rather than by the Catch block.
                If Not ReadHeader(ProjectData, FN, versions, False) Then
                    FileClose(FN)
                    Return False
                End If

                ' Skips the fields that come before the first branch record, such as the title and
                ' the column headings.
                For ctr = 1 To 11
                    Input(FN, status)
                Next ctr

                ' Branches are taken by type from btMainStem through btSubBranchMax, then by
                ' index, the same order WriteCalibrationData uses; changing either loop order
                ' would put values into the wrong reaches.
                For brtype = enumBranchType.btMainStem To enumBranchType.btSubBranchMax
                    For brnum = 1 To .NumBranches
                        With .Branch(brnum)
                            If .Type = brtype Then
                                nextrch = .USReach
                                ' Discards the two fields of the branch heading: the empty line
                                ' and the "Branch n: name" line.
                                Input(FN, status)
                                Input(FN, tempstr)

                                ' Reads NumReaches ten-field records, one per step down the reach
                                ' chain.
                                For rchcnt = 1 To .NumReaches

                                    With ProjectData.Reach(nextrch).Calibration 'Fix for case where simple input has a branch composed of only one reach

                                        ' The reach label and type name are discarded, while Type
                                        ' and RMile are stored in the calibration record itself.
                                        Input(FN, status)
                                        Input(FN, tempstr)
                                        Input(FN, .Type)
                                        Input(FN, .RMile)
                                        Input(FN, .CBOD)
                                        ' Each measured value is passed through ConvertToNaN after
                                        ' reading, the counterpart of the FromNaN used by
                                        ' WriteCalibrationData.
                                        ConvertToNaN(.CBOD)
                                        Input(FN, .NBOD)
                                        ConvertToNaN(.NBOD)
                                        Input(FN, .DODef)
                                        ConvertToNaN(.DODef)
                                        Input(FN, .DOx)
                                        ConvertToNaN(.DOx)
                                        Input(FN, .NH3)
                                        ConvertToNaN(.NH3)
                                        Input(FN, .Substance)
                                        ConvertToNaN(.Substance)
                                        nextrch = ProjectData.Reach(nextrch).DSReach
                                        ' An EOM index becomes 0, so any further record in this
                                        ' branch goes into Reach(0) instead of being looked up
                                        ' with EOM.
                                        If nextrch = EOM Then nextrch = 0
                                    End With
                                Next rchcnt
                                ' Discards the four fields of the end-of-branch line: " eBr", two
                                ' empty fields and the branch river mile.
                                Input(FN, status)
                                Input(FN, tempstr) ' EOB 
                                Input(FN, status)
                                Input(FN, status)
                            End If
                        End With
                    Next brnum
                Next brtype

                .CalFileName = FileName
                .CalModified = False
            End With

            FileClose(FN)
            Return True
        Catch ex As Exception
            ' Closing here keeps the file number from staying open after a malformed file.
            FileClose(FN)
            ErrorMsg("Error while reading Calibration file; the file is invalid.", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes every reach's calibration values in the layout ReadCalibrationData expects. The
    ''' layout is a title line and a heading line, then for each branch a heading, one ten-field
    ''' line per reach and a four-field end line. Returns False when an error occurs or the user
    ''' declines to replace an existing file.
    ''' </summary>
    Friend Function WriteCalibrationData(FileName As String) As Boolean
        Dim FN As Integer 'File Number (for writing files)
        Dim i As Integer 'Loop Variables
        Dim j As Integer
        Dim nextrch As Integer, tempRch As Integer

        Try
            FixFilename(FileName)
            ' Dir returns an empty string when nothing matches, so a non-empty result means the
            ' file exists; answering No leaves through Exit Function with the default result
            ' False.
            If Dir(FileName) <> "" Then
                If MessageBox.Show(FileName & " already exists." & vbCr & "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Function
            End If
            FN = FreeFile()
            FileOpen(FN, FileName, OpenMode.Output)

            With ProjectData

                WriteHeader(FN, False, True)

                WriteLine(FN, "")
                WriteLine(FN, .FileName & "-->Calibration file")
                WriteLine(FN, "Reach", "TypeNm", "TypeNo", "RivMi", _
                                "CBODU", "NBODU", "DEF", "DO", "TNH3", "Subst")

                For type = enumBranchType.btMainStem To enumBranchType.btSubBranchMax
                    For brnum = 1 To .NumBranches
                        With .Branch(brnum)
                            nextrch = .USReach
                            If .Type = type Then
                                WriteLine(FN, "")
                                ' Double quotes in the name become two single quotes, because
                                ' WriteLine wraps strings in double quotes and an embedded quote
                                ' would break the field when it is read back.
                                WriteLine(FN, "Branch " & brnum & ": " & .Name.Replace("""", "''"))
                                For j = 1 To .NumReaches
                                    ' EOM is mapped to index 0, so the lookup stays inside the
                                    ' Reach array, matching the mapping used when reading.
                                    With ProjectData.Reach(IIf(nextrch = EOM, 0, nextrch))
                                        ' The first field is "EOB" on the line whose position j
                                        ' equals the branch's NumReachType entry for this type,
                                        ' and "Rch n" on every other line.
                                        WriteLine(FN, IIf(j = ProjectData.Branch(brnum).NumReachType(CInt(type)), "EOB", "Rch " & nextrch), ReachDesc(CInt(.Type)), .Type, .RMile, _
                                            FromNaN(.Calibration.CBOD), FromNaN(.Calibration.NBOD), FromNaN(.Calibration.DODef), FromNaN(.Calibration.DOx), FromNaN(.Calibration.NH3), FromNaN(.Calibration.Substance))

                                        nextrch = .DSReach
                                    End With
                                Next j
                                WriteLine(FN, " eBr", "", "", .RMile)
                            End If
                        End With
                    Next brnum
                Next type

                .CalFileName = FileName
                .CalModified = False
            End With
            FileClose(FN)
            Return True
        Catch ex As Exception
            FileClose(FN)
            ErrorMsg("", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads DO standards into DoStd.MinDO for each reach and, for version 300 or later, for each
    ''' branch. A natural DO file from WriteStdData has the same layout, so its values also go into
    ''' DoStd.MinDO. Returns False on a rejected header or a read error.
    ''' </summary>
    Friend Function ReadStdData(FileName As String) As Boolean
        Dim FN As Integer 'File Number (for reading files)
        Dim status As String
        Dim brtype As enumBranchType
        Dim ctr As Integer
        Dim nextrch As Integer, versions As Double, tempstr As String

        Try
            FN = FreeFile()
            FileOpen(FN, FileName, OpenMode.Input)

            With ProjectData

                ' This model keeps its own name and date, not those of the model that wrote the file.
                If Not ReadHeader(New structProject, FN, versions, False) Then
                    FileClose(FN)
                    Return False
                End If

                ' Skips the title and heading fields that come before the first branch.
                For ctr = 1 To 6
                    Input(FN, status)
                Next ctr

                For brtype = enumBranchType.btMainStem To enumBranchType.btSubBranchMax
                    For brnum = 1 To .NumBranches
                        With .Branch(brnum)
                            nextrch = .USReach

                            If .Type = brtype Then
                                Input(FN, status) ' --> FLAGS: IGNLANE, etc
                                Input(FN, tempstr) ' BRANCH#: FIXED INPUT NAME - UPSTREAM TO DOWNSTREAM

                                For rchcnt = 1 To .NumReaches
                                    With ProjectData.Reach(nextrch)
                                        ' Reach label, type name, type number and river mile are
                                        ' discarded; only the fifth field is kept.
                                        Input(FN, status)
                                        Input(FN, status)
                                        Input(FN, status)
                                        Input(FN, status)
                                        Input(FN, .DoStd.MinDO)
                                        nextrch = .DSReach
                                        ' Same EOM-to-0 mapping as in ReadCalibrationData, so the
                                        ' chain walk never indexes Reach with EOM.
                                        If nextrch = EOM Then nextrch = 0
                                    End With
                                Next rchcnt

                                Input(FN, tempstr) ' - EOB - END OF BRANCH 

                                ' At version 300 or later the end-of-branch line has five fields,
                                ' and the last one is the branch's own MinDO; for older versions
                                ' the reader takes only the one field already read.
                                If versions >= 300 Then
                                    Input(FN, tempstr) ' name of branch/eob
                                    Input(FN, tempstr) ' the RMILES of EOB
                                    Input(FN, tempstr)
                                    Input(FN, .DoStd.MinDO)
                                End If
                            End If
                        End With
                    Next brnum
                Next brtype

                .StdFileName = FileName
                .StdModified = False
            End With

            FileClose(FN)
            Return True
        Catch ex As Exception
            FileClose(FN)
            ErrorMsg("Error while reading DO Standards/Natural DO file; the file is invalid.", ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes either DO standards (NaturalDO False: DoStd.MinDO) or natural DO (NaturalDO True:
    ''' xDO, rounded to two places) in the same five-column layout. ReadStdData reads that layout in
    ''' full for version 300 and above. StdFileName and StdModified are updated in both modes.
    ''' </summary>
    Friend Function WriteStdData(FileName As String, NaturalDO As Boolean) As Boolean
        Dim FN As Integer 'File Number (for writing files)
        Dim i As Integer 'Loop Variables
        Dim j As Integer
        Dim nextrch As Integer, tempRch As Integer

        FixFilename(FileName)
        If Dir(FileName) <> "" Then
            If MessageBox.Show(FileName & " already exists." & vbCr & "Replace existing file?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Function
        End If
        FN = FreeFile()
        FileOpen(FN, FileName, OpenMode.Output)

        With ProjectData

            WriteHeader(FN, False, False)

            WriteLine(FN, "")
            ' Only the title and the last column heading show which kind of file this is.
            WriteLine(FN, .FileName & IIf(NaturalDO, " --> SolleMex Natural DO File", " --> SolleMex DO Standards File"))
            WriteLine(FN, "Reach", "TypeNm", "TypeNo", "RivMi", IIf(NaturalDO, "NatDO", "DOstd"))

            For type = enumBranchType.btMainStem To enumBranchType.btSubBranchMax
                For brnum = 1 To .NumBranches
                    With .Branch(brnum)
                        nextrch = .USReach
                        If .Type = type Then
                            WriteLine(FN, "")
                            WriteLine(FN, "Branch " & brnum & ": " & .Name.Replace("""", "''"))
                            For j = 1 To .NumReaches
                                With ProjectData.Reach(IIf(nextrch = EOM, 0, nextrch))
                                    If NaturalDO Then
                                        ' Natural DO is rounded to two decimals, so 7.456 is
                                        ' written as 7.46.
                                        WriteLine(FN, "Rch " & nextrch, ReachDesc(CInt(.Type)), .Type, .RMile, _
                                            Math.Round(.xDO, 2))
                                    Else
                                        WriteLine(FN, "Rch " & nextrch, ReachDesc(CInt(.Type)), .Type, .RMile, _
                                            .DoStd.MinDO)
                                    End If
                                    nextrch = .DSReach
                                End With
                            Next j
                            ' The end line carries 0 in the type column and the branch's own
                            ' value: DOx.CalcDO rounded for natural DO, otherwise the branch's
                            ' DoStd.MinDO.
                            WriteLine(FN, "EOB", "End of Branch", 0, .RMile, IIf(NaturalDO, Math.Round(.DOx.CalcDO, 2), .DoStd.MinDO))
                        End If
                    End With
                Next brnum
            Next type

            .StdFileName = FileName
            .StdModified = False

        End With
        FileClose(FN)
        Return True
    End Function

    ''' <summary>
    ''' Builds one message for each error category whose ReachList is not empty, with line breaks
    ''' between messages; returns an empty string when every list is empty.
    ''' </summary>
    Friend Function GetErrorList() As String
        GetErrorList = ""

        With ProjectData
            With .Errors
                For ctr As Integer = 1 To 10 'Number of Error Fields
                    ' Choose picks the ctr-th field in this fixed order, so ctr 6 to 10 are DONeg,
                    ' DOHigh, DODef, Flow_Soil and DobbinsDepth; adding a field means changing
                    ' both the loop bound and the cases below.
                    With CType(Choose(ctr, .Depth, .Velocity, .Reaeration, _
                                .SODRate, .SOD, .DONeg, .DOHigh, .DODef, _
                                        .Flow_Soil, .DobbinsDepth), structBounds)
                        If .ReachList <> "" Then
                            ' A line break is added only between messages, never before the first
                            ' one.
                            If GetErrorList <> "" Then GetErrorList &= "" & vbCrLf
                            'Which variable was invalid, and over what bounds
                            If ctr = 6 Then
                                ' Substring drops the last two characters of ReachList, so "3, 8,
                                ' " becomes "3, 8"; ReachList must be at least two characters long
                                ' here.
                                GetErrorList &= String.Format("DO was negative in the following reaches: {0}", .ReachList.Substring(0, .ReachList.Length - 2))
                            ElseIf ctr = 7 Then
                                GetErrorList &= String.Format("DO was very high (>90% Saturation) in the following reaches: {0}", .ReachList.Substring(0, .ReachList.Length - 2))
                            ElseIf ctr = 8 Then
                                GetErrorList &= String.Format("Supersaturation occurred in the following reaches: {0}", .ReachList.Substring(0, .ReachList.Length - 2))
                            ElseIf ctr = 9 Then
                                ' Flow_Soil uses the bounds wording but a fixed label instead of
                                ' its Name.
                                GetErrorList &= String.Format("{0} is outside valid bounds ({1} to {2}) in the following reaches: {3}", "Soil Equation Method is inappropriate: stream flow", .LBound, .UBound, .ReachList.Substring(0, .ReachList.Length - 2))
                            ElseIf ctr = 10 Then
                                GetErrorList &= String.Format("The Dobbins-O'Conner reaeration method was selected, but depth is not being calculated in the following branches: {0}", .ReachList.Substring(0, .ReachList.Length - 2))
                            Else
                                ' Categories 1 to 5 (Depth, Velocity, Reaeration, SODRate, SOD)
                                ' report their own Name and their LBound-to-UBound range.
                                GetErrorList &= String.Format("{0} is outside valid bounds ({1} to {2}) in the following reaches: {3}", .Name, .LBound, .UBound, .ReachList.Substring(0, .ReachList.Length - 2))
                            End If
                        End If
                    End With
                Next ctr
            End With
        End With
    End Function
#End Region

    ''' <summary>
    ''' Draws the network by calling DrawBranch for each branch whose DSReach is EOM, shows the
    ''' result in picNetwork, and sets the scrollbar range and ScaledPicture mapping from the
    ''' extents. Errors are reported through ErrorMsg instead of being thrown.
    ''' </summary>
    Friend Sub DrawNetwork(picNetwork As PictureBox, vsNetwork As System.Windows.Forms.ScrollBar, _
            DispNames As Boolean, DispTribs As Boolean, DispIntakes As Boolean, DispDams As Boolean, _
                SelectedBranch As Integer, SelectedReach As Integer)
        Dim i As Integer
        Dim gr As Graphics 'Graphic Object to draw on
        Dim objPicture As Bitmap

        Try
            With ProjectData

                ' With no branches the picture is cleared, and the scrollbar and scaling are left
                ' as they are.
                If .NumBranches = 0 Then
                    picNetwork.Image = Nothing
                    Exit Sub
                End If

                ScaledPicture = New clsScaledPicture(0, 0, picNetwork.Width, picNetwork.Height)
                ' The extents are reset on each redraw because they are read after each pass to
                ' size the bitmap and the scrollbar.
                xmin = 0 : xmax = 0 : ymin = 0 : ymax = 0
                ' With ymax at 0, the first pass draws into a 50-pixel-tall bitmap. The second
                ' pass is sized from the ymax left by the first (ymax 400 gives 450 pixels) and,
                ' unless customLimits is set, also uses the scaling set at the end of the first
                ' pass.
                For pass = 1 To 2
                    ' The previous pass's graphics and bitmap are disposed before they are replaced.
                    If gr IsNot Nothing Then gr.Dispose()
                    If objPicture IsNot Nothing Then objPicture.Dispose()
                    objPicture = New Bitmap(picNetwork.Width, CInt(Max(10, ymax + 50)))
                    gr = Graphics.FromImage(objPicture)

                    ' level counts the outlet branches already drawn and is reset so each pass
                    ' lays them out again from 0.
                    level = 0
                    gr.Clear(Color.White)

                    With ProjectData
                        For i = 1 To .NumBranches
                            If .Branch(i).DSReach = EOM Then
                                DrawBranch(picNetwork, DispNames, DispTribs, DispIntakes, DispDams, SelectedBranch, SelectedReach, gr, i, 0)
                                level += 1
                            End If
                        Next i
                    End With

                    'Set Vertical Scrollbar parameters
                    With vsNetwork
                        .Minimum = CInt(ymin)
                        ' Max keeps Maximum from dropping below Minimum; with ymin 0 and ymax 500,
                        ' LargeChange is 100 and SmallChange is 10, while a range of 2 gives 0 for
                        ' both.
                        .Maximum = CInt(Max(ymin, ymax))
                        .LargeChange = CInt((.Maximum - .Minimum) / 5)
                        .SmallChange = CInt(.LargeChange / 10)
                    End With

                    If Not customLimits Then
                        ' The clip leaves a half-inch margin (DpiX × 0.5 pixels) at each side. The
                        ' user window spans xmin to xmax across and one picture height down from
                        ' the scrollbar's current Value.
                        ScaledPicture.SetClip(CInt(gr.DpiX * 0.5), 0, CInt(picNetwork.Width - gr.DpiX * 0.5), picNetwork.Height)
                        ScaledPicture.SetUser(xmin, CDbl(vsNetwork.Value), xmax, CDbl(vsNetwork.Value + picNetwork.Height))
                    End If
                Next
                With ScaledPicture
                    ' Converts one inch of pixels (DpiX) into user units, shown as miles rounded
                    ' to two places, and places the caption at y = ymax + 50 mapped to pixels.
                    DrawText(gr, "Horizontal Scale: 1""=" & Math.Round(.ScaleX(1 * gr.DpiX, clsScaledPicture.ScaleUnits.PixelsToUser), 2) & " mi", _
                         0, CInt(.ScaleY((ymax + 50), clsScaledPicture.ScaleUnits.UserToPixels)), 0, StringAlignment.Near, StringAlignment.Far, Nothing, Nothing)
                End With
                ' Only the Graphics is disposed; the bitmap stays alive because picNetwork now
                ' displays it.
                gr.Dispose()
                picNetwork.Image = objPicture
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

End Class

' Loads a project from a file handle that is already open. Fields are read one by one into a
' temporary structProject, in the fixed order the file lays them out. The result then either
' replaces ProjectData or has its branches, reaches and dams appended to it. ReadHeader sets the
' version value v, which decides which optional fields are present. WriteModelData is called only
' to save unsaved edits first, and WriteProgress reports progress and can end the read. Nothing
' touches ProjectData until parsing has finished, so a parse failure leaves the current project as
' it was and reports the last section, subsection and row label reached.
Partial Class clsProject 'storage for all project data
    ''' <summary>
    ''' Reads from file number fil and returns True on success. With Append False the loaded project
    ''' replaces ProjectData. With Append True it is merged after the existing data, and the
    ''' unsaved-changes prompt is skipped. Returns False on a failed save, a parse error, a False
    ''' from WriteProgress, or an error while storing the result.
    ''' </summary>
    Friend Function ReadModelData(ByVal fil As Integer, Optional ByVal Append As Boolean = False) As Boolean
        Dim subsect As String
        Dim file, sect, item As String
        Dim v As Integer

        ' temp collects the whole file before anything is stored; bnd is reused for each
        ' error-bound record near the end.
        Dim temp As structProject
        Dim bnd As structBounds

        Try
            Try
                ' The prompt names the class's FileName, while Yes saves to ProjectData.FileName.
                If ProjectData.Modified And (Append = False) Then
                    Select Case MessageBox.Show("The current projectdata data has been modified; do you want to save your changes before opening the file " & FileName & "?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                        Case DialogResult.Yes
                            'save file
                            Dim f As Integer = FreeFile()
                            ' A separate number from FreeFile is used so the input file fil stays
                            ' open while the current data is written out.
                            FileOpen(f, ProjectData.FileName, OpenMode.Output)
                            If WriteModelData(f, False) = False Then
                                FileClose(f)
                                Return False
                            End If
                            FileClose(f)
                        Case DialogResult.No
                            'continue reading file from disk
                        Case DialogResult.Cancel
                            ' Cancel returns True with nothing read and ProjectData unchanged.
                            Return True
                    End Select
                End If

                ' temp starts from its initialized defaults, so fields that older file versions
                ' lack keep those defaults.
                temp.Initialize()

                sect = "Initial section with name, description, and model settings"
                ' ReadHeader reads the opening fields into temp and sets v. Each later "v >= 300"
                ' or "v >= 301" test uses v to decide whether a field exists in this file. A False
                ' result ends the read.
                If ReadHeader(temp, fil, v, True) = False Then Return False

                ' file and item receive section labels, row labels and spare fields that are not
                ' kept. item, sect and subsect still feed the error message, so they show how far the
                ' read got.
                Input(fil, file)

                For i = 0 To 3
                    Input(fil, temp.Description(i))
                    temp.Description(i) = temp.Description(i).Trim
                Next

                ' Files below version 300 have no comments or report headings, so the four
                ' headings copy the four description lines instead.
                If v >= 300 Then
                    Input(fil, temp.Comments)

                    For i = 0 To 3
                        Input(fil, temp.ReportHeading(i))
                        temp.ReportHeading(i) = temp.ReportHeading(i).Trim
                    Next
                    If v >= 301 Then
                        Input(fil, temp.ReportHeadingLinked)
                        Input(fil, item)
                    End If
                Else
                    For i = 0 To 3
                        temp.ReportHeading(i) = temp.Description(i)
                    Next
                End If

                ' From here each setting sits between a label field, read into file, and a
                ' trailing field, read into item. Only the member in between is kept, so the
                ' fields must be read in exactly this order.
                Input(fil, file)
                Input(fil, temp.DOSatEqn)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.DOStd.Type)
                Input(fil, item)
                Input(fil, temp.DOStd.MinDO)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.DOStd.SpecialFlag)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.ToxicFlag)
                Input(fil, item)

                Input(fil, file)
                ' The second CBOD flag exists only from version 300; reading it from an older file
                ' would shift every later field by one.
                If v >= 300 Then
                    Input(fil, temp.CBOD2Flag)
                    Input(fil, item)
                End If
                Input(fil, temp.ToxicFlag)
                Input(fil, item)

                Input(fil, file)
                Input(fil, file) 'spare
                Input(fil, file) 'spare
                Input(fil, file) 'spare
                ' Three spare fields precede the substance flag; the name and units are trimmed of
                ' surrounding blanks.
                Input(fil, temp.Substance.Flag)
                Input(fil, item)
                Input(fil, temp.Substance.Name)
                temp.Substance.Name = temp.Substance.Name.Trim
                Input(fil, temp.Substance.Units)
                temp.Substance.Units = temp.Substance.Units.Trim

                Input(fil, file)
                Input(fil, file) 'spare
                Input(fil, temp.SODFlag)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.NetPRFlag)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.NH3InhibitFlag)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.VelocityCoefType)
                Input(fil, item)
                Input(fil, temp.PoolRiffleType)
                Input(fil, item)
                Input(fil, temp.VelocityExponent)
                Input(fil, item)

                Input(fil, file)
                Input(fil, temp.SoilType)
                Input(fil, item)

                Input(fil, file)
                Input(fil, file) 'spare
                ' sect takes the section label itself, so an error from here on reports this
                ' section.
                Input(fil, sect)

                Input(fil, item)
                Input(fil, temp.Theta.K1r)
                Input(fil, temp.Theta.K1d)
                If v >= 300 Then
                    Input(fil, temp.Theta.Kcbod2)
                End If
                Input(fil, temp.Theta.K3d)
                Input(fil, temp.Theta.K2)

                Input(fil, item)
                Input(fil, temp.Theta.Ksod)
                Input(fil, temp.Theta.Kpr)
                Input(fil, temp.Theta.Knh3)
                Input(fil, temp.Theta.Ksubstance)
                ' Theta for K1r is compared before it is overwritten; this global pair gets its
                ' own warning, separate from the per-reach count below.
                If temp.Theta.K1r <> temp.Theta.K1d Then
                    MessageBox.Show("We found that theta for K1r was not equal to theta for K1d. " & vbCr & vbCr &
                                    "Because they were not equal, it indicates that in this legacy file it was important to the user to consider the decay of CBOD separate from its oxygen demand. However, this version of Dosag cannot accomodate this type of simulation and K1r is always forced to be equal to K1d. If this is not acceptable, you should use the old DOS version of Dosag.", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                ' K1r is set to K1d after reading, so the rest of the program sees equal values
                ' whatever the file holds.
                temp.Theta.K1r = temp.Theta.K1d

                Input(fil, file)
                Input(fil, sect)
                Input(fil, file) 'spare

                Input(fil, temp.NumReaches)
                Input(fil, item)
                Input(fil, temp.NumBranches)
                Input(fil, item)

                Dim n As Integer = 0
                ' For a version 300 file the total is one step per row of each per-row loop: three
                ' branch tables and six reach tables run from 1, and two tables run from reach 0.
                ' For 2 branches and 5 reaches that gives 6 + 30 + 12 = 48 steps.
                WriteProgress(n, (temp.NumBranches * 3) + (temp.NumReaches * 6) + ((temp.NumReaches + 1) * 2), "", Nothing)

                ' ReDim gives indexes 0 to the count, and branches and reaches are stored from
                ' index 1. Reach(0) is initialized as a stream reach because it later receives the
                ' calibration and DO standard row 0.
                ReDim temp.Reach(temp.NumReaches)
                ReDim temp.Branch(temp.NumBranches)

                temp.Branch(0).Initialize()
                temp.Reach(0).Initialize(enumReachType.rtStream)

                For i = 0 To 2
                    Input(fil, temp.NumBranchType(i))
                    Input(fil, item)
                Next

                Input(fil, temp.DSRMile)
                Input(fil, item)
                Input(fil, temp.DSElev)
                Input(fil, item)

                Input(fil, file)
                Input(fil, sect)
                Input(fil, file) 'spare
                Input(fil, file) 'spare

                With temp 'read branch names
                    ' Each branch row holds a row label, then name, type, depth flag, velocity
                    ' equation and reaeration equation. DobbinsCoef exists only from version 300;
                    ' older files get the fixed 12.9.
                    For i = 1 To .NumBranches
                        With .Branch(i)
                            .Initialize()
                            Input(fil, item)
                            Input(fil, .Name)
                            .Name = .Name.Trim
                            Input(fil, .Type)
                            Input(fil, .DepthFlag)
                            Input(fil, .VelocityEqn)
                            Input(fil, .ReaerationEqn)
                            If v >= 300 Then
                                Input(fil, .DobbinsCoef)
                            Else
                                .DobbinsCoef = 12.9
                            End If
                        End With

                        n += 1
                        ' A False from WriteProgress stops the read at once with False. temp is
                        ' discarded and ProjectData is unchanged.
                        If WriteProgress(n, 100, "", Nothing) = False Then Return False
                    Next i
                End With

                Input(fil, file)
                Input(fil, sect)
                Input(fil, file) 'spare

                Input(fil, subsect) 'head numreaches
                Input(fil, file) 'spare
                Input(fil, file) 'spare

                ' Branch data and headwater quality come as two separate tables in branch order,
                ' so both loops run over the same 1..NumBranches range and match rows by position.
                With temp 'read branch data
                    For i = 1 To .NumBranches
                        With .Branch(i)
                            Input(fil, item)
                            Input(fil, .NumReaches)
                            Input(fil, .USReach)
                            Input(fil, .DSReach)
                            Input(fil, .Headwater.Area)
                            Input(fil, .Headwater.Flow.Type)
                            Input(fil, .Headwater.Flow.Flow)
                            Input(fil, .Headwater.Flow.Factor)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, subsect) 'head branchdata
                    Input(fil, file) 'spare
                    Input(fil, file) 'spare

                    For i = 1 To .NumBranches
                        With .Branch(i).Headwater
                            Input(fil, item)
                            Input(fil, .Temp)
                            Input(fil, .CBOD)
                            ' CBOD2 exists only from version 300, the same as in the reach quality
                            ' table below.
                            If v >= 300 Then Input(fil, .CBOD2)
                            Input(fil, .NBOD)
                            Input(fil, .DOx.Type)
                            Input(fil, .DOx.DOx)
                            Input(fil, .DOx.PctSat)
                            Input(fil, .NH3)
                            Input(fil, .Substance)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next i

                    Input(fil, file)
                    Input(fil, sect) 'head dams
                End With

                ' subsect is cleared so an error in the dam section does not report the last branch
                ' subsection.
                subsect = ""
                Input(fil, file)
                Input(fil, temp.NumDams)
                Input(fil, item)

                ' Dam(0) is allocated but never initialized or read; dams are stored from index 1.
                ReDim temp.Dam(temp.NumDams)
                For i = 1 To temp.NumDams
                    temp.Dam(i).Initialize()
                Next

                Input(fil, file)
                With temp
                    For i = 1 To .NumDams
                        With .Dam(i)
                            Input(fil, item)
                            Input(fil, .ReachNum)
                            Input(fil, .Type)
                            Input(fil, .Height)
                            Input(fil, .Coefficient)
                            ' The WQF value and the field after it are read only to advance the
                            ' file; WQF is then set to 0 for every dam loaded.
                            Input(fil, .WQF)
                            Input(fil, file) 'wqf dam
                            .WQF = 0#
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, sect) 'head dam names
                    Input(fil, file) 'blank head
                    Input(fil, subsect) 'blank head

                    ' The field after Type is read into file and dropped. USReach and DSReach are
                    ' reach indexes, which the append step below shifts.
                    For i = 1 To .NumReaches
                        With .Reach(i)
                            .Initialize(enumReachType.rtStream)
                            Input(fil, item)
                            Input(fil, .Name)
                            .Name = .Name.Trim
                            Input(fil, .Type)
                            Input(fil, file)
                            Input(fil, .USReach)
                            Input(fil, .DSReach)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, subsect) 'head reaches

                    ' Every reach table must list the reaches in the same order as the name table,
                    ' because rows are matched by position and not by the label read into item.
                    For i = 1 To .NumReaches
                        With .Reach(i)
                            Input(fil, item)
                            Input(fil, .Length)
                            Input(fil, .DeltaElev)
                            Input(fil, .Area)

                            Input(fil, .Depth.Type)
                            Input(fil, .Depth.Depth)
                            Input(fil, .Depth.Coefficient)
                            Input(fil, .Depth.Exponent)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, subsect) 'head depth

                    'if not for an error in dosag, the simulated in-reach flow would have been saved
                    For i = 1 To .NumReaches
                        With .Reach(i)
                            Input(fil, item)
                            Input(fil, .Flow.Type)
                            Input(fil, .Flow.Flow)
                            Input(fil, .Flow.Factor)

                            Input(fil, .Velocity.Type)
                            Input(fil, .Velocity.Velocity)
                            Input(fil, .Velocity.Coefficient)
                            Input(fil, .Velocity.Exponent)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, subsect) 'head velocity

                    ' flg counts reaches whose K1r in the file differed from K1d, so one summary
                    ' warning is shown instead of one per reach.
                    Dim flg As Integer = 0

                    For i = 1 To .NumReaches
                        With .Reach(i)
                            Input(fil, item)
                            Input(fil, .K1r)
                            Input(fil, .K1d)
                            If v >= 300 Then Input(fil, .KCBOD2)

                            Input(fil, .K3d)
                            Input(fil, .KNH3)
                            Input(fil, .KSubstance)

                            ' The comparison must come before the assignment below, which makes
                            ' the two values equal.
                            If .K1r <> .K1d Then
                                flg += 1
                            End If

                            .K1r = .K1d

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    ' Shown after the loop, so the count covers all reaches.
                    If flg > 0 Then
                        MessageBox.Show("We found " & CStr(flg) & " instances in which K1r was not equal to K1d. " & vbCr & vbCr &
                                        "Because they were not equal, it indicates that in this legacy file it was important to the user to consider the decay of CBOD separate from its oxygen demand. However, this version of Dosag cannot accomodate this type of simulation and K1r is always forced to be equal to K1d. If this is not acceptable, you should use the old DOS version of Dosag.", "Notice", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If

                    Input(fil, file)
                    Input(fil, subsect) 'head reaeration

                    For i = 1 To .NumReaches
                        With .Reach(i)
                            Input(fil, item)
                            Input(fil, .BotFrac)
                            Input(fil, .KSOD)
                            Input(fil, .KPR)

                            Input(fil, .K2.Type)
                            Input(fil, .K2.K2)
                            Input(fil, .K2.EscCoefficient)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    Input(fil, file)
                    Input(fil, subsect) 'head k2

                    ' Initial quality per reach; unlike the headwater table it also carries pH.
                    For i = 1 To .NumReaches
                        With .Reach(i)
                            Input(fil, item)
                            Input(fil, .Temp)
                            Input(fil, .CBOD)
                            If v >= 300 Then Input(fil, .CBOD2)
                            Input(fil, .NBOD)
                            Input(fil, .DOx.Type)
                            Input(fil, .DOx.DOx)
                            Input(fil, .DOx.PctSat)
                            Input(fil, .pH)
                            Input(fil, .NH3)
                            Input(fil, .Substance)

                            n += 1
                            If WriteProgress(n, 100, "", Nothing) = False Then Return False
                        End With
                    Next

                    ' The calibration, DO standard and error-bound tables exist only from version
                    ' 300; older files keep the defaults from Initialize.
                    If v >= 300 Then
                        Input(fil, file)
                        Input(fil, subsect) 'head calibration

                        ' These loops start at 0, so Reach(0) receives the first row.
                        For i = 0 To .NumReaches
                            With .Reach(i).Calibration
                                Input(fil, item)
                                Input(fil, .CBOD)
                                ConvertToNaN(.CBOD)
                                Input(fil, .CBOD2)
                                ConvertToNaN(.CBOD2)
                                Input(fil, .NBOD)
                                ConvertToNaN(.NBOD)
                                Input(fil, .DODef)
                                ConvertToNaN(.DODef)
                                Input(fil, .DOx)
                                ConvertToNaN(.DOx)
                                Input(fil, .NH3)
                                ConvertToNaN(.NH3)
                                Input(fil, .Substance)
                                ConvertToNaN(.Substance)
                                Input(fil, .Flow)
                                ConvertToNaN(.Flow)
                                Input(fil, .Velocity)
                                ConvertToNaN(.Velocity)
                                Input(fil, .Depth)
                                ConvertToNaN(.Depth)
                                Input(fil, .Temp)
                                ConvertToNaN(.Temp)
                                Input(fil, .DOSat)
                                ConvertToNaN(.DOSat)
                                Input(fil, .pH)
                                ConvertToNaN(.pH)

                                n += 1
                                If WriteProgress(n, 100, "", Nothing) = False Then Return False
                            End With
                        Next
                        ' Row 0, "EOM", is the end of the model, which the grids, the run and the
                        ' reports keep with branch 1, the main stem.
                        .Branch(1).Calibration = .Reach(0).Calibration

                        Input(fil, file)
                        Input(fil, subsect) 'head dostd

                        For i = 0 To .NumReaches
                            With .Reach(i)
                                Input(fil, item)
                                Input(fil, .DoStd.MinDO)

                                n += 1
                                If WriteProgress(n, 100, "", Nothing) = False Then Return False
                            End With
                        Next
                        ' Reach 0's minimum DO is copied to branch 1, as the calibration row is
                        ' above.
                        .Branch(1).DoStd.MinDO = .Reach(0).DoStd.MinDO

                        Input(fil, file)
                        Input(fil, subsect) 'head errors

                        With .Errors
                            ' Ten bound records are read but only nine are stored; the tenth
                            ' matches no Case and only advances the file.
                            For i = 1 To 10
                                Input(fil, bnd.Name) 'name
                                Input(fil, bnd.CheckIt) 'checkit
                                Input(fil, bnd.LBound) 'lbound
                                Input(fil, bnd.UBound) 'ubound

                                ' The record's position in the file decides which check it fills,
                                ' from 1 for depth to 9 for high DO.
                                Select Case i
                                    Case 1
                                        .Depth = bnd
                                    Case 2
                                        .Velocity = bnd
                                    Case 3
                                        .Reaeration = bnd
                                    Case 4
                                        .SODRate = bnd
                                    Case 5
                                        .SOD = bnd
                                    Case 6
                                        .DODef = bnd
                                    Case 7
                                        .Flow_Soil = bnd
                                    Case 8
                                        .DONeg = bnd
                                    Case 9
                                        .DOHigh = bnd
                                End Select
                            Next
                        End With
                    End If

                    ' Per-branch counts of reach types are rebuilt from the loaded reaches. Each
                    ' reach's Type is used as the array index, so a type outside the array's
                    ' bounds throws and is reported as a read error.
                    For i = 1 To .NumBranches
                        With .Branch(i)
                            For j = 1 To 7
                                .NumReachType(j) = 0
                            Next

                            ' A branch's reaches must be contiguous; with USReach 4 and NumReaches
                            ' 3, reaches 4, 5 and 6 are counted.
                            For j = .USReach To .USReach + .NumReaches - 1
                                .NumReachType(temp.Reach(j).Type) += 1
                            Next j
                        End With
                    Next

                    ' The loaded project takes the class's FileName and is marked unmodified; in
                    ' append mode these two values are not carried over.
                    .FileName = FileName
                    .Modified = False
                End With
            Catch ex As Exception
                ' Only this error path closes fil; the other return paths in this method leave it
                ' as the caller opened it.
                FileClose(fil)
                ' sect, subsect and item hold the last labels read, which locate the failure.
                ErrorMsg("An error occurred while reading the file: " & FileName & ". " &
                     "The last successfully read sections of the file, just prior to the error, were:" & vbCr & vbCr &
                         "Section: " & sect & vbCr &
                         "Subsection: " & subsect & vbCr &
                         "Item: " & item, ex)

                ' Progress is driven to 100 of 100 before returning False.
                WriteProgress(100, 100, "", Nothing)

                Return False
            End Try

            ' Appending merges only branches, reaches and dams; the appended file's descriptions,
            ' settings, thetas and error bounds are dropped.
            If Append Then
                With ProjectData
                    'append the new data from temp to the existing data
                    ReDim Preserve .Branch(.NumBranches + temp.NumBranches)
                    ' Inside With ProjectData, .NumBranches and .NumReaches keep their old values
                    ' until the updates at the end. So i - .NumBranches maps back to temp's
                    ' indexes from 1 onward, and the link offsets use the old reach count. With 3
                    ' existing branches and 10 reaches, appended branch 1 becomes branch 4 and a
                    ' link to reach 2 becomes 12.
                    For i = .NumBranches + 1 To .NumBranches + temp.NumBranches
                        .Branch(i) = temp.Branch(i - .NumBranches).Copy

                        With .Branch(i)
                            ' The values 0 and EOM are left unshifted; every other link moves by
                            ' the old reach count.
                            If .USReach <> 0 Then .USReach += ProjectData.NumReaches
                            If .DSReach <> EOM Then .DSReach += ProjectData.NumReaches
                        End With
                    Next

                    ReDim Preserve .Reach(.NumReaches + temp.NumReaches)
                    For i = .NumReaches + 1 To .NumReaches + temp.NumReaches
                        ' Reaches are copied the same way, and their links get the same offset as
                        ' the branch links.
                        .Reach(i) = temp.Reach(i - .NumReaches)

                        With .Reach(i)
                            If .USReach <> 0 Then .USReach += ProjectData.NumReaches
                            If .DSReach <> EOM Then .DSReach += ProjectData.NumReaches
                        End With
                    Next


                    ReDim Preserve .Dam(.NumDams + temp.NumDams)
                    For i = .NumDams + 1 To .NumDams + temp.NumDams
                        .Dam(i) = temp.Dam(i - .NumDams)
                        ' Each dam's reach number is shifted by the old reach count,
                        ' unconditionally.
                        .Dam(i).ReachNum += .NumReaches
                    Next

                    ' The counts are raised last; raising them earlier would change the index
                    ' mapping and the offsets used in the loops above.
                    .NumBranches += temp.NumBranches
                    .NumReaches += temp.NumReaches
                    .NumDams += temp.NumDams
                End With
            Else
                'replace current project data with that read from the file
                ProjectData = temp.Copy
            End If

            ' Reached only after the loaded data has been stored.
            WriteProgress(100, 100, "", Nothing)

            Return True
        Catch ex As Exception
            ' Catches failures from the storing step after parsing, and reports them with no extra
            ' message.
            ErrorMsg("", ex)
            Return False
        End Try
    End Function
End Class

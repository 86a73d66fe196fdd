Partial Friend Class clsProject

    Friend Shared BranchDesc() As String = {"Main Stem", "Branch", "Sub-branch", "Sub-branch 4", "Sub-branch 5", "Sub-branch 6", "Sub-branch 7", "Sub-branch 8", "Sub-branch 9", "Sub-branch 10", "Sub-branch 11", "Sub-branch 12"}
    Friend Shared ReachDesc() As String = {"", "Stream", "Intake", "Discharge", "Tributary", "Branch Jct", "Dam", "Null"}
    ''' <summary>
    ''' Same order as ReachDesc, with the same 0 to 7 range as NumReachType.
    ''' </summary>
    Friend Shared ReachDescShort() As String = {"", "S", "I", "D", "T", "B", "M", "Null"}
    Friend Shared SoilDesc() As String = {"", "Atlantic Coast Flatwoods", "Southern Coastal Plain", "Sand Hills", "Southern Piedmont", "Blue Ridge, Ridge & Valley"}
    Friend Shared DamDesc() As String = {"", "Broad-Crest: Flat", "Sharp-Crest: Slope Face", "Sharp-Crest: Vert Face", "Sluice Gate: Submerged", "Calibrated: User Defined"}
    Friend Shared PoolRiffleDesc() As String = {"", "Channel Controlled", "Pool and Riffle", "User Specified"}
    Friend Shared TypeDesc() As String = {"Fixed", "Calculated"}
    Friend Shared DOSatEqnDesc() As String = {"", "Traditional ASCE", "APHA Standard Methods"}
    Friend Shared VelocityEqnDesc() As String = {"", "Ga Soil Eqn", "V=cQ^n"} '(q ^ m) * (d ^ n) (for Velocity and Depth) 
    Friend Shared ReaerationEqnDesc() As String = {"", "Tsivoglou", "O'Connor"}
    Friend Shared DOStdDesc() As String = {"No DO Standard", "Fixed Minimum", "User-defined by Reach", "Natural DO Standard", "Special"}

    Friend Const MIN_DAM_HT As Double = 5.0
    ''' <summary>
    ''' EOM as a DSReach marks no further downstream reach, and the renumbering code never shifts
    ''' it.
    ''' </summary>
    Friend Const EOBR = 999, EOM = 9999

    Friend Soil() As structSoil
    Friend Const TypeList = "Fixed|Calculated"

    Public ProjectData As structProject
    Public LastProjectData As structProject
    Friend RunProjectData As structProject 'what the last run computed, LastProjectData at the next run
    Friend NumPriorRuns As Integer

    Private xmin, ymin, xmax, ymax As Double
    Private level As Integer
    Private firstX, firstY, lastX, lastY As Double
    Private customLimits As Boolean
    Private ScaledPicture As modCommon.clsScaledPicture

    Friend Sub New()
        Dim n As Integer

        ProjectData.Initialize()
        LastProjectData.Initialize()
        NumPriorRuns = 0

        ' Soil(1..5) lines up with SoilDesc(1..5). Choose is 1-based, so pass n takes the nth
        ' value.
        ReDim Soil(5) 'the zeroeth item is unused
        For n = 1 To 5
            With Soil(n)
                .Bo = Choose(n, 0.181, 0.181, 0.051, 0.137, 0.27)
                .Qa = Choose(n, 0.19, 0.19, 0.112, 0.522, 0.662)
                .Sb = Choose(n, 0, 0, 0.695, 0.264, 0)
                .Ac = Choose(n, 0, 0, 0, -0.333, -0.437)
                .Ld = Choose(n, 0.219, 0.219, 0, 0.348, 0)
            End With
        Next
    End Sub

#Region "Branches"
    Friend Sub AddBranch(Name As String, DSReach As Integer, After As Boolean, numReachesAdded As Integer, reachType As enumReachType)
        'Current(numReachesAdded) reaches will be added plus one Branch Junctions

        Try
            With ProjectData

                'Add a branch junction unless we're adda afterthe last reach
                If DSReach <> EOM Then
                    ' Must run before the new reaches are appended. It renumbers every reach from
                    ' the insertion point on, and the appended reaches must not be shifted.
                    ' NumBranches + 1 names the branch not yet counted.
                    InsertReaches(DSReach, After, 1, enumReachType.rtBranch, $"Confluence with branch {.NumBranches + 1} ({Name})")
                End If

                'The reaches have already been defined globally for all branches so we can simply add an empty branch
                'though we may need to change the DS reach if the official DS reach is not defined globally

                .NumReaches += numReachesAdded
                ReDim Preserve .Reach(.NumReaches)

                'I changed this from a Do to a For loop 08-02-12 because there were a couple situations when adding a muliply reaches where the 
                'branch ended up only containing one reach
                For cnt As Integer = .NumReaches To .NumReaches - numReachesAdded + 1 Step -1
                    With .Reach(cnt)
                        .Initialize(reachType)
                        .USReach = CInt(IIf(cnt = ProjectData.NumReaches - numReachesAdded + 1, 0, cnt - 1))
                        .DSReach = CInt(IIf(cnt = ProjectData.NumReaches, DSReach + IIf(After, 1, 0), cnt + 1))
                        ProjectData.NumReachType(.Type) += 1
                    End With
                Next

                .NumBranches += 1
                ReDim Preserve .Branch(.NumBranches)

                With .Branch(.NumBranches)
                    .Initialize()

                    'Added 11-11-11 to set the new branch type depending on the type of the dischargee
                    'if this is the first branch
                    If ProjectData.NumBranches = 1 Then
                        .Type = enumBranchType.btMainStem
                    Else
                        'Me was formerly the last branch.  We've added a branch so we shift Me down one
                        ProjectData.Branch(ProjectData.NumBranches) = ProjectData.Branch(ProjectData.NumBranches - 1)
                    End If
                    .Name = Name
                    .NumReachType = New Integer(7) {}
                    .NumReaches = numReachesAdded
                    .NumReachType(reachType) += .NumReaches
                    ' The new reaches sit at the end of the array, so with 10 existing reaches and
                    ' 3 new ones USReach is 11.
                    .USReach = ProjectData.NumReaches - .NumReaches + 1
                    ' Equals the slot InsertReaches just gave the junction, so the branch
                    ' discharges into it. DSReach 5 with After gives 6.
                    .DSReach = DSReach + IIf(After, 1, 0)
                    ' One level deeper than the branch that holds the reach it discharges into.
                    If ProjectData.NumBranches > 1 Then .Type = CType(ProjectData.Branch(CalcBN(.DSReach)).Type + 1, enumBranchType)
                End With

                .Modified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Sub AddBranch(Name As String, DSReach As Integer, After As Boolean, NewBranch As structBranch, NewReach() As structReach)
        Try
            With ProjectData
                'Add a branch junction unless we're adding after the last reach
                If DSReach <> EOM Then
                    InsertReaches(DSReach, After, 1, enumReachType.rtBranch, $"Confluence with branch {.NumBranches + 1} ({Name})")
                End If
                Dim rCount As Integer = NewBranch.NumReaches
                Dim reachesPre As Integer = ProjectData.NumReaches

                'The reaches have already been defined globally for all branches so we can simply add an empty branch
                'though we may need to change the DS reach if the official DS reach is not defined globally

                .NumReaches += rCount
                ReDim Preserve .Reach(.NumReaches)

                'I changed this from a Do to a For loop 08-02-12 because there were a couple situations when adding a muliply reaches where the 
                'branch ended up only containing one reach
                For cnt As Integer = .NumReaches To .NumReaches - rCount + 1 Step -1
                    ' NewReach is read from index 1 up. With 10 reaches before the copy and 3 new,
                    ' Reach(11..13) get NewReach(1..3). reachesPre is taken after InsertReaches,
                    ' so it already counts the junction.
                    .Reach(cnt) = NewReach(cnt - reachesPre)
                    With .Reach(cnt)
                        .USReach = CInt(IIf(cnt = ProjectData.NumReaches - rCount + 1, 0, cnt - 1))
                        .DSReach = CInt(IIf(cnt = ProjectData.NumReaches, DSReach + IIf(After, 1, 0), cnt + 1))
                        ProjectData.NumReachType(.Type) += 1
                    End With
                Next

                .NumBranches += 1
                ReDim Preserve .Branch(.NumBranches)

                .Branch(.NumBranches) = NewBranch

                With .Branch(.NumBranches)
                    .USReach = ProjectData.NumReaches - .NumReaches + 1
                    .DSReach = DSReach + IIf(After, 1, 0)
                    'Changed 7-25-12 from DSReach to .DSReach
                    .Type = CType(ProjectData.Branch(CalcBN(.DSReach)).Type + 1, enumBranchType)
                End With

                .Modified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Sub DeleteBranch(b As Integer, Optional CheckGeometry As Boolean = True)

        Try
            Dim reach2Del As Integer = -1
            With ProjectData

                If MessageBox.Show($"Are you really sure you want to delete branch {b} ({ .Branch(b).Name})? You will not be able to undo this change.", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Exit Sub
                End If

                If .Branch(b).NumReaches <> 0 Then

                    'Make sure that this branch doesn't discharge to a reach on this branch
                    For cnt As Integer = 1 To .NumBranches
                        If CalcBN(.Branch(cnt).DSReach) = b Then
                            MessageBox.Show($"Branch {cnt} ({ .Branch(cnt).Name}) indicates that it discharges into reach {.Branch(cnt).DSReach} ({ .Reach(.Branch(cnt).DSReach).Name}) which is part of this branch. You cannot delete this branch until all connections to it have been removed.", "Error Deleting Branch", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Next

                    'Ask if the user wants to delete the downstream Branch Junction to which the branch is connected
                    Select Case MessageBox.Show($"This will delete ALL reaches assigned to this branch. Do you also want to delete the downstream Branch Junction ({.Reach(.Branch(b).DSReach).Name}) to which this branch was previously connected?\n\nYes:\tdelete branch, reaches, and downstream junction\n\nNo:\tdelete only branch and reaches\n\nCancel:\tabort this operation".Replace("\n", vbCrLf).Replace("\t", vbTab).Replace("\b", "•"), "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                        Case DialogResult.Yes
                            reach2Del = .Branch(b).DSReach
                        Case DialogResult.Cancel
                            Exit Sub
                    End Select

                    'Delete the branch's first reach repeatedly until there are no reaches left in the branch
                    For i As Integer = 1 To .Branch(b).NumReaches
                        If Not DeleteReach(.Branch(b).USReach, True) Then Exit Sub
                    Next
                End If

                ' Done before the shift below overwrites Branch(b).
                .NumBranchType(.Branch(b).Type) -= 1

                'And shift the branches down
                For cnt As Integer = b To .NumBranches - 1
                    .Branch(cnt) = .Branch(cnt + 1)
                Next
                .NumBranches -= 1

                ' Deleted only after the branch has left the list, because DeleteReach refuses any
                ' reach that a branch names as its DSReach, and this branch named the junction.
                If reach2Del <> -1 Then DeleteReach(reach2Del, True)

                .Modified = True

                If CheckGeometry Then CalcProcess(False)
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    Friend Function GetBranch(b) As structBranch
        Return ProjectData.Branch(b)
    End Function

    'inserts one or more reaches in branch numInsReaches before r'th reach
    Friend Sub InsertReaches(r As Integer, After As Boolean, numInsReaches As Integer, reachType As enumReachType, reachName As String)
        Dim b As Integer

        Try
            With ProjectData

                b = CalcBN(r)

                ' b comes from the original r, so After inserts into r's branch even when r is
                ' that branch's last reach.
                If After Then r += 1

                'Increment the following reaches' upstream and downsteam pointers if they come after
                'reach r

                With .Branch(b)
                    .NumReaches += numInsReaches
                    .NumReachType(reachType) += numInsReaches
                End With

                'Increment all other branches' downstream pointers if they follow reach r
                For cnt As Integer = 1 To .NumBranches
                    ' Branch b's own USReach is never moved, so inserting before its first reach
                    ' makes the new reach the branch's first.
                    If cnt <> b Then
                        With .Branch(cnt)
                            If .USReach >= r Then .USReach += numInsReaches
                            If .DSReach >= r And .DSReach <> EOM Then .DSReach += numInsReaches
                        End With
                    End If
                Next

                'Increment the number of reaches in the system
                .NumReaches += numInsReaches

                'I changed this from numReaches+1 to numReaches on 5-26-11 because, although the select case below
                'seemed to fill in new reach(news) here, it requires .reach be of size numreaches.  Then the lines immediately
                'following chg it to numreaches+1.  I think numreaches+1 writes to a nonexistant 0th element.
                ReDim Preserve .Reach(.NumReaches)

                'Set all DS reaches' attributes other than r
                For cnt As Integer = .NumReaches To r + numInsReaches Step -1
                    .Reach(cnt) = .Reach(cnt - numInsReaches)
                    'changed x3 below to > from >= on 12-30-10 because USReach was being initted to EOM upon adding a
                    'reach downstream of a branch junction
                    'Changed reachones to 0, see comments in DeleteReach

                    'P.reach(reach).dsreach can equal EOM; we don't want to disturb this
                    If .Reach(cnt).USReach >= r - 1 And .Reach(cnt).USReach <> 0 Then .Reach(cnt).USReach += numInsReaches
                    If .Reach(cnt).DSReach >= r And .Reach(cnt).DSReach <> EOM Then .Reach(cnt).DSReach += numInsReaches
                Next

                For cnt As Integer = 1 To .NumDams
                    With .Dam(cnt)
                        'P.dam(cnt).reachnum is always an actual reachnum, never EOM
                        If .ReachNum >= r Then .ReachNum += numInsReaches
                    End With
                Next

                'Set set the new reaches' attributes
                For cnt As Integer = r To r + numInsReaches - 1
                    ' New reaches copy their other attributes from a neighbour. When they end the
                    ' array that is the reach before them; otherwise it is the first reach after
                    ' them.
                    If r + numInsReaches > .NumReaches Then
                        .Reach(cnt) = .Reach(r - 1)
                    Else
                        .Reach(cnt) = .Reach(r + numInsReaches)
                    End If
                    With .Reach(cnt)
                        .Name = reachName
                        .Type = reachType
                        'Changed 8-2-12 from ProjectData.Reach(r - 1).DSReach to r- 1
                        .USReach = CInt(IIf(cnt = ProjectData.Branch(b).USReach, 0, cnt - 1))
                        .DSReach = cnt + 1

                        ' Only stream reaches keep geometry. Other types get zero length, area and
                        ' elevation drop instead of the neighbour's values.
                        If reachType <> enumReachType.rtStream Then
                            .Length = 0
                            .Area = 0
                            .DeltaElev = 0
                        End If
                    End With
                Next

                ' True when the new reaches end at the downstream end of branch b (its NumReaches
                ' already counts them). The old last reach's outlet, another branch's junction or
                ' EOM, passes to the last new reach, and the old last reach now drains into r.
                If r + numInsReaches - 1 = .Branch(b).USReach + .Branch(b).NumReaches - 1 Then
                    Dim dsr As Integer = .Reach(r - 1).DSReach
                    .Reach(r - 1).DSReach = r
                    .Reach(r + numInsReaches - 1).DSReach = dsr
                ElseIf r + numInsReaches <= .NumReaches Then
                    .Reach(r + numInsReaches).USReach = r + numInsReaches - 1
                End If

                If r = 1 Then
                    .Reach(1).USReach = 0
                End If

                '08-02-12 Added for case when add multiple reaches
                'However, I don't really see how this ever avoided an error except, evidently, in the error-causing
                'case of USReach being evaluated incorrectly above.  Infinite recursion?
                If r = 1 AndAlso .Reach(r + numInsReaches).USReach = 0 Then
                    .Reach(r + numInsReaches).USReach = r + numInsReaches - 1
                End If

                .Modified = True
            End With

        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
    End Sub

    'deletes the rth reach
    'Must return true for deletion and false for cancel
    Friend Function DeleteReach(r As Integer, Optional ForceDelete As Boolean = False) As Boolean

        Dim b As Integer
        Try
            With ProjectData
                If Not ForceDelete AndAlso
                    MessageBox.Show($"Are you really sure you want to delete reach {r} ({ .Reach(r).Name})? You will not be able to undo this change.", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                    Return False
                End If

                'Make sure no discharge branch has this as its downstream reach
                For cnt As Integer = 1 To .NumBranches
                    If .Branch(cnt).DSReach = r Then
                        MessageBox.Show($"Branch {cnt} ({ .Branch(cnt).Name}) indicates that it discharges into this reach. You cannot delete this reach until all connections to it have been removed.", "Error Deleting Reach", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                Next

                'Adjust the branch header info to reflect the removal of this reach
                b = CalcBN(r)
                With .Branch(b)
                    ' ForceDelete lets DeleteBranch remove a branch's last reach.
                    If .NumReaches = 1 And Not ForceDelete Then
                        ErrorMsg("You cannot delete the only reach in a branch.")
                        Return False
                    End If

                    .NumReaches -= 1
                    .NumReachType(ProjectData.Reach(r).Type) -= 1
                    ' For the reach's own branch, raising USReach here and the general decrement
                    ' below cancel out, so the branch still starts at slot r, which now holds the
                    ' next reach. DeleteBranch relies on this when it deletes USReach repeatedly.
                    If .USReach = r Then .USReach += 1
                End With

                ' Type counts are kept both per branch and for the whole project, and both must
                ' drop.
                .NumReachType(.Reach(r).Type) -= 1

                'First adjust the other branch header pointers if they follow this reach
                For cnt As Integer = 1 To .NumBranches

                    'Adjust moving-up pointers
                    With .Branch(cnt)
                        If .USReach > r Then
                            .USReach -= 1
                            'this was moved outside this if statement on 1/7/10 because I think it's
                            'generically safe enough that dsreach does not change even if usreach does
                        End If
                        If .DSReach > r And .DSReach <> EOM Then .DSReach -= 1
                    End With
                Next

                'A dam on this reach goes with it
                For d As Integer = 1 To .NumDams
                    If .Dam(d).ReachNum = r Then
                        For cnt As Integer = d To .NumDams - 1
                            .Dam(cnt) = .Dam(cnt + 1)
                        Next
                        .NumDams -= 1
                        Exit For
                    End If
                Next

                'Adjust the dam number pointers
                For cnt As Integer = 1 To .NumDams
                    With .Dam(cnt)
                        'numbereach is always an actual reachnum, never EOM
                        If .ReachNum > r Then .ReachNum -= 1
                    End With
                Next

                'Now shift the reaches down
                'adjust the reach head pointers
                For cnt As Integer = r To .NumReaches - 1
                    .Reach(cnt) = .Reach(cnt + 1)
                    If .Reach(cnt).DSReach >= r And .Reach(cnt).DSReach <> EOM Then .Reach(cnt).DSReach -= 1
                    If .Reach(cnt).USReach >= r And .Reach(cnt).USReach <> EOM Then .Reach(cnt).USReach -= 1
                Next

                'In the case of the branch's first reach, Usreach is not shifted since there are no lower-numbered reaches in the branch
                'however, the preceding section will shift it to what is actually the last reach in the previous branch
                'so set it back to 0
                If .Branch(CalcBN(r)).USReach = r Then .Reach(r).USReach = 0

                ' Decremented after the shift loop, whose bound used the old count. The array
                ' keeps its length, so the slot past NumReaches repeats the one before it; only
                ' indices up to NumReaches are meaningful.
                .NumReaches -= 1

                .Modified = True
            End With
        Catch ex As Exception
            ErrorMsg("", ex)
        End Try
        Return True
    End Function

#End Region
#Region "Dams"
    Friend Sub AddDam(Name As String, DSReach As Integer, After As Boolean)
        Dim d As Integer

        With ProjectData

            'Insert the dam reach (remember that this creates a single new reach)
            InsertReaches(DSReach, After, 1, enumReachType.rtDam, Name)

            'Add a dam to the list
            .NumDams += 1
            ReDim Preserve .Dam(.NumDams)

            'Update the dam pointers
            d = .NumDams

            With .Dam(d)
                .Initialize()
                .Name = Name
                ' Same index InsertReaches gave the dam reach. The dam is added after that call,
                ' so the ReachNum shift of existing dams inside InsertReaches does not touch it.
                .ReachNum = DSReach + IIf(After, 1, 0)
            End With
            .Modified = True
        End With
    End Sub

    Friend Sub DeleteDam(d As Integer)
        With ProjectData
            If MessageBox.Show($"Are you really sure you want to delete the dam at reach {.Dam(d).ReachNum} ({ .Reach(.Dam(d).ReachNum).Name})? You will not be able to undo this change.", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If

            'Delete the dam reach, and the dam with it
            If Not DeleteReach(.Dam(d).ReachNum) Then Exit Sub

            .Modified = True
        End With
    End Sub

#End Region
#Region "Standards"

    'Read the header information at the beginning of all project (inputs) files
    Private Function ReadHeader(ByRef Proj As structProject, fil As Integer, ByRef Ver As Integer, IsModelFile As Boolean) As Boolean
        Dim LabelStr As String, VerStr As String
        Dim numReaches As Integer 'these count the number of reaches and branches
        Dim numBranches As Integer 'found in the intake file.  if it doesn't agree with #'s in project
        'the project is invalid.
        Try
            LabelStr = ""
            VerStr = ""
            ' Each Input call takes one comma-delimited field. The label written before each value
            ' is read into LabelStr and dropped, so this order must follow WriteHeader.
            Input(fil, LabelStr)
            Input(fil, Proj.Name)
            Proj.Name = Proj.Name.Trim
            Input(fil, LabelStr)
            Input(fil, Proj.ModelDate)
            Input(fil, VerStr)
            Input(fil, LabelStr)
            ' Version text becomes an integer in hundredths: 4.00 gives 400 and 2.1 gives 210.
            Ver = CInt(Val(VerStr) * 100)
            ' Model file headers carry no reach and branch counts, matching WriteHeader.
            If IsModelFile Then
                Return True
            End If

            Input(fil, LabelStr)
            Input(fil, numReaches)
            Input(fil, LabelStr)
            Input(fil, numBranches)
            Input(fil, LabelStr)
            Input(fil, LabelStr)
            'if there is an error in these two numbers, SOLLEMEX will not run.  It's the users'
            'responsibility to ensure that these numbers are accurate
            If numReaches <> ProjectData.NumReaches Or numBranches <> ProjectData.NumBranches Then
                'we need to notify the user that the basins are not compatible
                ErrorMsg("Error reading header in calibration or standards file: the number of branches or reaches does not match the model file.")
                ' The counts are checked against the loaded ProjectData, not Proj, so the file
                ' must match the model already open. Proj's name and date are already overwritten
                ' when this returns False.
                Return False
            End If
            Return True
        Catch ex As Exception
            ErrorMsg("Error while reading file header; the file is invalid.", ex)
            Return False
        End Try
    End Function

    'Write the header information at the beginning of all project (inputs and results) files
    'Modified 2.0.6 - 8/30/2010 - because these files are designed to be used directly as input files for creating standards or error tests, the lines denoting the
    'number of reaches and branches must contain a garbage string as these parameters are assumed from the previous network.
    'Modified 2.0.6 - 9/7/2010 - now uncommented because currently SOLLEMEX 2 can't read standards files that are in SOLLEMEX 3
    'format.  Therefore lowered var ver # to 2.0.
    Private Sub WriteHeader(fil As Integer, IsModelFile As Boolean, Optional Version2 As Boolean = False)
        With ProjectData
            ' WriteLine encloses strings in double quotes, so an embedded quote would break Input
            ' when the file is read back. It becomes two apostrophes.
            WriteLine(fil, "PROJ: ", .Name.Replace("""", "''"))
            ' Fixed month-day-year pattern, independent of the machine's culture.
            WriteLine(fil, "DATE: ", Format(.ModelDate, "MM-dd-yyyy")) 'hopefully this should work in any sane country
            WriteLine(fil, IIf(Version2, "2.1", "4.00"), " = SolleMex Version Number")
            WriteLine(fil, "")
            If Not IsModelFile Then
                WriteLine(fil, .NumReaches, " = TOTAL No. Model Reaches")
                WriteLine(fil, .NumBranches, " = TOTAL No. Model Branches")
            End If
        End With
    End Sub


#End Region

End Class

''' <summary>
''' The Profiles tab: frmMain.DrawGraph fills chtProfile from the open project, and the chart
''' draws it.
''' </summary>
Public Class ChartTests

    <Fact>
    Public Sub ProfileTabPlotsEachBranch()
        Using frm As frmMain = OpenSample()
            frm.chkReachNumbers.Checked = True
            ' Entering the tab shows the first category, elevation, for all branches.
            frm.TabMain.SelectedIndex = 4
            Application.DoEvents()

            With frm.chtProfile
                Assert.Equal("All Branches", .Header.Content)
                Assert.Equal(ThisProject.ProjectData.NumBranches, .Series.Count)
                Dim MainStem = .Series(0)
                Assert.Equal(ThisProject.ProjectData.Branch(1).Name, MainStem.Name)
                ' Points are (river mile, value), from the branch's upstream reach down.
                Dim Points = CType(MainStem.DataSource, List(Of clsChartData))
                With ThisProject.ProjectData.Reach(ThisProject.ProjectData.Branch(1).USReach)
                    Assert.Equal(.RMile, Points(0).X, 2)
                    Assert.Equal(.Elev, Points(0).Y, 2)
                End With
                ' River miles run right to left, from 0 unless the data go below it.
                Assert.True(.AxisX.Reversed)
                Assert.Equal(0.0, .AxisX.ActualMin)

                ' The picture (as copied or printed) shows the plot area and branch 1's blue symbols.
                Using bmp As New Bitmap(.Width, .Height)
                    .DrawToBitmap(bmp, New Rectangle(0, 0, .Width, .Height))
                    Dim Colors As New List(Of Color)
                    For x As Integer = 0 To bmp.Width - 1
                        For y As Integer = 0 To bmp.Height - 1
                            Colors.Add(bmp.GetPixel(x, y))
                        Next
                    Next
                    Assert.Contains(Colors, Function(c) c.ToArgb = SystemColors.Info.ToArgb)
                    Assert.Contains(Colors, Function(c) c.B > 150 AndAlso c.R < 100 AndAlso c.G < 100)
                End Using
            End With
        End Using
    End Sub

End Class

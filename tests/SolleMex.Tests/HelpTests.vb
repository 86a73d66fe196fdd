''' <summary>
''' Help menu: update checks and registration against the update server stand-in.
''' </summary>
Public Class HelpTests
    Implements IDisposable

    Private Folder As String = IO.Path.Combine(IO.Path.GetTempPath, "HelpTests" & Guid.NewGuid.ToString("N"))
    Private Server As Net.HttpListener
    Private Location As String

    Public Sub New()
        ' The folder must exist before the server is started on it and before Serve writes into
        ' it.
        IO.Directory.CreateDirectory(Folder)
        ' A free port on localhost for the stand-in.
        Dim Probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Binding to port 0 makes the system pick an unused port. The probe is stopped straight
        ' away so the server can take that same port.
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, Net.IPEndPoint).Port
        Probe.Stop()
        ' The listener returned here is the one Dispose stops.
        Server = UpdateServer.UpdateServer.Start(Port, Folder)
        ' The location ends in /Download/. The first test rewrites its scheme to https: to predict
        ' the address a schemeless location is asked at.
        Location = "http://localhost:" & Port & "/Download/"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stopping the server comes before deleting the folder, so nothing is served from it while
        ' it is removed.
        Server.Stop()
        IO.Directory.Delete(Folder, True)
    End Sub

    ' The stand-in serves Version as the newest and an installer of 20000 bytes.
    Private Sub Serve(ByVal Version As String)
        IO.File.WriteAllText(IO.Path.Combine(Folder, "SolleMexVersion.txt"), Version & vbCrLf & "SolleMexSetupTest.exe" & vbCrLf)
        ' VB array bounds are inclusive, so Byte(19999) is 20000 zero bytes. That is the size the
        ' progress and download checks expect.
        IO.File.WriteAllBytes(IO.Path.Combine(Folder, "SolleMexSetupTest.exe"), New Byte(19999) {})
    End Sub

    <Fact>
    Public Sub NewerVersionIsDownloadedWithProgress()
        Serve("99.0.0.0")
        Dim Updates As New clsUpdates("SolleMex", "")
        Dim Shown As Integer, Total As Integer
        ' The handler keeps only the last report, so after the download Shown and Total hold the
        ' final Value and MaxValue.
        AddHandler Updates.Progress, Sub(Value, MaxValue, Text)
                                         Shown = Value
                                         Total = MaxValue
                                     End Sub
        Dim Commandline As String = ""
        ' The second argument is False, as in the no-message theory below, so no box is expected
        ' here.
        Assert.True(Updates.UpdatesInstalled(Location, False, Commandline))
        ' The final progress report must equal the file size: 20000 of 20000.
        Assert.Equal({20000, 20000}, {Shown, Total})
        ' The command line carries the installer path in double quotes, and Trim strips them.
        Dim Installer As String = Commandline.Trim(""""c)
        Assert.Equal(20000, New IO.FileInfo(Installer).Length)
        IO.File.Delete(Installer)
        ' A location typed without a scheme, and the built-in one, are asked over HTTPS: the
        ' stand-in's plain HTTP gives them no update.
        Dim Texts As New List(Of String)
        Dim Note As Action(Of Form) = Sub(f)
                                          ' The box's text is read from its private msgbox_text
                                          ' field. The box is then closed so the code that showed
                                          ' it can go on.
                                          Texts.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                          f.Close()
                                      End Sub
        Boxes(Sub() Updates.UpdatesInstalled(Location.Substring("http://".Length), True, Commandline), Note)
        Dim Saved As String = GetSetting("DOSAG", "Updates", "Location")
        Restore("Updates", "Location", "")
        Try
            Using frm As New frmMain
                frm.Show()
                ' DoEvents lets the window finish showing before its menu is clicked.
                Application.DoEvents()
                Boxes(Sub() frm.mnuHelpUpdates.PerformClick(), Note)
            End Using
        Finally
            Restore("Updates", "Location", Saved)
        End Try
        Assert.Equal({Location.Replace("http:", "https:"), "https://www.updates.example/Download/"}, Texts.Select(Function(t) t.Split(vbCr)(0).Replace("Unable to check for updates at ", "")))
    End Sub

    ''' <summary>
    ''' The same version served, or nothing listening at the location: no update and, when not
    ''' interactive, no message.
    ''' </summary>
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub NoUpdateWhenSameVersionOrUnreachable(ByVal Reachable As Boolean)
        ' The server offers the test assembly's own version, so nothing is newer.
        Serve(GetType(clsUpdates).Assembly.GetName.Version.ToString)
        If Not Reachable Then Server.Stop()
        Dim Commandline As String = ""
        ' When Reachable is False, nothing listens at the location.
        Assert.False(New clsUpdates("SolleMex", "").UpdatesInstalled(Location, False, Commandline))
        Assert.Equal("", Commandline)
    End Sub

    <Fact>
    Public Sub RegisterSendsTheAddressAndMarksTheProgramRegistered()
        ' All three settings are saved so the Finally block can put each one back, or remove it if
        ' it was absent.
        Dim Saved() As String = {GetSetting("DOSAG", "Updates", "Location"), GetSetting("DOSAG", "Registration", "Registered"), GetSetting("DOSAG", "Registration", "EMail")}
        SaveSetting("DOSAG", "Updates", "Location", Location)
        ' The program is marked unregistered so the registration prompt runs.
        SaveSetting("DOSAG", "Registration", "Registered", "False")
        Try
            ' A Windows Forms timer ticks on the UI thread, so it still fires while the modal
            ' dialogs run their own message loops.
            Using frm As New frmMain, Answer As New Timer With {.Interval = 200}
                ' Answers the e-mail prompt, then the thank-you message.
                AddHandler Answer.Tick, Sub()
                                            ' Every open form except the main window counts as a
                                            ' dialog. ToList takes a snapshot, because pressing OK
                                            ' closes forms and changes OpenForms. The prompt and
                                            ' the thank-you box are answered on successive ticks.
                                            For Each Dialog As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f IsNot frm).ToList
                                                Dim Controls = Dialog.Controls.Cast(Of Control)
                                                For Each Box In Controls.OfType(Of TextBox)
                                                    Box.Text = "user@mail.example"
                                                Next
                                                ' First throws if a dialog has no button captioned
                                                ' OK.
                                                Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                            Next
                                        End Sub
                frm.Show()
                Application.DoEvents()
                Answer.Start()
                ' PerformClick returns only after the timer has closed both dialogs.
                frm.mnuHelpRegister.PerformClick()
                Answer.Stop()
            End Using
            Assert.Equal("True", GetSetting("DOSAG", "Registration", "Registered"))
            Assert.Contains("EMail=user@mail.example", IO.File.ReadAllText(IO.Path.Combine(Folder, "Registrations.txt")))
        Finally
            Restore("Updates", "Location", Saved(0))
            Restore("Registration", "Registered", Saved(1))
            Restore("Registration", "EMail", Saved(2))
        End Try
    End Sub

    <Fact>
    Public Sub HelpDocumentIsHandedToXdgOpen()
        ' A stand-in xdg-open, first on the PATH, notes the file it is handed.
        Dim Opened As String = IO.Path.Combine(Folder, "opened.txt"), SavedPath As String = Environment.GetEnvironmentVariable("PATH")
        ' The script writes its first argument, plus echo's newline, into opened.txt. Its lines
        ' end in LF so the shell reads them.
        IO.File.WriteAllText(IO.Path.Combine(Folder, "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & Opened & vbLf)
        ' The run bit is needed for the PATH lookup to start the script.
        Process.Start("chmod", "+x " & IO.Path.Combine(Folder, "xdg-open")).WaitForExit()
        ' PATH entries are separated by ':'. Putting Folder first makes this script win over any
        ' real xdg-open.
        Environment.SetEnvironmentVariable("PATH", Folder & ":" & SavedPath)
        ' The documents lie beside the tests, not beside the test runner.
        Dim SavedFile As String = IntroductionFile
        ' The saved value goes back in the Finally block.
        IntroductionFile = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Introduction to SolleMex.pdf")
        Try
            Using frm As New frmMain
                frm.Show()
                ' Opening the introduction must raise no message box.
                Assert.Empty(Boxes(Sub() frm.msHelpIntroduction.PerformClick()))
            End Using
            ' The script runs in another process, so the file is polled for up to 50 × 100 ms,
            ' about 5 seconds.
            For i As Integer = 1 To 50
                If IO.File.Exists(Opened) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            ' echo appends a line feed, so the expected text is the path followed by vbLf.
            Assert.Equal(IntroductionFile & vbLf, IO.File.ReadAllText(Opened))
            ' An other file of the project that nothing here can open: both messages, and the
            ' list can be used again.
            IO.File.Delete(IO.Path.Combine(Folder, "xdg-open"))
            ' With only Folder on PATH and the script deleted, no opener can be found.
            Environment.SetEnvironmentVariable("PATH", Folder)
            Using frm = OpenSample()
                frm.TabMain.SelectedIndex = 5
                ' The item's Tag holds the path that opening it uses.
                frm.lvFileList.Items.Add("Notes").Tag = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Introduction to SolleMex.pdf")
                frm.lvFileList.Items(0).Selected = True
                ' OpenOtherFiles is private and is called through reflection. A warning and then
                ' an error box are expected, in that order.
                Assert.Equal({"Warning", "SolleMex Error"}, Boxes(Sub() frm.GetType.GetMethod("OpenOtherFiles", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)))
                ' After the failure the list is enabled again, so it can be used once more.
                Assert.True(frm.lvFileList.Enabled)
                ' Clearing Modified stops disposing the form from asking to save.
                ThisProject.ProjectData.Modified = False
            End Using
        Finally
            Environment.SetEnvironmentVariable("PATH", SavedPath)
            IntroductionFile = SavedFile
        End Try
    End Sub

    <Fact>
    Public Sub DownloadedInstallerRunsWhenTheProgramCloses()
        ' The installer served is a .NET program that leaves a file behind: Mono starts it though
        ' the downloaded file has no run bit.
        Dim Installed As String = IO.Path.Combine(Folder, "installed.txt")
        Serve("99.0.0.0")
        ' Save access lets the built assembly be written to disk in Folder.
        Dim Setup = AppDomain.CurrentDomain.DefineDynamicAssembly(New Reflection.AssemblyName("Setup"), Reflection.Emit.AssemblyBuilderAccess.Save, Folder)
        ' The module's file name matches the name in the version file, so the server serves this
        ' program. It replaces the zero-filled file that Serve just wrote.
        Dim Main = Setup.DefineDynamicModule("Setup", "SolleMexSetupTest.exe").DefineType("Setup").DefineMethod("Main", Reflection.MethodAttributes.Public Or Reflection.MethodAttributes.Static)
        With Main.GetILGenerator
            ' The IL pushes the path and the text, calls File.WriteAllText(String, String) and
            ' returns. Running it leaves "installed" in installed.txt.
            .Emit(Reflection.Emit.OpCodes.Ldstr, Installed)
            .Emit(Reflection.Emit.OpCodes.Ldstr, "installed")
            .Emit(Reflection.Emit.OpCodes.Call, GetType(IO.File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
            .Emit(Reflection.Emit.OpCodes.Ret)
        End With
        ' The type must be created before the assembly can be saved.
        CType(Main.DeclaringType, Reflection.Emit.TypeBuilder).CreateType()
        ' An entry point makes the saved file a runnable .exe and not a library.
        Setup.SetEntryPoint(Main)
        Setup.Save("SolleMexSetupTest.exe")
        Dim Saved As String = GetSetting("DOSAG", "Updates", "Location")
        SaveSetting("DOSAG", "Updates", "Location", Location)
        ' No project open, as at the start.
        FileName = ""
        ThisProject.ProjectData.Modified = False
        Try
            Using frm As New frmMain
                frm.Show()
                Application.DoEvents()
                ' Yes to the download; the program closes.
                Assert.Equal({"Check for Updates"}, Boxes(Sub() frm.mnuHelpUpdates.PerformClick(), Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick()))
                Assert.False(frm.Visible)
            End Using
            ' The installer starts after the window closes, so its file is polled for up to 100 ×
            ' 100 ms, about 10 seconds.
            For i As Integer = 1 To 100
                If IO.File.Exists(Installed) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(IO.File.Exists(Installed))
        Finally
            Restore("Updates", "Location", Saved)
            ' The download lands in the temp folder under its served name.
            IO.File.Delete(IO.Path.Combine(IO.Path.GetTempPath, "SolleMexSetupTest.exe"))
        End Try
    End Sub

    ' Puts a setting back as it was; "" was no setting.
    Private Sub Restore(ByVal Section As String, ByVal Key As String, ByVal Value As String)
        ' A non-empty value is written back. An empty one means the setting is deleted, but only
        ' if it exists, since DeleteSetting raises an error for a missing key.
        If Value <> "" Then
            SaveSetting("DOSAG", Section, Key, Value)
        ElseIf GetSetting("DOSAG", Section, Key) <> "" Then
            DeleteSetting("DOSAG", Section, Key)
        End If
    End Sub

End Class

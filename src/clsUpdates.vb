''' <summary>
''' Checks an update location for a newer version of the program and downloads its installer.
''' The location holds the version file AppName & "Version.txt": its first line is the newest
''' version and its second line the installer's file name at the same location.
''' </summary>
Public Class clsUpdates

    Public Event Progress(ByVal Value As Integer, ByVal MaxValue As Integer, ByVal Text As String)
    Public Event ProgressComplete()

    Private AppName As String
    ' Used when no location is given.
    Private UpdateUrl As String

    Public Sub New(ByVal AppName As String, ByVal UpdateUrl As String)
        Me.AppName = AppName
        Me.UpdateUrl = UpdateUrl
    End Sub

    ''' <summary>
    ''' Returns True when the installer of a newer version was downloaded; ShutdownCommandline then
    ''' holds the command that runs it once the program has closed. Interactive asks before the
    ''' download and tells of no update or an unreachable location; otherwise the check is silent
    ''' and a newer version is downloaded at once.
    ''' </summary>
    Public Function UpdatesInstalled(ByVal Location As String, ByVal Interactive As Boolean, ByRef ShutdownCommandline As String) As Boolean
        Dim Url As String = LocationUrl(Location)
        Try
            Dim Lines() As String
            Using Client As New Net.WebClient
                Lines = Client.DownloadString(Url & AppName & "Version.txt").Split(New Char() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            End Using
            Dim Newest As New Version(Lines(0).Trim)
            Dim Running As Version = GetType(clsUpdates).Assembly.GetName.Version
            If Newest <= Running Then
                If Interactive Then MessageBox.Show(AppName & " " & Running.ToString & " is up to date.", "Check for Updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            If Interactive Then
                If MessageBox.Show("Version " & Newest.ToString & " of " & AppName & " is available. Download it now? " & AppName & " closes to install it.", "Check for Updates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return False
            End If
            Dim Installer As String = IO.Path.Combine(IO.Path.GetTempPath, Lines(1).Trim)
            Download(Url & Lines(1).Trim, Installer)
            ShutdownCommandline = """" & Installer & """"
            Return True
        Catch ex As Exception
            If Interactive Then ErrorMsg("Unable to check for updates at " & Url, ex)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the user's e-mail address to the registration service at the update location, so
    ''' the user can be told of updates. Throws when the location cannot be reached.
    ''' </summary>
    Public Sub Register(ByVal Location As String, ByVal EMail As String)
        Using Client As New Net.WebClient
            Client.UploadValues(LocationUrl(Location) & "Register", New Specialized.NameValueCollection From {{"Program", AppName}, {"Version", GetType(clsUpdates).Assembly.GetName.Version.ToString}, {"EMail", EMail}})
        End Using
    End Sub

    ' The location as a URL ending in "/"; "www.site/Download" gives "https://www.site/Download/".
    Private Function LocationUrl(ByVal Location As String) As String
        LocationUrl = IIf(Location = "", UpdateUrl, Location)
        If Not LocationUrl.Contains("://") Then LocationUrl = "https://" & LocationUrl
        If Not LocationUrl.EndsWith("/") Then LocationUrl &= "/"
    End Function

    ' Copies Url to FileName, raising Progress as the bytes arrive.
    Private Sub Download(ByVal Url As String, ByVal FileName As String)
        Try
            Using Response As Net.WebResponse = Net.WebRequest.Create(Url).GetResponse,
                  Source As IO.Stream = Response.GetResponseStream,
                  Target As New IO.FileStream(FileName, IO.FileMode.Create)
                Dim Buffer(8191) As Byte
                Dim Count As Integer = 0
                Dim n As Integer = Source.Read(Buffer, 0, Buffer.Length)
                Do While n > 0
                    Target.Write(Buffer, 0, n)
                    Count += n
                    RaiseEvent Progress(Count, Response.ContentLength, "Downloading " & IO.Path.GetFileName(FileName))
                    n = Source.Read(Buffer, 0, Buffer.Length)
                Loop
            End Using
        Finally
            RaiseEvent ProgressComplete()
        End Try
    End Sub

End Class

' Stand-in for the program's update and registration server (the real one cannot be had here).
' Usage: mono UpdateServer.exe [Port] [Folder]   (defaults 8123 and the Download folder beside it)
' GET http://localhost:Port/Download/<file> returns <file> from Folder, e.g. the version file
' SolleMexVersion.txt (newest version on line 1, installer file name on line 2) and the installer.
' POST http://localhost:Port/Download/Register records the form fields sent in Folder\Registrations.txt.
Public Module UpdateServer

    Public Sub Main(ByVal Args() As String)
        Dim Port As Integer = If(Args.Length > 0, CInt(Args(0)), 8123)
        Dim Folder As String = If(Args.Length > 1, Args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Download"))
        Dim Listener As Net.HttpListener = Start(Port, Folder)
        Console.WriteLine("Serving " & Folder & " at http://localhost:" & Port & "/Download/ - press Enter to stop.")
        Console.ReadLine()
        Listener.Stop()
    End Sub

    ''' <summary>
    ''' Starts serving Folder at http://localhost:Port/ and returns the listener; Stop ends it.
    ''' </summary>
    Public Function Start(ByVal Port As Integer, ByVal Folder As String) As Net.HttpListener
        Dim Listener As New Net.HttpListener
        Listener.Prefixes.Add("http://localhost:" & Port & "/")
        Listener.Start()
        Dim Worker As New Threading.Thread(Sub() Serve(Listener, Folder))
        Worker.IsBackground = True
        Worker.Start()
        Return Listener
    End Function

    Private Sub Serve(ByVal Listener As Net.HttpListener, ByVal Folder As String)
        Do While Listener.IsListening
            Try
                Dim Context As Net.HttpListenerContext = Listener.GetContext
                With Context
                    Dim File As String = IO.Path.Combine(Folder, IO.Path.GetFileName(.Request.Url.AbsolutePath))
                    Console.WriteLine(.Request.HttpMethod & " " & .Request.Url.AbsolutePath)
                    If .Request.HttpMethod = "POST" Then
                        Using Reader As New IO.StreamReader(.Request.InputStream)
                            IO.File.AppendAllText(IO.Path.Combine(Folder, "Registrations.txt"), Now.ToString("s") & " " & Net.WebUtility.UrlDecode(Reader.ReadToEnd) & vbCrLf)
                        End Using
                    ElseIf IO.File.Exists(File) Then
                        Dim Bytes() As Byte = IO.File.ReadAllBytes(File)
                        .Response.ContentLength64 = Bytes.Length
                        .Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                    Else
                        .Response.StatusCode = 404
                    End If
                    .Response.Close()
                End With
            Catch ex As Exception
                ' Stop ends GetContext with an exception; anything else is shown and serving goes on.
                If Listener.IsListening Then Console.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

End Module

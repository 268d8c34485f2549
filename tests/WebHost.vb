''' <summary>
''' The demo site under Apache with mod_mono, as the README starts it, on a free loopback port: a
''' copy of the built site (with the test pages of tests/site) in a folder that www-data may write.
''' </summary>
Public Class WebHost
    Implements IDisposable

    Public ReadOnly Site As String
    Public ReadOnly Address As String
    ''' <summary>
    ''' Four folders above the test output folder.
    ''' </summary>
    Private ReadOnly repository As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
    Private ReadOnly environment As New Dictionary(Of String, String)

    Public Sub New()
        ' A fresh folder under the temp path for each host, handed to www-data below so Apache can
        ' write into it.
        Dim root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "webshape-" & Path.GetRandomFileName())).FullName
        Site = Path.Combine(root, "002_WebShapeDemo", "src")
        CopyFolder(Path.Combine(repository, "002_WebShapeDemo", "src"), Site)
        ' Copied after the site with overwriting, so a test page replaces a site file of the same
        ' name.
        CopyFolder(Path.Combine(repository, "tests", "site"), Site)
        CopyFolder(Path.Combine(repository, "stubs"), Path.Combine(root, "stubs"))
        Directory.CreateDirectory(Path.Combine(Site, "images"))
        ' Port 0 lets the system pick a free port, which is released at once so Apache can bind
        ' it.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
        Address = "http://127.0.0.1:" & port & "/"
        ' Run sets these on every process it starts, apache2 included.
        environment("WEBSHAPE_SITE") = Site
        environment("WEBSHAPE_PORT") = port.ToString()
        environment("WEBSHAPE_RUN") = Directory.CreateDirectory(Path.Combine(root, "run")).FullName
        Run("chmod", "+x " & Path.Combine(root, "stubs", "vbnc"))
        Run("chown", "-R www-data " & root)
        Apache("start")
        ' Waits up to 100 tries of 100 ms for the port to accept; if it never does, the
        ' constructor returns anyway.
        For attempt As Integer = 1 To 100
            Try
                Using client As New TcpClient("127.0.0.1", port)
                    Exit For
                End Using
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' A new browser session.
    ''' </summary>
    Public Function Browser() As HttpClient
        ' Each client has its own cookie container, so each one is a separate session.
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()}) With {
            .BaseAddress = New Uri(Address), .Timeout = TimeSpan.FromMinutes(3)}
    End Function

    Private Sub Apache(ByVal command As String)
        Run("apache2", "-f " & Path.Combine(repository, "002_WebShapeDemo", "httpd.conf") & " -k " & command)
    End Sub

    Private Sub Run(ByVal program As String, ByVal arguments As String)
        Dim start As New ProcessStartInfo(program, arguments) With {.UseShellExecute = False}
        For Each setting In environment
            start.EnvironmentVariables(setting.Key) = setting.Value
        Next
        Process.Start(start).WaitForExit()
    End Sub

    Private Shared Sub CopyFolder(ByVal source As String, ByVal target As String)
        Directory.CreateDirectory(target)
        For Each file As String In Directory.GetFiles(source)
            IO.File.Copy(file, Path.Combine(target, Path.GetFileName(file)), True)
        Next
        For Each folder As String In Directory.GetDirectories(source)
            ' Build output in obj folders is not copied.
            If Path.GetFileName(folder) <> "obj" Then CopyFolder(folder, Path.Combine(target, Path.GetFileName(folder)))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Apache("stop")
        ' pkill -f matches the full command line, so it ends the processes whose arguments contain
        ' this host's run folder.
        Run("pkill", "-f " & environment("WEBSHAPE_RUN"))
    End Sub

End Class

Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Check for Update and the website menu item, through the stand-ins in stubs/, the update
''' server that http_proxy points at and the explorer on PATH that logs what it is asked to open.
''' </summary>
Public Class OutsideTests

    ''' <summary>Mono reads http_proxy once a process, so every test uses this one port.</summary>
    Private Shared ReadOnly Port As Integer = ProxyPort()
    Private Shared ReadOnly Served As XElement = XDocument.Load(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "version.xml")).Root

    Private Shared Function ProxyPort() As Integer
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim found As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & found)
        Return found
    End Function

    ''' <summary>
    ''' Uses Check for Update while the stand-in serves its version.xml with the given version, or
    ''' while no server listens when version is Nothing; returns the dialogs seen. Each dialog is
    ''' answered after a tick of the form's timer, as a user takes a moment to read it.
    ''' </summary>
    Private Function CheckForUpdate(ByVal version As String, ByVal ParamArray answers As String()) As List(Of String)
        Dim seen As List(Of String) = Nothing
        Dim listener As New TcpListener(IPAddress.Loopback, Port)
        listener.Server.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
        If version IsNot Nothing Then
            Dim file As String = Path.GetTempFileName()
            Served.Element("Version").Value = version
            Served.Save(file)
            listener.Start()
            Task.Run(Sub() UpdateServer.Serve(listener, file))
        End If
        SavedSettings(0, 0, Date.Now.ToString)
        Try
            WithForm1(Sub(f, started) seen = Answering(Sub() f.CheckForUpdateToolStripMenuItem.PerformClick(), Sub(d) NextTick(f, 0), answers))
        Finally
            listener.Stop()
        End Try
        Return seen
    End Function

    ''' <summary>Runs act with the explorer stand-in logging to a new file; returns what it opened.</summary>
    Private Function Opened(ByVal act As Action) As String
        Dim log As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString)
        Environment.SetEnvironmentVariable("EXPLORER_LOG", log)
        act()
        For tries As Integer = 1 To 100
            If File.Exists(log) AndAlso File.ReadAllText(log) <> "" Then Return File.ReadAllText(log).Trim()
            Threading.Thread.Sleep(100)
        Next
        Return ""
    End Function

    <Fact>
    Public Sub ANewerVersionIsOfferedAndYesOpensItsUrl()
        Dim seen As List(Of String) = Nothing
        Dim url As String = Opened(Sub() seen = CheckForUpdate("1.0.0.1", "Yes"))
        Assert.Equal({"Update available: An update is available.  New version: 1.0.0.1" & vbCrLf & Served.Element("Changes").Value & vbCrLf & vbCrLf & "Would you like to update?"}, seen)
        Assert.Equal(Served.Element("URL").Value, url)
        ' A major part whose weighted value has more digits than the program's own is still newer.
        Assert.StartsWith("Update available: An update is available.  New version: 6.0.0.0", CheckForUpdate("6.0.0.0", "No").Single())
    End Sub

    <Fact>
    Public Sub TheProgramsOwnVersionIsTheLatest()
        Assert.Equal({"Update: You have the latest version."}, CheckForUpdate("1.0.0.0", "OK"))
    End Sub

    <Fact>
    Public Sub NoServerGivesTheErrorAndTheConnectionHint()
        Dim seen As List(Of String) = CheckForUpdate(Nothing, "OK")
        Assert.Equal(2, seen.Count)
        Assert.EndsWith("Check your connection or firewall", seen(1))
    End Sub

    <Fact>
    Public Sub TheWebsiteItemOpensTheMakersSite()
        SavedSettings(0, 0, Date.Now.ToString)
        Assert.Equal("http://ixtadex.com", Opened(Sub() WithForm1(Sub(f, seen) f.WebsiteToolStripMenuItem.PerformClick())))
    End Sub

End Class

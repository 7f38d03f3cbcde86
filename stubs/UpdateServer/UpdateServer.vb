' Stand-in for the maker's update server, which cannot be reached here. It listens on 127.0.0.1
' only and answers the request for /projects/bandwidth-monitor/version.xml, the file that
' Form1.CheckUpdate reads, with the version.xml file it holds; any other path gets 404. The
' program reaches it through the http_proxy variable, which Mono's web requests honour.
' Usage: mono UpdateServer.exe [port [file]]   (port 8731 and the version.xml beside it by default)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module UpdateServer
    Public Const VersionPath As String = "/projects/bandwidth-monitor/version.xml"

    Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, If(args.Length > 0, CInt(args(0)), 8731))
        Dim file As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "version.xml"))
        listener.Start()
        Do
            Serve(listener, file)
        Loop
    End Sub

    ''' <summary>
    ''' Answers one request. A proxy request names the whole URL, a direct one only the path.
    ''' </summary>
    Public Sub Serve(ByVal listener As TcpListener, ByVal file As String)
        Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim target As String = reader.ReadLine().Split(" "c)(1)
            Do While reader.ReadLine() <> ""
            Loop
            Dim status As String = "404 Not Found"
            Dim body As Byte() = {}
            If New Uri(New Uri("http://localhost"), target).AbsolutePath = VersionPath Then
                status = "200 OK"
                body = System.IO.File.ReadAllBytes(file)
            End If
            Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: text/xml" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub
End Module

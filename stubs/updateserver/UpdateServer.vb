' Stand-in for the update server of Racing DB (www.rennserien-update.example), which cannot be had:
' a small HTTP server on 127.0.0.1 that answers GET requests with the files below its folder. A
' request may name the whole URL, as a proxy receives it ("GET http://host/updates/updates.ini"),
' so the program runs with its own URLs and http_proxy pointing here. What it does not hold is 404.
' Usage: UpdateServer.exe [port] [folder]   (defaults: 8089 and the folder of UpdateServer.exe, to
' which the build copies updates\: updates.ini, the series files and images\ with the flags)
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Class Server
    Private ReadOnly listener As TcpListener
    Private ReadOnly root As String

    Public Sub New(ByVal folder As String, ByVal port As Integer)
        root = Path.GetFullPath(folder)
        listener = New TcpListener(IPAddress.Loopback, port)
    End Sub

    ''' <summary>The port it listens on, also when it was started on port 0.</summary>
    Public ReadOnly Property Port() As Integer
        Get
            Return CType(listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Start()
        listener.Start()
        Dim t As New Thread(AddressOf acceptLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Public Sub [Stop]()
        listener.Stop()
    End Sub

    Private Sub acceptLoop()
        Try
            While True
                Dim client As TcpClient = listener.AcceptTcpClient()
                Try
                    answer(client)
                Catch ex As IOException
                End Try
                client.Close()
            End While
        Catch ex As SocketException
            ' Stop ends the loop.
        Catch ex As ObjectDisposedException
        End Try
    End Sub

    Private Sub answer(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        Dim header As String = reader.ReadLine()
        While Not String.IsNullOrEmpty(header)
            header = reader.ReadLine()
        End While
        Dim parts() As String = If(requestLine, "").Split(" "c)
        Dim file As String = Nothing
        If parts.Length >= 2 AndAlso parts(0) = "GET" Then
            file = fileFor(parts(1))
        End If
        If file Is Nothing Then
            send(stream, "404 Not Found", Encoding.ASCII.GetBytes("Not Found"))
        Else
            send(stream, "200 OK", System.IO.File.ReadAllBytes(file))
        End If
    End Sub

    ''' <summary>The file below the folder that the request target names, or Nothing.</summary>
    Private Function fileFor(ByVal target As String) As String
        Dim urlPath As String = target
        If urlPath.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
            Dim slash As Integer = urlPath.IndexOf("/"c, "http://".Length)
            urlPath = If(slash = -1, "/", urlPath.Substring(slash))
        End If
        If urlPath.Contains("?") Then urlPath = urlPath.Substring(0, urlPath.IndexOf("?"c))
        urlPath = Uri.UnescapeDataString(urlPath).TrimStart("/"c)
        Dim full As String = Path.GetFullPath(Path.Combine(root, urlPath))
        If Not full.StartsWith(root & Path.DirectorySeparatorChar) OrElse Not System.IO.File.Exists(full) Then
            Return Nothing
        End If
        Return full
    End Function

    Private Shared Sub send(ByVal stream As Stream, ByVal status As String, ByVal body() As Byte)
        Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & _
                             "Content-Type: application/octet-stream" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
        Dim headBytes() As Byte = Encoding.ASCII.GetBytes(head)
        stream.Write(headBytes, 0, headBytes.Length)
        stream.Write(body, 0, body.Length)
        stream.Flush()
    End Sub
End Class

Module Program
    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, Integer.Parse(args(0)), 8089)
        Dim folder As String = If(args.Length > 1, args(1), Path.GetDirectoryName(GetType(Server).Assembly.Location))
        Dim s As New Server(folder, port)
        s.Start()
        Console.WriteLine("Update-Server auf http://127.0.0.1:" & s.Port & "/ für " & Path.GetFullPath(folder))
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Module

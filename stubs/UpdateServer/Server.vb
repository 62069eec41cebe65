' Stand-in for the update server (not part of the program). It listens on 127.0.0.1 and serves
' the files of one folder by the last part of the requested path (update.dat, Autoupdate.exe),
' 404 for anything else. The program reaches it as its HTTP proxy: http_proxy names it, so the
' program's own update addresses stay as they are.
' Usage: mono UpdateServer.exe FOLDER PORT
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module Server
    Sub Main(ByVal args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Serve(args(0), listener)
    End Sub

    ''' <summary>Answers one request a connection until the listener is stopped.</summary>
    Public Sub Serve(ByVal folder As String, ByVal listener As TcpListener)
        Do
            Dim client As TcpClient
            Try
                client = listener.AcceptTcpClient()
            Catch ex As Exception
                Return
            End Try
            Using client
                Dim stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim request = reader.ReadLine()
                Do While Not String.IsNullOrEmpty(reader.ReadLine())
                Loop
                ' "GET http://host/a/b/update.dat HTTP/1.1" asks for update.dat.
                Dim target = request.Split(" "c)(1)
                Dim name = target.Substring(target.LastIndexOf("/"c) + 1)
                Dim body As Byte() = Nothing
                If name <> "" AndAlso File.Exists(Path.Combine(folder, name)) Then body = File.ReadAllBytes(Path.Combine(folder, name))
                Dim status = If(body Is Nothing, "404 Not Found", "200 OK")
                If body Is Nothing Then body = Encoding.ASCII.GetBytes("Not Found")
                Dim head = Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(head, 0, head.Length)
                stream.Write(body, 0, body.Length)
            End Using
        Loop
    End Sub
End Module

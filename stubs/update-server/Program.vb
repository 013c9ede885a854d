' Stand-in for the update server (updates.example:7700 in frmUpdate1.vb), which can't be had here:
' it serves the files of a folder over HTTP on this machine, as a proxy, so that the program's
' request reaches it through the http_proxy setting with its URL unchanged. The path of the URL,
' without its query, names the file under the folder.
' Usage: UpdateServer.exe <folder> <port>
Imports System.Net
Imports System.Net.Sockets

Module Program
    Sub Main(args() As String)
        Dim root As String = Path.GetFullPath(args(0))
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(1)))
        listener.Start()
        Console.WriteLine("update server on 127.0.0.1:" & args(1) & " for " & root)
        Console.Out.Flush()
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), stream As NetworkStream = client.GetStream()
                Try
                    Serve(root, stream)
                Catch ex As IOException
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(root As String, stream As NetworkStream)
        Dim reader As New StreamReader(stream, Text.Encoding.ASCII)
        Dim request As String = reader.ReadLine()
        Do
            Dim header As String = reader.ReadLine()
            If header Is Nothing OrElse header = "" Then Exit Do
        Loop
        If request Is Nothing Then Return
        Dim target As String = request.Split(" "c)(1)
        Dim url As Uri = If(target.StartsWith("/"), New Uri("http://localhost" & target), New Uri(target))
        Dim file As String = Path.GetFullPath(Path.Combine(root, Uri.UnescapeDataString(url.AbsolutePath).TrimStart("/"c)))
        Dim body() As Byte
        Dim status As String
        If file.StartsWith(root) AndAlso IO.File.Exists(file) Then
            status = "200 OK"
            body = IO.File.ReadAllBytes(file)
        Else
            status = "404 Not Found"
            body = Text.Encoding.ASCII.GetBytes("not found")
        End If
        Console.WriteLine(request & " -> " & status)
        Console.Out.Flush()
        Dim head() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.0 " & status & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(head, 0, head.Length)
        stream.Write(body, 0, body.Length)
    End Sub
End Module

''' <summary>
''' Stand-in for the update server that yEdit2 asks for new versions: a small HTTP server bound to
''' 127.0.0.1 that serves the files of a folder by the request's path, whatever host the request
''' names, so that it also answers as the http_proxy of Mono's WebClient.
''' Usage: UpdateServer.exe Port Folder
''' </summary>
Module UpdateServer

    Sub Main(ByVal Args() As String)
        Dim Folder As String = Path.GetFullPath(Args(1))
        Dim Listener As New TcpListener(IPAddress.Loopback, CInt(Args(0)))
        Listener.Start()
        Console.WriteLine("Serving " & Folder & " on 127.0.0.1:" & Args(0))
        Do
            Using Client As TcpClient = Listener.AcceptTcpClient(), Stream As NetworkStream = Client.GetStream()
                Try
                    Dim Reader As New StreamReader(Stream, Encoding.ASCII)
                    Dim RequestLine As String = Reader.ReadLine()
                    Do While Reader.ReadLine() <> ""
                    Loop
                    Dim Target As New Uri(New Uri("http://localhost/"), RequestLine.Split(" "c)(1))
                    Dim Filename As String = Path.GetFullPath(Path.Combine(Folder, Uri.UnescapeDataString(Target.AbsolutePath).TrimStart("/"c)))
                    Dim Found As Boolean = Filename.StartsWith(Folder) AndAlso File.Exists(Filename)
                    Dim Body() As Byte = If(Found, File.ReadAllBytes(Filename), Encoding.ASCII.GetBytes("Not found"))
                    Console.WriteLine(RequestLine & If(Found, " 200", " 404"))
                    Dim Head() As Byte = Encoding.ASCII.GetBytes(If(Found, "HTTP/1.0 200 OK", "HTTP/1.0 404 Not Found") & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                    Stream.Write(Head, 0, Head.Length)
                    Stream.Write(Body, 0, Body.Length)
                Catch ex As Exception
                    Console.WriteLine("Bad request: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

End Module

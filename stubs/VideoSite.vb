' Stand-in for the video site and its storage host, for tests and tries only (the real site can't be
' had here). It listens on 127.0.0.1 as the program's HTTP proxy, so requests arrive with absolute
' URLs, and answers them from a folder holding one folder per video, named <owner>_<id>, with
' title.txt, a thumbnail thumb.* and any of 240.mp4, 360.mp4, 480.mp4 and 720.mp4:
'   http://vk.com/video<owner>_<id>                      the video's page, holding its player link
'   http://vk.com/video_ext.php?oid=..&id=..&hash=..     the player page, with the fields Form1 reads
'   http://storage.example/u<owner>/videos/<id>.<file>   a file of the video's folder
' Anything else answers 404. Usage: mono VideoSite.exe PORT FOLDER
Public Module VideoSite

    Const StorageHost As String = "http://storage.example/"

    Public Sub Main(args As String())
        Start(CInt(args(0)), args(1))
        Console.WriteLine("Serving " & args(1) & " on 127.0.0.1:" & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts answering on a background thread; port 0 takes a free port.</summary>
    Public Function Start(port As Integer, folder As String) As TcpListener
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accepter As New Thread(Sub()
                                       Do
                                           Dim client = listener.AcceptTcpClient()
                                           ThreadPool.QueueUserWorkItem(Sub() Answer(client, folder))
                                       Loop
                                   End Sub)
        accepter.IsBackground = True
        accepter.Start()
        Return listener
    End Function

    Private Sub Answer(client As TcpClient, folder As String)
        Using client
            Try
                Dim stream = client.GetStream()
                Dim reader As New StreamReader(stream, Encoding.ASCII)
                Dim requestLine = reader.ReadLine()
                Do While reader.ReadLine() <> ""
                Loop
                Console.WriteLine(requestLine)
                Dim body = Route(New Uri(requestLine.Split(" "c)(1)), folder)
                Dim head = If(body Is Nothing, "404 Not Found", "200 OK")
                If body Is Nothing Then body = Encoding.ASCII.GetBytes("Not found")
                Dim header = Encoding.ASCII.GetBytes("HTTP/1.1 " & head & vbCrLf & "Content-Length: " & body.Length &
                                                     vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                stream.Write(header, 0, header.Length)
                stream.Write(body, 0, body.Length)
            Catch ex As Exception
                ' The client went away, or sent no absolute URL: it gets no answer.
            End Try
        End Using
    End Sub

    ''' <summary>The answer's bytes, or Nothing when there is none.</summary>
    Private Function Route(url As Uri, folder As String) As Byte()
        Dim m As Match
        If url.Host = "vk.com" Then
            m = Regex.Match(url.PathAndQuery, "^/video(-?\d+)_(\d+)$")
            If m.Success AndAlso Directory.Exists(VideoFolder(folder, m)) Then
                Dim player = "http://vk.com/video_ext.php?oid=" & m.Groups(1).Value & "&amp;id=" & m.Groups(2).Value &
                             "&amp;hash=" & Hash(m.Groups(1).Value, m.Groups(2).Value)
                Return Encoding.UTF8.GetBytes("<html><body><iframe src=""" & player & """ width=""607"" height=""360""></iframe></body></html>")
            End If
            m = Regex.Match(url.PathAndQuery, "^/video_ext\.php\?oid=(-?\d+)&id=(\d+)&hash=(\w+)$")
            If m.Success AndAlso m.Groups(3).Value = Hash(m.Groups(1).Value, m.Groups(2).Value) Then
                Dim video = VideoFolder(folder, m)
                If Directory.Exists(video) Then
                    Dim thumbs = Directory.GetFiles(video, "thumb.*")
                    Dim thumb = If(thumbs.Length > 0, Path.GetFileName(thumbs(0)), "thumb.jpg")
                    Dim vars = "uid=" & m.Groups(1).Value & "&vtag=" & m.Groups(2).Value & "&host=" & StorageHost &
                               "&title=" & File.ReadAllText(Path.Combine(video, "title.txt")).Trim() &
                               "&thumb=" & StorageHost & "u" & m.Groups(1).Value & "/videos/" & m.Groups(2).Value & "." & thumb & "&"
                    Return Encoding.UTF8.GetBytes("<html><body><script>var flashvars = """ & vars & """;</script></body></html>")
                End If
            End If
        ElseIf url.GetLeftPart(UriPartial.Authority) & "/" = StorageHost Then
            m = Regex.Match(url.AbsolutePath, "^/u(-?\d+)/videos/(\d+)\.(\w+\.\w+)$")
            Dim file = Path.Combine(VideoFolder(folder, m), m.Groups(3).Value)
            If m.Success AndAlso IO.File.Exists(file) Then Return IO.File.ReadAllBytes(file)
        End If
        Return Nothing
    End Function

    ''' <summary>The folder of the video whose owner and id a route matched as its first two groups.</summary>
    Private Function VideoFolder(folder As String, m As Match) As String
        Return Path.Combine(folder, m.Groups(1).Value & "_" & m.Groups(2).Value)
    End Function

    ''' <summary>The player link's hash: the first 16 hex digits of the MD5 of "owner_id".</summary>
    Private Function Hash(owner As String, id As String) As String
        Dim sum = Security.Cryptography.MD5.Create().ComputeHash(Encoding.ASCII.GetBytes(owner & "_" & id))
        Return BitConverter.ToString(sum, 0, 8).Replace("-", "").ToLowerInvariant()
    End Function

End Module

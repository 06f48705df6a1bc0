' Stand-in for the IPTV portal that CoreFunctions calls (www.tvportal.example), which cannot be had
' here. GaldeNo reaches it through the http_proxy setting: it listens on 127.0.0.1 and answers
' proxy requests for that host.
'   mono Portal.exe [port] [current version]      (defaults: 8642 and 1)
' Run.php?p=autoupdate&v=N answers "Your software needs update" when N is below the current version.
' Activate.php always refuses: the PIN activation is the product's licence check.
' Run.php?p=channelsList and p=vodMovieList answer data\channels.json and data\movies.json;
' other paths are served from logos\ (the icon_url and poster_url of the data).
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Portal
    Private Folder As String = AppDomain.CurrentDomain.BaseDirectory
    Private CurrentVersion As Integer = 1

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8642)
        If args.Length > 1 Then CurrentVersion = CInt(args(1))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("Portal stand-in on 127.0.0.1:" & port & ", current version " & CurrentVersion)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(Sub() Serve(client))
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New IO.StreamReader(stream, Encoding.ASCII)
            Dim requestLine As String = reader.ReadLine()
            Do
                Dim header As String = reader.ReadLine()
                If String.IsNullOrEmpty(header) Then Exit Do
            Loop
            If requestLine Is Nothing Then Return
            Console.WriteLine(requestLine)
            Dim target As String = requestLine.Split(" "c)(1)
            If Not target.StartsWith("http://") Then target = "http://localhost" & target
            Dim status As String = "200 OK"
            Dim type As String = "text/plain"
            Dim body As Byte() = Answer(New Uri(target), status, type)
            Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Type: " & type & vbCrLf &
                "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
            Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head)
            stream.Write(headBytes, 0, headBytes.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub

    Private Function Answer(ByVal url As Uri, ByRef status As String, ByRef type As String) As Byte()
        Dim query As New Dictionary(Of String, String)
        For Each pair As String In url.Query.TrimStart("?"c).Split("&"c)
            Dim kv As String() = pair.Split(New Char() {"="c}, 2)
            If kv.Length = 2 Then query(kv(0)) = Uri.UnescapeDataString(kv(1))
        Next
        Dim page As String = url.AbsolutePath
        Dim p As String = If(query.ContainsKey("p"), query("p"), "")
        If page.EndsWith("/Protocol/Activate.php") Then
            type = "application/json"
            Return Encoding.UTF8.GetBytes("{""Account"":""0"",""Status"":""101"",""Message"":""Activation refused: this portal is a stand-in and activates no PIN.""}")
        ElseIf page.EndsWith("/Protocol/Run.php") AndAlso p = "autoupdate" Then
            Dim v As Integer = 0
            Integer.TryParse(If(query.ContainsKey("v"), query("v"), ""), v)
            Return Encoding.UTF8.GetBytes(If(v < CurrentVersion, "Your software needs update", "Your software is up to date"))
        ElseIf page.EndsWith("/Protocol/Run.php") AndAlso (p = "channelsList" OrElse p = "vodMovieList") Then
            type = "application/json"
            Return IO.File.ReadAllBytes(IO.Path.Combine(Folder, "data", If(p = "channelsList", "channels.json", "movies.json")))
        End If
        Dim file As String = IO.Path.GetFullPath(IO.Path.Combine(Folder, page.TrimStart("/"c)))
        If file.StartsWith(IO.Path.Combine(Folder, "logos")) AndAlso IO.File.Exists(file) Then
            type = "image/png"
            Return IO.File.ReadAllBytes(file)
        End If
        status = "404 Not Found"
        Return Encoding.UTF8.GetBytes("Not found: " & url.ToString())
    End Function
End Module

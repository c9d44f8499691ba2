' Stand-in for the online shortening services (is.gd, bit.ly, tr.im) and for the maker's update
' site, which can't be reached here. It is an HTTP proxy on 127.0.0.1 that the program reaches
' through http_proxy, and it answers by path on any host. An https address comes through a CONNECT
' tunnel, answered in TLS with a certificate for updates.example that it makes at its first start
' (with openssl) and puts among the certificates that Mono trusts for this user.
' Usage: StubServer.exe <port> <data folder>
' The data folder holds what a run may set: version.txt (the version the update site offers) and
' maintenance (while that file exists, every service API answers 503 with an HTML page) and slow
' (while that file exists, the update zip comes a tenth a second, as over a slow line).
' accounts.txt beside this program lists the accounts, one "service user key" a line.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports Newtonsoft.Json

Module Server
    Dim DataFolder As String
    ''' <summary>Long addresses by "host/code".</summary>
    Dim Codes As New Dictionary(Of String, String)
    Dim Random As New Random()

    Class Reply
        Public Status As String = "200 OK"
        Public ContentType As String = "application/json"
        Public Body As Byte()
        Public Location As String
        ''' <summary>Milliseconds between each tenth of the body; 0 sends it at once.</summary>
        Public Pause As Integer
    End Class

    ''' <summary>The stand-in's certificate for the update site's https addresses.</summary>
    Dim Certificate As System.Security.Cryptography.X509Certificates.X509Certificate2

    Sub Main(ByVal args() As String)
        DataFolder = args(1)
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        If Not File.Exists(Path.Combine(folder, "stand-in.pfx")) Then
            ' Made once, for the update site's name, and added to the certificates that Mono trusts
            ' for this user, as a real site's certificate is trusted. Mono files them by a hash of
            ' the subject, so the time of making in it gives each copy's certificate a file of its own.
            Process.Start(New ProcessStartInfo("bash", "-c ""(openssl req -x509 -newkey rsa:2048 -nodes -days 3650 " &
                "-subj /CN=updates.example/OU=stand-in-$(date +%s%N) -addext subjectAltName=DNS:updates.example -keyout stand-in.key -out stand-in.pem && " &
                "openssl pkcs12 -export -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1 -passout pass: -inkey stand-in.key -in stand-in.pem -out stand-in.pfx && " &
                "mkdir -p ~/.config/.mono/new-certs/Trust && cp stand-in.pem ~/.config/.mono/new-certs/Trust/$(openssl x509 -hash -noout -in stand-in.pem).0) >&2""") With {.WorkingDirectory = folder, .UseShellExecute = False}).WaitForExit()
        End If
        Certificate = New System.Security.Cryptography.X509Certificates.X509Certificate2(Path.Combine(folder, "stand-in.pfx"), "")
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Threading.ThreadPool.QueueUserWorkItem(AddressOf Serve, client)
        Loop
    End Sub

    Sub Serve(ByVal state As Object)
        Using client As TcpClient = CType(state, TcpClient)
            Try
                Dim stream As Stream = client.GetStream()
                Dim host As String = ""
                Dim requestLine As String = ReadHead(stream, host)
                Dim scheme As String = "http://"
                If requestLine.StartsWith("CONNECT ") Then
                    ' An https address: the tunnel is answered here, in TLS with the stand-in's own
                    ' certificate, and the request is read inside it.
                    Dim established As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 Connection established" & vbCrLf & vbCrLf)
                    stream.Write(established, 0, established.Length)
                    Dim tls As New Security.SslStream(stream)
                    tls.AuthenticateAsServer(Certificate)
                    stream = tls
                    requestLine = ReadHead(stream, host)
                    scheme = "https://"
                End If
                ' Through a proxy the target is the whole address; asked directly, only the path.
                Dim target As String = requestLine.Split(" "c)(1)
                Dim address As New Uri(If(target.StartsWith("/"), scheme & host & target, target))
                Dim answer As Reply = Route(address)
                Console.WriteLine(requestLine & " -> " & answer.Status)
                Dim head As String = "HTTP/1.1 " & answer.Status & vbCrLf & "Content-Type: " & answer.ContentType & vbCrLf &
                    "Content-Length: " & answer.Body.Length & vbCrLf & "Connection: close" & vbCrLf & "Proxy-Connection: close" & vbCrLf &
                    If(answer.Location Is Nothing, "", "Location: " & answer.Location & vbCrLf) & vbCrLf
                stream.Write(Encoding.ASCII.GetBytes(head), 0, head.Length)
                Dim piece As Integer = If(answer.Pause > 0, answer.Body.Length \ 10 + 1, Math.Max(answer.Body.Length, 1))
                For offset As Integer = 0 To answer.Body.Length - 1 Step piece
                    stream.Write(answer.Body, offset, Math.Min(piece, answer.Body.Length - offset))
                    Threading.Thread.Sleep(answer.Pause)
                Next
            Catch ex As Exception
                Console.WriteLine("Failed: " & ex.Message)
            End Try
        End Using
    End Sub

    ''' <summary>Reads a request's first line and headers, and the host that they name.</summary>
    Function ReadHead(ByVal stream As Stream, ByRef host As String) As String
        Dim reader As New StreamReader(stream, Encoding.ASCII)
        Dim requestLine As String = reader.ReadLine()
        Dim header As String = reader.ReadLine()
        Do While Not String.IsNullOrEmpty(header)
            If header.StartsWith("Host:", StringComparison.OrdinalIgnoreCase) Then host = header.Substring(5).Trim()
            header = reader.ReadLine()
        Loop
        Return requestLine
    End Function

    Function Answer(ByVal text As String, Optional ByVal contentType As String = "application/json",
                    Optional ByVal status As String = "200 OK") As Reply
        Return New Reply With {.Body = Encoding.UTF8.GetBytes(text), .ContentType = contentType, .Status = status}
    End Function

    Function Route(ByVal address As Uri) As Reply
        Dim query = HttpUtility.ParseQueryString(address.Query)
        Dim api As Boolean = {"/create.php", "/v3/shorten", "/v1/trim_url.json"}.Contains(address.AbsolutePath)
        If api AndAlso File.Exists(Path.Combine(DataFolder, "maintenance")) Then
            Return Answer("<html><body><h1>Down for maintenance</h1><p>We will be back shortly.</p></body></html>",
                          "text/html", "503 Service Unavailable")
        End If
        Select Case address.AbsolutePath
            Case "/create.php"
                Return IsGd(query("url"), If(query("shorturl"), ""))
            Case "/v3/shorten"
                Return Bitly(query("longUrl"), If(query("login"), ""), If(query("apiKey"), ""))
            Case "/v1/trim_url.json"
                Return Trim(query("url"), If(query("custom"), ""), If(query("username"), ""), If(query("password"), ""))
            Case "/other/surlt/version.txt"
                Dim versionFile As String = Path.Combine(DataFolder, "version.txt")
                Return Answer(If(File.Exists(versionFile), File.ReadAllText(versionFile), "6.1.57"), "text/plain")
            Case "/other/surlt/URLdownload.txt"
                Return Answer("https://updates.example/other/surlt/update.zip", "text/plain")
            Case "/other/surlt/URLupdate.txt"
                Return Answer("http://quanotro.example/other/surlt/releasenotes.html", "text/plain")
            Case "/other/surlt/update.zip"
                Using zip As New Ionic.Zip.ZipFile(), buffer As New MemoryStream()
                    zip.AddFile(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Setup.exe"), "")
                    zip.Save(buffer)
                    Return New Reply With {.Body = buffer.ToArray(), .ContentType = "application/zip",
                                           .Pause = If(File.Exists(Path.Combine(DataFolder, "slow")), 1000, 0)}
                End Using
            Case "/other/surlt", "/other/surlt/", "/other/surlt/releasenotes.html"
                Return Answer("<html><body><h1>Quanotro URL Tools</h1><p>The newest version and its notes.</p>" &
                              "<a href=""/other/surlt/update.zip"">Download</a></body></html>", "text/html")
        End Select
        SyncLock Codes
            If Codes.ContainsKey(address.Host & address.AbsolutePath) Then
                Return New Reply With {.Status = "301 Moved Permanently", .Body = New Byte() {},
                                       .Location = Codes(address.Host & address.AbsolutePath)}
            End If
        End SyncLock
        Return Answer("Not found", "text/plain", "404 Not Found")
    End Function

    Function ValidAddress(ByVal text As String) As Boolean
        Dim address As Uri = Nothing
        Return Uri.TryCreate(text, UriKind.Absolute, address) AndAlso
            (address.Scheme = "http" OrElse address.Scheme = "https") AndAlso address.Host.Contains(".")
    End Function

    Function AccountKnown(ByVal service As String, ByVal user As String, ByVal key As String) As Boolean
        Return File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.txt")).Contains(service & " " & user & " " & key)
    End Function

    ''' <summary>
    ''' Stores the long address under the wanted code, or under a new one when none is wanted;
    ''' Nothing when the wanted code is taken.
    ''' </summary>
    Function Claim(ByVal host As String, ByVal longAddress As String, ByVal wanted As String) As String
        SyncLock Codes
            Dim code As String = wanted
            If code = "" Then
                Do
                    code = New String(Enumerable.Range(0, 6).Select(Function(i) "abcdefghijkmnpqrstuvwxyz23456789"(Random.Next(32))).ToArray())
                Loop While Codes.ContainsKey(host & "/" & code)
            ElseIf Codes.ContainsKey(host & "/" & code) Then
                Return Nothing
            End If
            Codes(host & "/" & code) = longAddress
            Return "http://" & host & "/" & code
        End SyncLock
    End Function

    Function IsGd(ByVal longAddress As String, ByVal wanted As String) As Reply
        Dim message As String = Nothing
        Dim errorCode As Integer = 1
        Dim shortAddress As String = Nothing
        If Not ValidAddress(longAddress) Then
            message = "Please enter a valid URL to shorten"
        ElseIf wanted <> "" AndAlso Not Regex.IsMatch(wanted, "^\w{5,30}$") Then
            message = "Short URLs must be 5 to 30 characters long and contain only letters, numbers and underscores"
        Else
            shortAddress = Claim("is.gd", longAddress, wanted)
            If shortAddress Is Nothing Then
                message = "The shortened URL you picked already exists, please choose another."
                errorCode = 2
            End If
        End If
        If message IsNot Nothing Then
            Return Answer("{""errorcode"":" & errorCode & ",""errormessage"":" & JsonConvert.ToString(message) & "}")
        End If
        Return Answer("{""shorturl"":" & JsonConvert.ToString(shortAddress) & "}")
    End Function

    Function Bitly(ByVal longAddress As String, ByVal login As String, ByVal key As String) As Reply
        Dim failure As String = Nothing
        If login = "" OrElse key = "" Then
            failure = "MISSING_ARG_LOGIN"
        ElseIf Not AccountKnown("bit.ly", login, key) Then
            failure = "INVALID_APIKEY"
        ElseIf Not ValidAddress(longAddress) Then
            failure = "INVALID_URI"
        End If
        If failure IsNot Nothing Then Return Answer("{""status_code"":500,""status_txt"":""" & failure & """,""data"":[]}")
        Return Answer("{""status_code"":200,""status_txt"":""OK"",""data"":{""url"":" & JsonConvert.ToString(Claim("bit.ly", longAddress, "")) &
                      ",""long_url"":" & JsonConvert.ToString(longAddress) & "}}")
    End Function

    Function Trim(ByVal longAddress As String, ByVal wanted As String, ByVal user As String, ByVal password As String) As Reply
        Dim message As String = Nothing
        Dim shortAddress As String = Nothing
        If user <> "" AndAlso Not AccountKnown("tr.im", user, password) Then
            message = "Invalid username or password."
        ElseIf Not ValidAddress(longAddress) Then
            message = "The URL is not valid."
        Else
            shortAddress = Claim("tr.im", longAddress, wanted)
            If shortAddress Is Nothing Then message = "The custom URL is already taken."
        End If
        If message IsNot Nothing Then
            Return Answer("{""status"":{""result"":""ERROR"",""message"":" & JsonConvert.ToString(message) & "}}")
        End If
        Return Answer("{""status"":{""result"":""OK"",""message"":""tr.im URL added.""},""url"":" & JsonConvert.ToString(shortAddress) & "}")
    End Function
End Module

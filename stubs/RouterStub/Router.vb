' Stand-in for the LTE router (a device this machine lacks): its HTTP/XML API as the program uses it,
' on an HttpListener (http://127.0.0.1:8186/ unless an argument names another prefix).
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Threading

Public Class Router
    Public Username As String = "admin"
    Public Password As String = "admin"
    Public LoggedIn As Boolean
    Public Token As String
    Public Posts As Integer
    Public ConnectedSince As Date = Date.Now
    Public ReadOnly Settings As New Dictionary(Of String, XElement) From {
        {"/api/net/net-mode", XElement.Parse("<response><NetworkMode>00</NetworkMode><NetworkBand>3FFFFFFF</NetworkBand><LTEBand>800C5</LTEBand></response>")},
        {"/api/security/upnp", XElement.Parse("<response><UpnpStatus>1</UpnpStatus></response>")},
        {"/api/sdcard/sdcardsamba", XElement.Parse("<response><enabled>1</enabled><accessright>0</accessright><servername>router</servername></response>")},
        {"/api/sdcard/dlna-setting", XElement.Parse("<response><enabled>0</enabled><sharepath>/</sharepath><shareallpath>1</shareallpath></response>")},
        {"/api/sdcard/share-account", XElement.Parse("<response><username>guest</username><password>guest</password></response>")},
        {"/api/security/bridgemode", XElement.Parse("<response><bridgemode>0</bridgemode></response>")}}
    Private ReadOnly listener As New HttpListener
    Private session As String
    Private samples As Integer

    Public Sub New(prefix As String)
        listener.Prefixes.Add(prefix)
    End Sub

    Public Sub Start()
        listener.Start()
        Dim worker As New Thread(AddressOf Serve) With {.IsBackground = True}
        worker.Start()
    End Sub

    Public Sub [Stop]()
        listener.Close()
    End Sub

    Private Sub Serve()
        While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As Exception When Not listener.IsListening
                Return
            End Try
            Dim body = New StreamReader(context.Request.InputStream).ReadToEnd()
            Dim reply As String
            SyncLock Me
                reply = Answer(context.Request, context.Response, body)
            End SyncLock
            Dim bytes = Encoding.UTF8.GetBytes(reply)
            context.Response.ContentType = "text/html"
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            context.Response.Close()
        End While
    End Sub

    Private Function Answer(request As HttpListenerRequest, response As HttpListenerResponse, body As String) As String
        Dim path = request.Url.AbsolutePath
        If path = "/html/home.html" Then
            session = Guid.NewGuid().ToString("N")
            LoggedIn = False
            response.AppendHeader("Set-Cookie", "SessionID=" & session & "; path=/")
            Token = NewToken()
            Return "<html><head><meta name=""csrf_token"" content=""" & Token & """/></head><body></body></html>"
        End If
        If Not path.StartsWith("/api/") Then
            response.StatusCode = 404
            Return "404 Not Found"
        End If
        Dim sameSession = request.Cookies("SessionID") IsNot Nothing AndAlso request.Cookies("SessionID").Value = session
        If request.HttpMethod = "POST" Then
            If request.Headers("__RequestVerificationToken") <> Token Then Return ErrorReply(125001)
            Dim sent As XElement
            Try
                sent = XElement.Parse(body.Substring(body.IndexOf("<request>")))
            Catch ex As Exception
                Return ErrorReply(100005)
            End Try
            If path = "/api/user/login" Then
                If sent.Element("Username")?.Value <> Username OrElse sent.Element("Password")?.Value <> LoginPassword(sent.Element("Username").Value) Then Return ErrorReply(108006)
                LoggedIn = sameSession
                Token = NewToken()
                response.AppendHeader("__RequestVerificationTokenone", Token)
                response.AppendHeader("__RequestVerificationTokentwo", Token)
                Return "<response>OK</response>"
            End If
            If path <> "/api/device/control" AndAlso Not Settings.ContainsKey(path) Then Return ErrorReply(100002)
            If Not (LoggedIn And sameSession) Then Return ErrorReply(100003)
            If path = "/api/device/control" Then
                If sent.Element("Control")?.Value = "1" Then
                    LoggedIn = False
                    ConnectedSince = Date.Now
                End If
            Else
                For Each field In sent.Elements()
                    Settings(path).SetElementValue(field.Name, field.Value)
                Next
            End If
            Posts += 1
            Token = NewToken()
            response.AppendHeader("__RequestVerificationToken", Token)
            Return "<response>OK</response>"
        End If
        Dim known = Settings.ContainsKey(path) OrElse {"/api/device/information", "/api/net/current-plmn", "/api/monitoring/traffic-statistics", "/api/device/signal"}.Contains(path)
        If Not known Then Return ErrorReply(100002)
        If Not (LoggedIn And sameSession) Then Return ErrorReply(100003)
        Select Case path
            Case "/api/device/information"
                Return "<response><DeviceName>LTE router stand-in</DeviceName><SoftwareVersion>1.0.0-stub</SoftwareVersion><Imei>356000000000001</Imei></response>"
            Case "/api/net/current-plmn"
                Dim rat = 7
                Select Case Settings("/api/net/net-mode").Element("NetworkMode").Value
                    Case "01" : rat = 0
                    Case "02", "0201" : rat = 2
                End Select
                Return "<response><State>0</State><FullName>Stub Mobile</FullName><ShortName>Stub</ShortName><Numeric>26201</Numeric><Rat>" & rat & "</Rat></response>"
            Case "/api/monitoring/traffic-statistics"
                Dim seconds = CLng((Date.Now - ConnectedSince).TotalSeconds)
                Return "<response><CurrentConnectTime>" & seconds & "</CurrentConnectTime><TotalConnectTime>" & (seconds + 86400) & "</TotalConnectTime></response>"
            Case "/api/device/signal"
                Dim n = samples Mod 4
                samples += 1
                Return "<response><cell_id>" & (20515 + n) & "</cell_id><rsrp>" & (-90 + 2 * n) & "dBm</rsrp><rsrq>" & (-10 + n) & "dB</rsrq><rssi>" & (-65 - n) & "dBm</rssi><sinr>" & (5 + 3 * n) & "dB</sinr><rscp>" & (-80 + n) & "dBm</rscp><ecio>" & (-6 - n) & "dB</ecio></response>"
            Case Else
                Return Settings(path).ToString()
        End Select
    End Function

    Private Function LoginPassword(user As String) As String
        Return Base64Hex(user & Base64Hex(Password) & Token)
    End Function

    Private Shared Function Base64Hex(text As String) As String
        Dim hash = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(text))
        Dim hex = String.Concat(hash.Select(Function(b) b.ToString("x2")))
        Return Convert.ToBase64String(Encoding.UTF8.GetBytes(hex))
    End Function

    Private Shared Function ErrorReply(code As Integer) As String
        Return "<error><code>" & code & "</code><message></message></error>"
    End Function

    Private Shared Function NewToken() As String
        Return Guid.NewGuid().ToString("N") & Guid.NewGuid().ToString("N")
    End Function

    Public Shared Sub Main(args As String())
        Dim prefix = If(args.Length > 0, args(0), "http://127.0.0.1:8186/")
        Dim router As New Router(prefix)
        router.Start()
        Console.WriteLine("Router stand-in on " & prefix & " (user " & router.Username & ")")
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Class

' Drives a login and polling session against a device's HTTP API at the address in ipaddressbox.
' gethomepage reads a csrf token from the home page into VerToken, derives masterpass from the
' password, username and that token, then calls loggaasisaan to post the login XML. Replies pass
' through check_result, which stores the text of the response or error element in connstate,
' returns a status message and toggles the buttons. getdata and postdata take their path from
' getwhere or postwhere and their body from postwhat, so callers must set those fields first; both
' turn Timer1 off at the start, and Timer1 drives updatestats after an OK login.
Imports System.Math
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.Xml
Imports System.Xml.Linq
Imports System.Threading

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Receives the cookie container created in gethomepage.
    ''' </summary>
    Dim logincookie As CookieContainer
    ''' <summary>
    ''' Base64 login password built in gethomepage and sent in the Password element by loggaasisaan.
    ''' </summary>
    Dim masterpass As String
    ''' <summary>
    ''' Current verification token: first taken from the home page meta tag, then replaced from a
    ''' response header after each successful post, and sent as the __RequestVerificationToken
    ''' header on every request.
    ''' </summary>
    Dim VerToken As String
    ''' <summary>
    ''' Last text read from a response or error element by check_result; loggaasisaan compares it
    ''' with "OK" to decide whether to start polling.
    ''' </summary>
    Dim connstate As String
    Dim getwhere As String
    Dim postwhere As String
    ''' <summary>
    ''' Request body sent by postdata; set by make_request.
    ''' </summary>
    Dim postwhat As String

    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' When RichTextBox3 is enabled, copies RichTextBox2 with response tags renamed to request
    ''' tags, then re-indents it as XML; if parsing fails the unformatted text stays. Returns False
    ''' in every case.
    ''' </summary>
    Public Function apirequestparse()
        If (RichTextBox3.Enabled = True) Then
            RichTextBox3.Text = Replace(RichTextBox2.Text, "<response>", "<request>")
            RichTextBox3.Text = Replace(RichTextBox3.Text, "</response>", "</request>")
            Try
                Dim XDoc = XDocument.Parse(RichTextBox3.Text)
                RichTextBox3.Text = XDoc.ToString()
            Catch
            End Try
        End If
        Return False
    End Function


    ''' <summary>
    ''' Two hex digits per byte, lowercased; bytes 0x0A, 0xFF give "0aff". Capacity is preset to
    ''' twice the byte count.
    ''' </summary>
    Public Function ByteArrayToString(arrInput() As Byte) As String
        Dim sb As New System.Text.StringBuilder(arrInput.Length * 2)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next

        Return sb.ToString().ToLower
    End Function

    ''' <summary>
    ''' SHA-256 of the ASCII bytes of the input, returned as 64 lower-case hex characters;
    ''' characters outside ASCII are encoded as "?" before hashing.
    ''' </summary>
    Public Function EncryptSHA256Managed(ByVal stringToHash As String) As String
        Dim hash As SHA256CryptoServiceProvider = New SHA256CryptoServiceProvider
        Dim bytStringToHash() As Byte
        bytStringToHash = Encoding.ASCII.GetBytes(stringToHash)


        bytStringToHash = hash.ComputeHash(bytStringToHash)

        Dim datHash As String = ""

        'store the hash in a string variable so it can be easily retrieved 
        'and compared against other hash values
        For Each b As Byte In bytStringToHash
            ' "x2" yields two lower-case digits per byte, so the result needs no further case
            ' change.
            datHash += b.ToString("x2")
        Next

        Return datHash
    End Function

    ''' <summary>
    ''' Synchronous GET through a late-bound COM request object, returning the body text. Any
    ''' exception yields "&lt;error&gt;error&lt;/error&gt;", which still parses as XML, so callers
    ''' that parse the result do not fail on a lost connection.
    ''' </summary>
    Public Function getdata()

        Timer1.Enabled = False

        Try
            Dim http As Object
            http = CreateObject("Microsoft.XMLHTTP")
            http.open("GET", "http://" & ipaddressbox.Text & getwhere, False)
            http.setRequestHeader("User-Agent", "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:33.0) Gecko/20100101 Firefox/33.0")

            http.setRequestHeader("__RequestVerificationToken", VerToken)

            http.send()

            ' Timer1 comes back on only after a successful send; after an exception it stays off
            ' and polling stops.
            Timer1.Enabled = True
            Return http.responsetext


        Catch ex As Exception

            Return "<error>error</error>"

        End Try


    End Function

    ''' <summary>
    ''' Synchronous POST of postwhat to postwhere. On status 200 with readyState 4 it takes the new
    ''' token from the response header and prepends token and body to the log; otherwise the request
    ''' is aborted. Timer1 is left off, and with no Try here exceptions reach the caller.
    ''' </summary>
    Public Function postdata()

        Timer1.Enabled = False
        Dim http As Object
        http = CreateObject("Microsoft.XMLHTTP")

        http.open("POST", "http://" & ipaddressbox.Text & postwhere, False)
        http.setRequestHeader("User-Agent", "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:33.0) Gecko/20100101 Firefox/33.0")

        http.setRequestHeader("__RequestVerificationToken", VerToken)

        http.setRequestHeader("Content-Type", "application/x-www-form-urlencoded; charset=UTF-8")
        http.setRequestHeader("X-Requested-With", "XMLHttpRequest")
        http.setRequestHeader("Referer", "http://" & ipaddressbox.Text & "/html/home.html")
        http.setRequestHeader("Host", ipaddressbox.Text)
        ' Len counts characters of postwhat.
        http.setRequestHeader("Content-length", Len(postwhat))
        http.send(postwhat)


        If (http.Status = 200) Then
            If (http.readyState = 4) Then
                ' The next request must carry this returned token, so it overwrites the previous
                ' one.
                VerToken = http.getResponseHeader("__RequestVerificationToken")
                RichTextBox1.Text = VerToken & http.responseText & RichTextBox1.Text
            End If
        Else
            http.Abort()
        End If

        Return http.responseText
    End Function

    ''' <summary>
    ''' Sets postwhat, logs the path and body, posts, and appends the check_result text. A post to
    ''' /api/device/control stops polling and returns the form to its disconnected state with
    ''' Button1 enabled for a new login. Returns False.
    ''' </summary>
    Public Function make_request(ByVal request As String) As String

        postwhat = request

        RichTextBox1.Text = postwhere & Environment.NewLine() & request & Environment.NewLine()
        ' check_result parses the reply with XDocument.Parse, which throws if the reply is not
        ' XML.
        RichTextBox1.Text = RichTextBox1.Text & check_result(postdata())


        If postwhere = "/api/device/control" Then
            Timer1.Enabled = False

            Button1.Visible = True
            Label4.Text = "DISCONNECTED!"
            Button1.Enabled = True
        End If


        Return False
    End Function

    Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click

    End Sub


    Private Sub Label2_Click(sender As System.Object, e As System.EventArgs) Handles Label2.Click, Label33.Click, Label34.Click

    End Sub

    ''' <summary>
    ''' Saves the settings before starting the login sequence.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        saveconfig()

        gethomepage()


    End Sub

    ''' <summary>
    ''' Login stage one: fetches the home page, extracts the token, derives masterpass and hands
    ''' over to loggaasisaan. A non-200 reply aborts without logging in. Returns False.
    ''' </summary>
    Public Function gethomepage()

        Label33.Visible = False
        Label34.Visible = False

        Dim mycookiejar As New CookieContainer
        Dim http As Object

        '###################################################################################################	
        'Stage 1 - get the homepage from the modem
        '###################################################################################################			


        http = CreateObject("Microsoft.XMLHTTP")
        http.open("GET", "http://" & ipaddressbox.Text & "/html/home.html", False)
        http.setRequestHeader("User-Agent", "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:33.0) Gecko/20100101 Firefox/33.0")

        http.send()

        If (http.Status = 200) Then
            If (http.readyState = 4) Then

                Dim HTMLResp As String
                HTMLResp = http.responseText

                Dim myregex As String
                ' The lazy group captures the text between content=" and "/>.
                myregex = "<meta name=""csrf_token"" content=""(.*?)\""/>"

                Dim matches1 As MatchCollection
                matches1 = Regex.Matches(HTMLResp, myregex)
                ' If several tags match the last one wins; with no match VerToken keeps its
                ' earlier value.
                For Each match1 As Match In matches1                    'Loops thru every match of our Regular Expression 	
                    VerToken = match1.Groups(1).ToString

                Next

                ' mycookiejar was created with New above, so this branch is taken on every pass.
                If mycookiejar IsNot Nothing Then               'if theres any cookies in the cookiejar...
                    logincookie = mycookiejar                   'pass them over to our application-wide cookie-container
                End If


                '###################################################################################################	
                'Stage 2 Retrieve login Password
                '2 Steps: (1) SHA 256 of the supplied password first
                '		  (2) SHA256 additional hash of user+passencrypt+token
                '###################################################################################################

                Dim masterpassstep2 As String
                ' First step gives 64 hex characters; their UTF-8 bytes in Base64 make an
                ' 88-character string (64 bytes in 22 groups of three).
                masterpassstep2 = EncryptSHA256Managed(passwordbox.Text)
                Dim bytArr As Byte()
                bytArr = Encoding.UTF8.GetBytes(masterpassstep2)


                Dim masterpassstep3 As String
                ' The token is part of the hashed text, so masterpass is tied to the token just
                ' fetched and must be rebuilt whenever it changes; the second hex digest is again
                ' Base64-encoded.
                masterpassstep3 = EncryptSHA256Managed(usernamebox.Text & Convert.ToBase64String(bytArr) & VerToken)
                Dim bytArr2 As Byte()
                bytArr2 = Encoding.UTF8.GetBytes(masterpassstep3)
                masterpass = Convert.ToBase64String(bytArr2)


                RichTextBox1.Text = RichTextBox1.Text & Environment.NewLine() + HTMLResp + http.getAllResponseHeaders


                ' Relies on masterpass and VerToken set just above.
                loggaasisaan()


            End If

        Else

            http.Abort()

        End If

        Return False
    End Function

    ''' <summary>
    ''' Login stage two: posts the username, masterpass and password_type 4 to /api/user/login. On
    ''' an OK reply it loads device info, stats and retattributes, then starts Timer1 and enables
    ''' the action buttons. Any exception in the block, including ones raised by those follow-up
    ''' calls, shows the "Wrong IP." message.
    ''' </summary>
    Public Function loggaasisaan()

        Dim xmlstring As String
        xmlstring = "<?xml version ""1.0"" encoding=""UTF-8""?><request>" & "<Username>" & usernamebox.Text & "</Username>" & "<Password>" & masterpass & "</Password>" & "<password_type>4</password_type>" & "</request>"

        Try

            Dim http As Object
            http = CreateObject("Microsoft.XMLHTTP")
            http.open("POST", "http://" & ipaddressbox.Text & "/api/user/login", False)

            http.setRequestHeader("__RequestVerificationToken", VerToken)

            http.setRequestHeader("Content-type", "application/x-www-form-urlencoded")
            http.setRequestHeader("X-Requested-With", "XMLHttpRequest")
            http.setRequestHeader("User-Agent", "Mozilla/5.0 (Windows NT 6.1; WOW64; rv:33.0) Gecko/20100101 Firefox/33.0")
            http.setRequestHeader("Referer", "http://" & ipaddressbox.Text & "/html/home.html")
            http.setRequestHeader("Host", ipaddressbox.Text)
            http.setRequestHeader("Content-length", Len(xmlstring))
            http.send(xmlstring)

            If (http.Status = 200) Then

                If (http.readyState = 4) Then
                    ' The token for the following request is read from the reply header.
                    VerToken = http.getResponseHeader("__RequestVerificationTokenone")
                    Label4.Text = check_result(http.responseText)
                    RichTextBox1.Text = http.responseText & "n\used token:" & VerToken & RichTextBox1.Text


                    ' connstate was just set by check_result on the line above.
                    If connstate = "OK" Then
                        Label4.Text = "Connected!"

                        get_device_info()
                        updatestats()
                        retattributes()
                    End If
                End If

            Else

                http.Abort()
            End If

            ' Polling and the action buttons start only after an OK login reply.
            If connstate <> "OK" Then Return False
            Timer1.Enabled = True
            Label32.Text = "Update interval: " & TrackBar1.Value & "secs"
            Button2.Enabled = True
            Button9.Enabled = True
            Button10.Enabled = True
            Return False

        Catch
            ' Both outcomes of the message box return False.
            If MessageBox.Show("Wrong IP.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error) = Windows.Forms.DialogResult.OK Then
                Return False
            End If
        End Try


        Return False
    End Function

    Private Sub Timer1_Tick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick runs the full refresh in updatestats.
        updatestats()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Stores the value of the last response element, then overrides it with the last error
    ''' element, and maps it to a message. Value joins all descendant text, so a case matches only
    ''' when the whole text equals the code: "&lt;error&gt;108002&lt;/error&gt;" returns "ERROR:
    ''' LOGIN PASSWORD WRONG". With neither element, connstate keeps its previous value.
    ''' </summary>
    Public Function check_result(ByVal XMLResponse As String) As String

        Dim myxml = XDocument.Parse(XMLResponse)
        Dim root =
        From El In myxml.Descendants(XName.Get("response", ""))
        Select El
        For Each tag As XElement In root
            connstate = tag.Value
        Next

        Dim root2 =
        From El In myxml.Descendants(XName.Get("error", ""))
        Select El
        For Each tag As XElement In root2
            connstate = tag.Value
        Next

        Select Case connstate

            ' Button1 is disabled so the login cannot be started again while connected.
            Case "OK"
                'ERROR: No error.
                Button3.Enabled = True
                Button1.Enabled = False
                Button2.Enabled = True
                Return connstate
            Case "100002"
                'ERROR: System no Support.
                Button3.Enabled = False
                Return "ERROR: SYSTEM NO SUPPORT"
            Case "100003"
                'ERROR: System no Rights.
                Button3.Enabled = False
                Return "ERROR: SYSTEM NO RIGHTS"
            Case "100004"
                'ERROR: System busy, Please retry later.
                Button3.Enabled = False
                Return "ERROR: SYSTEM BUSY"
            Case "108001"
                'ERROR: Wrong username.
                Button3.Enabled = False
                ' The username and password errors (108001, 108002, 108006) re-enable Button1 so
                ' the user can retry; the other errors leave it unchanged.
                Button1.Enabled = True
                Return "ERROR: LOGIN USERNAME WRONG"
            Case "108002"
                'ERROR: Wrong password.
                Button3.Enabled = False
                Button1.Enabled = True
                Return "ERROR: LOGIN PASSWORD WRONG"
            Case "108003"
                'ERROR: Already login.
                Button3.Enabled = False
                Return "ERROR: LOGIN ALREADY LOGIN"
            Case "108006"
                'ERROR: Wrong username or password.
                Button3.Enabled = False
                Button1.Enabled = True
                Return "ERROR: LOGIN USERNAME PWD WRONG"

            Case "108007"
                'ERROR: Please wait and try again later.
                Button3.Enabled = False
                Return "ERROR: TOO MANY LOGIN ATTEMPTS, WAIT"

            Case "120001"
                'ERROR: Voice busy.
                Button3.Enabled = False
                Return "ERROR: VOICE BUSY"

            Case "125001"
                'ERROR: Wrong token.
                Button3.Enabled = False
                Return "ERROR: WRONG TOKEN"

            Case "125002"
                'ERROR: Wrong session.
                Button3.Enabled = False
                Return "ERROR: WRONG SESSION"

            Case "125003"
                'ERROR: Wrong session token.
                Button3.Enabled = False
                Return "ERROR: WRONG SESSION TOKEN"

            Case Else
                'ERROR: Unknown error.
                Button3.Enabled = False
                Return "ERROR: UNKNOWN ERROR"
        End Select

    End Function

    ''' <summary>
    ''' GETs /api/device/information and fills the three text boxes from DeviceName, SoftwareVersion
    ''' and Imei; a missing element makes .Value throw. If several response elements exist the last
    ''' one wins. Button4 is enabled whether or not any element was found.
    ''' </summary>
    Public Function get_device_info()

        getwhere = "/api/device/information"

        ' On request failure getdata's error XML has no response element, so the loop does not run
        ' and the boxes keep their old values.
        Dim myxml = XDocument.Parse(getdata())
        Dim root = From s In myxml.Descendants("response")
                   Select New With {
                   .name = s.Element("DeviceName").Value,
                   .software = s.Element("SoftwareVersion").Value,
                   .imei = s.Element("Imei").Value
                   }

        For Each devtag In root
            TextBox1.Text = devtag.name
            TextBox2.Text = devtag.software
            TextBox3.Text = devtag.imei
        Next
        Button4.Enabled = True

        Return False
    End Function

    ''' <summary>
    ''' Hides these labels, then runs the status, connection and signal fetches in that order;
    ''' called on login and on every Timer1 tick. Returns False.
    ''' </summary>
    Public Function updatestats()

        Label5.Visible = False
        Label6.Visible = False
        Label8.Visible = False
        Label33.Visible = False
        Label34.Visible = False

        get_status_info()
        get_connection_info()
        get_signal_info()

        Return False
    End Function


End Class

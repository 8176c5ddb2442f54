' Stand-in for the Windows COM object Microsoft.XMLHTTP, which this machine lacks (no COM): compiled into the
' program, so CreateObject("Microsoft.XMLHTTP") finds it by its ProgId. Synchronous HTTP over HttpWebRequest.
Imports System.IO
Imports System.Net
Imports System.Runtime.InteropServices

<ProgId("Microsoft.XMLHTTP")>
Public Class XMLHTTP
    Private Shared ReadOnly cookies As New CookieContainer
    Private request As HttpWebRequest
    Private response As HttpWebResponse

    Public Property readyState As Integer
    Public Property Status As Integer
    Public Property responseText As String

    ''' <summary>
    ''' The async argument is ignored, so send always blocks until the reply has been read, unlike
    ''' Microsoft.XMLHTTP, where opening with async True makes send return at once.
    ''' </summary>
    Public Sub open(method As String, url As String, async As Boolean)
        request = CType(WebRequest.Create(url), HttpWebRequest)
        request.Method = method
        request.CookieContainer = cookies
        readyState = 1
    End Sub

    Public Sub setRequestHeader(name As String, value As String)
        Select Case name.ToLower
            Case "host" : request.Host = value
            Case "user-agent" : request.UserAgent = value
            Case "referer" : request.Referer = value
            Case "content-type" : request.ContentType = value
            Case "content-length"
            Case Else : request.Headers(name) = value
        End Select
    End Sub

    Public Sub send(Optional body As String = Nothing)
        If body IsNot Nothing Then
            Dim bytes = Text.Encoding.UTF8.GetBytes(body)
            request.ContentLength = bytes.Length
            Using stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
            End Using
        End If
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Status = CInt(response.StatusCode)
        Using reader As New StreamReader(response.GetResponseStream())
            responseText = reader.ReadToEnd()
        End Using
        readyState = 4
    End Sub

    Public Function getResponseHeader(name As String) As String
        Return response.Headers(name)
    End Function

    Public Function getAllResponseHeaders() As String
        Return response.Headers.ToString()
    End Function

    Public Sub Abort()
        request.Abort()
    End Sub
End Class

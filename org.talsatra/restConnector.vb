' Sends a form-encoded POST to the one URL given at construction, with the stored credentials, and
' returns the response body as text. The function name goes first as the func field, then each
' dictionary entry.
Imports System.IO
Imports System.Net

Public Class restConnector
    Private cred As New NetworkCredential
    Private url As String

    Public Const getUser = "getUser"
    Public Const getUserRoles = "getUserRoles"

    Sub New(apiUrl As String, credentials As NetworkCredential)
        url = apiUrl
        cred = credentials
    End Sub

    Public Function execCall(functionName As String, parameters As Dictionary(Of String, String)) As String
        Dim result As String = ""
        Dim request As HttpWebRequest = WebRequest.Create(url)

        request.Method = "POST"
        request.ContentType = "application/x-www-form-urlencoded"

        request.Credentials = cred

        ' Disposing the writer closes the request stream, which must happen before GetResponse is
        ' called.
        Using writer = New StreamWriter(request.GetRequestStream())
            writer.Write("func=" + functionName)
            ' For example, getUser with {"id":"a b"} writes func=getUser&id=a+b.
            For Each item As KeyValuePair(Of String, String) In parameters
                writer.Write("&" + WebUtility.UrlEncode(item.Key) + "=" + WebUtility.UrlEncode(item.Value))
            Next

        End Using

        ' Error status codes raise a WebException here instead of returning.
        Dim response As WebResponse = request.GetResponse()

        Dim sr As StreamReader = New StreamReader(response.GetResponseStream())
        result = sr.ReadToEnd()

        sr.Close()
        response.Close()

        Return result
    End Function
End Class

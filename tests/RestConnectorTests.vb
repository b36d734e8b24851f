Imports System.Net

Public Class RestConnectorTests

    <Fact>
    Public Sub L1_ExecCallPostsTheFunctionAndEncodedParameters_AndReturnsTheBody()
        ' Clearing the default proxy sends the request straight to the local one-request server,
        ' whose recorded request line and body are checked below.
        WebRequest.DefaultWebProxy = Nothing
        Dim server As New OneRequestServer("200 OK", "<done/>")
        Dim connector As New org.talsatra.restConnector("http://127.0.0.1:" & server.Port & "/api", New NetworkCredential("user", "key"))
        Dim result = connector.execCall(org.talsatra.restConnector.getUser, New Dictionary(Of String, String) From {{"name", "Ann & Bob"}, {"id", "7"}})
        Assert.Equal("<done/>", result)
        Assert.Equal("POST /api HTTP/1.1", server.RequestLine)
        ' The function name comes first, then the parameters in dictionary order, form-encoded so
        ' a space becomes "+" and "&" becomes "%26".
        Assert.Equal("func=getUser&name=Ann+%26+Bob&id=7", server.Body)
    End Sub

    <Fact>
    Public Sub L1_AnErrorStatusThrowsWebException()
        WebRequest.DefaultWebProxy = Nothing
        Dim server As New OneRequestServer("500 Internal Server Error", "failed")
        Dim connector As New org.talsatra.restConnector("http://127.0.0.1:" & server.Port & "/api", New NetworkCredential())
        ' A 500 response surfaces as a WebException instead of a returned body.
        Assert.Throws(Of WebException)(Function() connector.execCall("getUserRoles", New Dictionary(Of String, String)))
    End Sub
End Class

' Stand-in for WorkDay's update service, which can't be had here. An HTTP server on 127.0.0.1 that
' answers the form posts of org.talsatra.restConnector: for func=checkForUpdate it compares its
' release with the verStr sent and answers with the wdUpdate XML that frmMain reads; any other
' function, or a request it can't read, gets the status 400. WorkDay reaches it through http_proxy,
' so the request line holds the service's full address, which is not looked at.
' Usage: mono UpdateService.exe PORT VERSION NAME DESCRIPTION DOWNLOAD-URL
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Xml.Linq

Module UpdateService

    Sub Main(args As String())
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Update service stand-in on 127.0.0.1:" & args(0) & ", release " & args(1))
        Do
            Using client As TcpClient = listener.AcceptTcpClient()
                Try
                    Serve(client.GetStream(), args)
                Catch ex As IOException
                    Console.WriteLine("Connection dropped: " & ex.Message)
                End Try
            End Using
        Loop
    End Sub

    Private Sub Serve(stream As NetworkStream, release As String())
        Dim headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim requestLine As String = ReadLine(stream)
        Dim line As String = ReadLine(stream)
        Do While line <> ""
            Dim colon As Integer = line.IndexOf(":"c)
            If colon > 0 Then headers(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
            line = ReadLine(stream)
        Loop
        If headers.ContainsKey("Expect") Then Send(stream, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)

        Dim length As Integer = If(headers.ContainsKey("Content-Length"), CInt(headers("Content-Length")), 0)
        Dim body(length - 1) As Byte
        Dim read As Integer = 0
        Do While read < length
            Dim n As Integer = stream.Read(body, read, length - read)
            If n = 0 Then Exit Do
            read += n
        Loop
        Dim form As New Dictionary(Of String, String)
        For Each pair As String In Encoding.UTF8.GetString(body, 0, read).Split("&"c)
            Dim parts As String() = pair.Split({"="c}, 2)
            form(WebUtility.UrlDecode(parts(0))) = If(parts.Length > 1, WebUtility.UrlDecode(parts(1)), "")
        Next
        Console.WriteLine(requestLine & " " & String.Join("&", form.Select(Function(p) p.Key & "=" & p.Value)))

        Dim status As String = "400 Bad Request"
        Dim answer As String = "Unknown function."
        Dim sentVersion As Version = Nothing
        If form.ContainsKey("func") AndAlso form("func") = "checkForUpdate" AndAlso form.ContainsKey("verStr") AndAlso Version.TryParse(form("verStr"), sentVersion) Then
            Dim update As New XElement("wdUpdate", New XElement("description", "noUpd"))
            If New Version(release(1)) > sentVersion Then
                update = New XElement("wdUpdate",
                    New XElement("description", release(3)),
                    New XElement("name", release(2)),
                    New XElement("version", release(1)),
                    New XElement("downUrl", release(4)))
            End If
            status = "200 OK"
            answer = update.ToString()
        End If
        Dim content As Byte() = Encoding.UTF8.GetBytes(answer)
        Send(stream, "HTTP/1.1 " & status & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf &
             "Content-Length: " & content.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        stream.Write(content, 0, content.Length)
    End Sub

    Private Function ReadLine(stream As NetworkStream) As String
        Dim line As New StringBuilder
        Do
            Dim b As Integer = stream.ReadByte()
            If b = -1 OrElse b = 10 Then Exit Do
            If b <> 13 Then line.Append(ChrW(b))
        Loop
        Return line.ToString()
    End Function

    Private Sub Send(stream As NetworkStream, text As String)
        Dim data As Byte() = Encoding.ASCII.GetBytes(text)
        stream.Write(data, 0, data.Length)
    End Sub

End Module

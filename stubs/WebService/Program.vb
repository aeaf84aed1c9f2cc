' Stand-in for the enterprise web service (utility.asmx, SOAP 1.1) and its review page, which
' the doctor's program (003 QuaviRio, ValbeFen.utility) calls. A small console program on
' HttpListener: users, their sites and the comm server's host come from one XML file (see
' sample.xml). It answers AndroidAuth, GetVital_ComServer, GetUserSites and setToken in the form
' the generated client reads, keeps the signed-in user in a session cookie, and serves
' GET /reviewex2.aspx?token=..&idType=..&id=.. with a page that shows what it was given.
Imports System.Net
Imports System.Net.Sockets
Imports System.Web

''' <summary>
''' Main loads the data file once, then serves one request at a time, passing each to Handle, which
''' reads or issues the session cookie and sends SOAP posts to Operation and review page requests to
''' the token table. _Sessions and _Tokens are kept under _Lock. In a session, a successful
''' AndroidAuth must come before GetVital_ComServer, GetUserSites or setToken, which otherwise
''' return a fault with status 500. The review page shows the user name only for a token that
''' setToken issued.
''' </summary>
Module Program

    Private Const SoapNs As String = "http://schemas.xmlsoap.org/soap/envelope/"
    ' AndroidAuthClassResponse's fields are in that type's own XML namespace.
    Private Const AuthTypeNs As String = "http://clinicnet.example/"
    Private Const SessionCookie As String = "ASP.NET_SessionId"

    Private _Data As New XmlDocument
    Private ReadOnly _Lock As New Object
    ' Signed-in user by session id, and the user a review token was made for.
    Private ReadOnly _Sessions As New Dictionary(Of String, XmlElement)
    Private ReadOnly _Tokens As New Dictionary(Of String, String)

    Function Main(ByVal args As String()) As Integer
        Dim port As Integer = 8080
        Dim dataFile As String = Nothing
        For Each a As String In args
            Dim number As Integer
            If Integer.TryParse(a, number) Then port = number Else dataFile = a
        Next
        If dataFile Is Nothing Then
            Console.Error.WriteLine("usage: mono WebService.exe <data.xml> [port]   (port 8080 by default, 0 = any free port)")
            Return 2
        End If
        _Data.Load(dataFile)
        If port = 0 Then
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
        End If

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & port & "/")
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("Web service stand-in listening on http://localhost:" & port & "/ws/utility.asmx (data: " & dataFile & ")")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Handle(context)
            Catch ex As Exception
                Console.WriteLine("! " & ex.Message)
                Try
                    context.Response.StatusCode = 500
                    context.Response.Close()
                Catch
                End Try
            End Try
        Loop
    End Function

    Private Sub Handle(ByVal context As HttpListenerContext)
        Dim request As HttpListenerRequest = context.Request
        Dim response As HttpListenerResponse = context.Response
        Dim path As String = request.Url.AbsolutePath.ToLowerInvariant()

        ' The session: the client's cookie, or a new one.
        Dim cookie As Cookie = request.Cookies(SessionCookie)
        Dim sessionId As String
        If cookie Is Nothing Then
            sessionId = Guid.NewGuid().ToString("N")
            response.Headers.Add("Set-Cookie", SessionCookie & "=" & sessionId & "; path=/; HttpOnly")
        Else
            sessionId = cookie.Value
        End If

        If request.HttpMethod = "POST" AndAlso path.EndsWith("/utility.asmx") Then
            Dim body As String
            Using reader As New StreamReader(request.InputStream, request.ContentEncoding)
                body = reader.ReadToEnd()
            End Using
            Dim doc As New XmlDocument
            doc.LoadXml(body)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            ns.AddNamespace("soap", SoapNs)
            Dim soapCall As XmlElement = CType(doc.SelectSingleNode("/soap:Envelope/soap:Body/*", ns), XmlElement)
            Dim status As Integer = 200
            Dim answer As String = Operation(soapCall, sessionId, status)
            Console.WriteLine("POST " & soapCall.LocalName & " -> " & status)
            Reply(response, status, "text/xml; charset=utf-8", answer)

        ElseIf request.HttpMethod = "GET" AndAlso path = "/reviewex2.aspx" Then
            Dim token As String = If(request.QueryString("token"), "")
            Dim user As String = Nothing
            SyncLock _Lock
                If _Tokens.ContainsKey(token) Then user = _Tokens(token)
            End SyncLock
            Dim page As New Text.StringBuilder
            page.Append("<html><head><title>Review</title></head><body><h1>Review</h1><table>")
            page.Append(Row("token", token))
            page.Append(Row("signed in as", If(user, "(unknown token)")))
            page.Append(Row("idType", request.QueryString("idType")))
            page.Append(Row("id", request.QueryString("id")))
            page.Append("</table></body></html>")
            Console.WriteLine("GET " & request.Url.PathAndQuery & " -> " & If(user, "unknown token"))
            Reply(response, 200, "text/html; charset=utf-8", page.ToString())

        Else
            Console.WriteLine(request.HttpMethod & " " & request.Url.PathAndQuery & " -> 404")
            Reply(response, 404, "text/plain; charset=utf-8", "Not found")
        End If
    End Sub

    ' Runs one SOAP operation and returns the response envelope.
    Private Function Operation(ByVal soapCall As XmlElement, ByVal sessionId As String, ByRef status As Integer) As String
        Dim user As XmlElement = Nothing
        SyncLock _Lock
            If _Sessions.ContainsKey(sessionId) Then user = _Sessions(sessionId)
        End SyncLock

        Dim result As New XmlDocument
        Dim operationResponse As XmlElement = result.CreateElement(soapCall.LocalName & "Response", soapCall.NamespaceURI)
        result.AppendChild(operationResponse)
        Dim resultElement As XmlElement = result.CreateElement(soapCall.LocalName & "Result", soapCall.NamespaceURI)

        Select Case soapCall.LocalName
            Case "AndroidAuth"
                user = Nothing
                For Each candidate As XmlElement In _Data.SelectNodes("/WEBSERVICE/USERS/USER")
                    If candidate.GetAttribute("name") = Child(soapCall, "username") AndAlso candidate.GetAttribute("password") = Child(soapCall, "password") Then
                        user = candidate
                    End If
                Next
                SyncLock _Lock
                    If user Is Nothing Then _Sessions.Remove(sessionId) Else _Sessions(sessionId) = user
                End SyncLock
                resultElement.AppendChild(result.CreateElement("Authenticated", AuthTypeNs)).InnerText = If(user Is Nothing, "false", "true")

            Case "GetVital_ComServer", "GetUserSites", "setToken"
                If user Is Nothing Then
                    status = 500
                    Return Fault("Not authenticated")
                End If
                Select Case soapCall.LocalName
                    Case "GetVital_ComServer"
                        resultElement.InnerText = _Data.SelectSingleNode("/WEBSERVICE/COMSERVER").InnerText
                    Case "GetUserSites"
                        ' One entry per site: SiteName_SiteId
                        For Each site As XmlElement In user.SelectNodes("SITE")
                            resultElement.AppendChild(result.CreateElement("string", soapCall.NamespaceURI)).InnerText = site.GetAttribute("name") & "_" & site.GetAttribute("id")
                        Next
                    Case "setToken"
                        Dim token As String = Guid.NewGuid().ToString("N")
                        SyncLock _Lock
                            _Tokens(token) = user.GetAttribute("name")
                        End SyncLock
                        resultElement.InnerText = token
                End Select

            Case Else
                status = 500
                Return Fault("Operation " & soapCall.LocalName & " is not offered by this stand-in")
        End Select

        operationResponse.AppendChild(resultElement)
        Return Envelope(result.DocumentElement.OuterXml)
    End Function

    Private Function Child(ByVal parent As XmlElement, ByVal localName As String) As String
        For Each node As XmlNode In parent.ChildNodes
            If node.LocalName = localName Then Return node.InnerText
        Next
        Return Nothing
    End Function

    Private Function Fault(ByVal message As String) As String
        Return Envelope("<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" & Escape(message) & "</faultstring></soap:Fault>")
    End Function

    Private Function Envelope(ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""" & SoapNs & """ xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Body>" & body & "</soap:Body></soap:Envelope>"
    End Function

    Private Function Escape(ByVal text As String) As String
        Return System.Security.SecurityElement.Escape(text)
    End Function

    Private Function Row(ByVal name As String, ByVal value As String) As String
        Return "<tr><th>" & HttpUtility.HtmlEncode(name) & "</th><td id=""" & HttpUtility.HtmlEncode(name) & """>" & HttpUtility.HtmlEncode(If(value, "")) & "</td></tr>"
    End Function

    Private Sub Reply(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal contentType As String, ByVal content As String)
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(content)
        response.StatusCode = status
        response.ContentType = contentType
        response.ContentLength64 = bytes.Length
        response.OutputStream.Write(bytes, 0, bytes.Length)
        response.Close()
    End Sub

End Module

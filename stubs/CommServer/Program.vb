' Stand-in for the central comm server that the doctor's program (003 QuaviRio) logs in to.
' A small console program on SONetClient.NetClient: it listens on this machine (port from the
' command line, 5555 by default), takes its doctors, stations, folders and limits from one XML
' file (see sample.xml), answers LOGIN, DOCTOR, FLDLIST, LIMITS, LIMITSSET and PING, writes every
' other command it receives on standard output and sends each line typed on standard input
' ("COMMAND parameters [@file]") to the logged-in doctors as if a patient station had sent it.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports SONetClient

Module Program

    Private _Data As New XmlDocument
    Private ReadOnly _Lock As New Object
    ' Connection id of each accepted connection, and the doctor login of those logged in.
    Private ReadOnly _ConIds As New Dictionary(Of NetClient, String)
    Private ReadOnly _Doctors As New Dictionary(Of NetClient, String)
    ' Limits stored by LIMITSSET, by folder id.
    Private ReadOnly _FolderLimits As New Dictionary(Of String, String)
    ' Parameters of the PINGs sent to each connection whose echo has not come back yet: the
    ' doctor's program echoes every PING, so an echo is shown, not answered again.
    Private ReadOnly _PingsOut As New Dictionary(Of NetClient, List(Of String))

    Function Main(ByVal args As String()) As Integer
        Dim port As Integer = 5555
        Dim dataFile As String = Nothing
        For Each a As String In args
            Dim number As Integer
            If Integer.TryParse(a, number) Then port = number Else dataFile = a
        Next
        If dataFile Is Nothing Then
            Console.Error.WriteLine("usage: mono CommServer.exe <data.xml> [port]   (port 5555 by default, 0 = any free port)")
            Return 2
        End If
        _Data.Load(dataFile)

        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        port = CType(listener.LocalEndpoint, IPEndPoint).Port
        StartAccepting(listener)
        Try
            ' "localhost" may resolve to ::1 first; listen there too when the machine has IPv6.
            Dim listener6 As New TcpListener(IPAddress.IPv6Loopback, port)
            listener6.Start()
            StartAccepting(listener6)
        Catch ex As SocketException
        End Try
        Console.WriteLine("Comm server stand-in listening on localhost:" & port & " (data: " & dataFile & ")")

        ' Standard input plays the patient station. At its end the server keeps running.
        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then Exit Do
            Try
                SendFromStation(line.Trim())
            Catch ex As Exception
                Console.WriteLine("! " & ex.Message)
            End Try
        Loop
        Thread.Sleep(Timeout.Infinite)
        Return 0
    End Function

    Private Sub StartAccepting(ByVal listener As TcpListener)
        Dim t As New Thread(Sub()
                                Do
                                    Dim accepted As New TCPClientEX()
                                    accepted.Client = listener.AcceptSocket()
                                    Dim client As New NetClient()
                                    AddHandler client.ReceivedCommand, AddressOf Client_ReceivedCommand
                                    AddHandler client.Disconnected, AddressOf Client_Disconnected
                                    SyncLock _Lock
                                        _ConIds(client) = Guid.NewGuid().ToString("N")
                                    End SyncLock
                                    client.AttachAndMonitor(accepted)
                                    Console.WriteLine("+ connection from " & accepted.RemoteIPAddress)
                                Loop
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub Client_Disconnected(ByVal sender As NetClient, ByVal e As NetClient.DisconnectedEventArgs)
        SyncLock _Lock
            If _Doctors.ContainsKey(sender) Then Console.WriteLine("- doctor " & _Doctors(sender) & " disconnected")
            _Doctors.Remove(sender)
            _ConIds.Remove(sender)
            _PingsOut.Remove(sender)
        End SyncLock
    End Sub

    Private Sub Client_ReceivedCommand(ByVal sender As NetClient, ByVal e As NetClient.ReceivedCommandEventArgs)
        Try
            Dim logged As Boolean
            SyncLock _Lock
                logged = _Doctors.ContainsKey(sender)
            End SyncLock
            If e.CommandName = "LOGIN" Then
                Login(sender, e.Parameters)
            ElseIf e.CommandName = "PING" Then
                If PingEchoed(sender, e.Parameters) Then
                    Show(e)
                Else
                    SendPing(sender, e.Parameters)
                End If
            ElseIf Not logged Then
                Console.WriteLine("(not logged in) " & Describe(e))
            Else
                Select Case e.CommandName
                    Case "DOCTOR"
                        SendList(sender, "CONLIST", "CONID", _Data.SelectNodes("/COMMSERVER/STATIONS/CON"))
                    Case "FLDLIST"
                        SendList(sender, "FLDLIST", "FLDID", _Data.SelectNodes("/COMMSERVER/FOLDERS/FLD"))
                    Case "LIMITS"
                        ' The data names the answer: LIMITS for the vitals window, LIMITSEDIT for
                        ' the limits editor.
                        Dim answer As String = If(DataText(e.Data) = "LIMITSEDIT", "LIMITSEDIT", "LIMITS")
                        sender.SendCommand(answer, e.Parameters, Text.Encoding.Default.GetBytes(GetLimits(e.Parameters)))
                    Case "LIMITSSET"
                        SyncLock _Lock
                            _FolderLimits(e.Parameters) = DataText(e.Data)
                        End SyncLock
                        Show(e)
                    Case Else
                        Show(e)
                End Select
            End If
        Catch ex As Exception
            Console.WriteLine("! " & e.CommandName & ": " & ex.Message)
        End Try
    End Sub

    ' Parameters: <LG>login</LG><PW>password</PW><LOGINTYPE>..</LOGINTYPE><WEBADDRESS>..</WEBADDRESS>
    Private Sub Login(ByVal sender As NetClient, ByVal parameters As String)
        Dim lg As String = Nothing, pw As String = Nothing
        Try
            Dim doc As New XmlDocument
            doc.LoadXml("<LOGIN>" & parameters & "</LOGIN>")
            lg = doc.DocumentElement("LG").InnerText
            pw = doc.DocumentElement("PW").InnerText
        Catch ex As XmlException
        End Try
        For Each doctor As XmlElement In _Data.SelectNodes("/COMMSERVER/DOCTORS/DOCTOR")
            If lg IsNot Nothing AndAlso doctor("LG").InnerText = lg AndAlso doctor("PW").InnerText = pw Then
                Dim conId As String
                SyncLock _Lock
                    _Doctors(sender) = lg
                    conId = _ConIds(sender)
                End SyncLock
                Dim answer As New XmlDocument
                Dim site As XmlElement = answer.CreateElement("SITE")
                answer.AppendChild(site)
                site.AppendChild(answer.CreateElement("SITEID")).InnerText = doctor("SITEID").InnerText
                site.AppendChild(answer.CreateElement("SITENAME")).InnerText = doctor("SITENAME").InnerText
                site.AppendChild(answer.CreateElement("CONID")).InnerText = conId
                sender.SendCommand("LOGGED", answer.OuterXml)
                Console.WriteLine("LOGIN " & lg & ": LOGGED " & answer.OuterXml)
                Exit Sub
            End If
        Next
        sender.SendCommand("WRONGUSER", "")
        Console.WriteLine("LOGIN " & lg & ": WRONGUSER")
    End Sub

    ' NAMESTART count, one NAME per entry with the entry's XML as data, NAMESTOP.
    Private Sub SendList(ByVal sender As NetClient, ByVal name As String, ByVal keyName As String, ByVal entries As XmlNodeList)
        sender.SendCommand(name & "START", CStr(entries.Count))
        For Each entry As XmlElement In entries
            Dim key As XmlElement = entry(keyName)
            sender.SendCommand(name, If(key Is Nothing, "", key.InnerText), Text.Encoding.Default.GetBytes(entry.OuterXml))
        Next
        sender.SendCommand(name & "STOP", "")
        Console.WriteLine(name & ": " & entries.Count & " sent")
    End Sub

    ' The limits stored for the folder, else the file's LIMITS for that FLD_ID, else its LIMITS
    ' without FLD_ID; the answer carries the folder id as FLD_ID.
    Private Function GetLimits(ByVal folderId As String) As String
        SyncLock _Lock
            If _FolderLimits.ContainsKey(folderId) Then Return _FolderLimits(folderId)
        End SyncLock
        Dim found As XmlElement = Nothing
        For Each limits As XmlElement In _Data.SelectNodes("/COMMSERVER/LIMITS")
            If limits.GetAttribute("FLD_ID") = folderId Then
                found = limits
                Exit For
            End If
            If found Is Nothing AndAlso Not limits.HasAttribute("FLD_ID") Then found = limits
        Next
        If found Is Nothing Then Return "<LIMITS FLD_ID="""" />"
        Dim answer As XmlElement = CType(found.CloneNode(True), XmlElement)
        answer.SetAttribute("FLD_ID", folderId)
        Return answer.OuterXml
    End Function

    ' A line of standard input: COMMAND parameters [@file]
    Private Sub SendFromStation(ByVal line As String)
        If line = "" Then Exit Sub
        Dim space As Integer = line.IndexOf(" "c)
        Dim name As String = If(space < 0, line, line.Substring(0, space))
        Dim parameters As String = If(space < 0, "", line.Substring(space + 1).Trim())
        Dim data As Byte() = Nothing
        Dim m As Match = Regex.Match(parameters, "(^|\s)@(\S+)\s*$")
        If m.Success Then
            Dim file As String = m.Groups(2).Value
            If Not IO.File.Exists(file) Then file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, file)
            data = IO.File.ReadAllBytes(file)
            parameters = parameters.Substring(0, m.Index).Trim()
        End If
        Dim doctors As List(Of NetClient)
        SyncLock _Lock
            doctors = New List(Of NetClient)(_Doctors.Keys)
        End SyncLock
        If doctors.Count = 0 Then
            Console.WriteLine("! no doctor logged in")
            Exit Sub
        End If
        For Each doctor As NetClient In doctors
            If name = "PING" Then
                SendPing(doctor, parameters)
            Else
                doctor.SendCommand(name, parameters, data)
            End If
        Next
    End Sub

    Private Sub SendPing(ByVal client As NetClient, ByVal parameters As String)
        SyncLock _Lock
            If Not _PingsOut.ContainsKey(client) Then _PingsOut(client) = New List(Of String)
            _PingsOut(client).Add(parameters)
        End SyncLock
        client.SendCommand("PING", parameters)
    End Sub

    Private Function PingEchoed(ByVal client As NetClient, ByVal parameters As String) As Boolean
        SyncLock _Lock
            Return _PingsOut.ContainsKey(client) AndAlso _PingsOut(client).Remove(parameters)
        End SyncLock
    End Function

    Private Sub Show(ByVal e As NetClient.ReceivedCommandEventArgs)
        Console.WriteLine(Describe(e))
    End Sub

    Private Function Describe(ByVal e As NetClient.ReceivedCommandEventArgs) As String
        Dim s As String = e.CommandName & " " & e.Parameters
        If e.Data IsNot Nothing AndAlso e.Data.Length > 0 Then
            Dim text As String = DataText(e.Data)
            If Regex.IsMatch(text, "^[\P{C}\t\r\n]*$") Then
                s &= " | " & text
            Else
                s &= " | " & e.Data.Length & " bytes"
            End If
        End If
        Return s
    End Function

    Private Function DataText(ByVal data As Byte()) As String
        If data Is Nothing Then Return ""
        Return Text.Encoding.Default.GetString(data)
    End Function

End Module

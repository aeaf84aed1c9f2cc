Imports SONetClient

Public Class NetClientTests

    ''' <summary>
    ''' Thirty seconds, used for every wait in these tests.
    ''' </summary>
    Private Shared ReadOnly Timeout As TimeSpan = TimeSpan.FromSeconds(30)

    ' Records what one NetClient raises.
    Private Class Probe
        ''' <summary>
        ''' Events are queued as they are raised, and NextCommand takes them in arrival order,
        ''' waiting up to Timeout and failing the test when nothing arrives.
        ''' </summary>
        Public ReadOnly Commands As New BlockingCollection(Of NetClient.ReceivedCommandEventArgs)
        Public ReadOnly ConnectedSeen As New ManualResetEvent(False)
        Public ReadOnly DisconnectedSeen As New ManualResetEvent(False)
        Public Sub New(client As NetClient)
            AddHandler client.Connected, Sub(s, e) ConnectedSeen.Set()
            AddHandler client.Disconnected, Sub(s, e) DisconnectedSeen.Set()
            AddHandler client.ReceivedCommand, Sub(s, e) Commands.Add(e)
        End Sub
        Public Function NextCommand() As NetClient.ReceivedCommandEventArgs
            Dim e As NetClient.ReceivedCommandEventArgs = Nothing
            Assert.True(Commands.TryTake(e, Timeout), "no command arrived")
            Return e
        End Function
    End Class

    ' The connecting end by Connect, the listening end by AttachAndMonitor on the accepted
    ' TCPClientEX, as VideoConference joins them.
    Private Shared Sub ConnectPair(connecting As NetClient, accepting As NetClient)
        ' The listener serves one accept only and is stopped in Finally, while the accepted socket
        ' stays with the accepting NetClient.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
            ' The accept is started before Connect so the connection is picked up, and .Result
            ' blocks until it is.
            Dim accept = listener.AcceptSocketAsync()
            connecting.Connect("localhost", port)
            Dim accepted As New TCPClientEX()
            accepted.Client = accept.Result
            accepting.AttachAndMonitor(accepted)
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub CommandsTravelBothWaysAndNetManagerCountsTheLiveClients()
        ' Counts are compared with the value read here, so the test relies only on the two clients
        ' it makes.
        Dim before As Integer = NetManager.Instance.NetClientCount
        Using a As New NetClient(), b As New NetClient()
            Dim pa As New Probe(a), pb As New Probe(b)
            ConnectPair(a, b)
            Assert.True(pa.ConnectedSeen.WaitOne(Timeout) AndAlso pb.ConnectedSeen.WaitOne(Timeout))
            Assert.True(a.IsConnected)
            Assert.Equal(before + 2, NetManager.Instance.NetClientCount)
            Assert.Equal("127.0.0.1", b.RemoteIPAddress)

            ' The parameters hold non-ASCII letters, an ampersand, a CR-LF and a euro sign, and
            ' must arrive unchanged.
            Dim parameters As String = "<LG>dr é ü</LG><PW>a&b " & vbCrLf & "€</PW>"
            a.SendCommand("LOGIN", parameters)
            Dim got = pb.NextCommand()
            Assert.Equal("LOGIN", got.CommandName)
            Assert.Equal(parameters, got.Parameters)
            ' A command sent without data arrives with Data Nothing, while one sent with an empty
            ' array arrives with an empty array.
            Assert.Null(got.Data)

            ' 256 bytes, each value from 0 to 255 once, so every byte value must pass through
            ' unaltered.
            Dim binary(255) As Byte
            For i As Integer = 0 To 255 : binary(i) = CByte(i) : Next
            b.SendCommand("ECGSTREAM", "", binary)
            ' Sent right after the binary command, so it must arrive second, with empty rather
            ' than Nothing data.
            b.SendCommand("PING", "7", New Byte() {})
            got = pa.NextCommand()
            Assert.Equal("ECGSTREAM", got.CommandName)
            Assert.Equal("", got.Parameters)
            Assert.Equal(binary, got.Data)
            Assert.Empty(pa.NextCommand().Data)

            ' Disposing one end must raise Disconnected on both ends and bring the live count back
            ' to what it was before.
            a.Dispose()
            Assert.True(pa.DisconnectedSeen.WaitOne(Timeout))
            Assert.True(pb.DisconnectedSeen.WaitOne(Timeout))
            Assert.False(b.IsConnected)
            Assert.Equal(before, NetManager.Instance.NetClientCount)
        End Using
    End Sub

    <Fact>
    Public Sub LargePayloadArrivesIntact()
        Using a As New NetClient(), b As New NetClient()
            Dim pa As New Probe(a)
            ConnectPair(a, b)
            ' 6 × 1024 × 1024 = 6,291,456 bytes, filled from Random seeded with 1 so the data is
            ' the same on every run.
            Dim data(6 * 1024 * 1024 - 1) As Byte
            Call New Random(1).NextBytes(data)
            b.SendCommand("PREVIEW", "<VAL>x</VAL>", data)
            ' A small command after the large one must still arrive whole and in order.
            b.SendCommand("AFTER", "1")
            Dim got = pa.NextCommand()
            Assert.Equal("PREVIEW", got.CommandName)
            Assert.True(data.SequenceEqual(got.Data))
            Assert.Equal("AFTER", pa.NextCommand().CommandName)
        End Using
    End Sub

    <Fact>
    Public Sub OtherEndGoingAwayRaisesDisconnected()
        Dim before As Integer = NetManager.Instance.NetClientCount
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Using a As New NetClient()
            Dim pa As New Probe(a)
            a.Connect("localhost", CType(listener.LocalEndpoint, IPEndPoint).Port)
            ' AcceptSocket blocks until a's connection is there, and the listener is stopped at
            ' once so only the raw peer socket is left.
            Dim peer As Socket = listener.AcceptSocket()
            listener.Stop()
            Assert.True(pa.ConnectedSeen.WaitOne(Timeout))
            ' Closing the plain socket on the far end, with no NetClient there, must still raise
            ' Disconnected and drop the client from the count.
            peer.Close()
            Assert.True(pa.DisconnectedSeen.WaitOne(Timeout))
            Assert.False(a.IsConnected)
            Assert.Equal(before, NetManager.Instance.NetClientCount)
        End Using
    End Sub

    <Fact>
    Public Sub MonitoringMeasuresTheTrafficOfTheClients()
        Dim manager As NetManager = NetManager.Instance
        manager.StartMonitoring()
        Try
            Using a As New NetClient(), b As New NetClient()
                Dim pa As New Probe(a)
                ConnectPair(a, b)
                ' Four MiB of zeros, and the test waits for its arrival before the clients are
                ' disposed.
                b.SendCommand("ECGSTREAM", "", New Byte(4 * 1024 * 1024 - 1) {})
                pa.NextCommand()
            End Using
            ' Waits 2.5 seconds so monitoring can take its samples, then expects some interface to
            ' show a peak of at least 1,000,000 bytes per second.
            Thread.Sleep(2500)
            Assert.Contains(manager.Statistics.Interfaces.Values, Function(i) i.PeakSendBytesPerSecond >= 1000000)
        Finally
            manager.StopMonitoring()
        End Try
    End Sub

    <Fact>
    Public Sub RefusedConnectThrowsSocketException()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, IPEndPoint).Port
        ' The listener is stopped once its port is known, so connecting to that port is expected
        ' to be refused.
        listener.Stop()
        Using a As New NetClient()
            Dim ex = Assert.Throws(Of SocketException)(Sub() a.Connect("localhost", port))
            ' The error code is compared with the ConnectionRefused value as an integer.
            Assert.Equal(CInt(SocketError.ConnectionRefused), ex.ErrorCode)
            Assert.False(a.IsConnected)
        End Using
    End Sub

End Class

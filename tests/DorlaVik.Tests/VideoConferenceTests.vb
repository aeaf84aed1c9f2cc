Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports DorlaVik
Imports SoConfigFile

''' <summary>
''' The video conference protocol between a listening VideoConference (the doctor's end) and a
''' connecting one with the synthetic camera (the station's end), both in this process on
''' localhost with free ports. One class: the settings file and the camera are shared.
''' </summary>
Public Class VideoConferenceTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for every test and calls Dispose after it, so each
    ''' test gets its own empty folder under the temp path for the settings file and both ends'
    ''' stills and upload folders.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "DorlaVikTests" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Every conference made by Start is kept here so that Dispose can close it, even when an
    ''' assert fails midway through a test.
    ''' </summary>
    Private ReadOnly _Conferences As New List(Of VideoConference)
    ''' <summary>
    ''' Shared rather than per instance: Random instances created in quick succession can share a
    ''' time-based seed and would then try the same ports.
    ''' </summary>
    Private Shared ReadOnly _Random As New Random()

    Private Shared Function FreePort() As Integer
        ' Ports are kept in a Short by VideoConference, so they stay below 32768.
        While True
            ' Random.Next excludes its upper bound, so ports run from 20000 to 31999, inside the
            ' Short range noted above.
            Dim port As Integer = _Random.Next(20000, 32000)
            Try
                ' A port counts as free only if both a TCP listener and a UDP socket can bind it;
                ' a SocketException from either sends the loop on to another random port.
                Dim tcp As New TcpListener(IPAddress.Any, port)
                tcp.Start()
                tcp.Stop()
                Using udp As New UdpClient(port)
                End Using
                Return port
            Catch ex As SocketException
            End Try
        End While
        Return 0
    End Function

    Private Function Start(ByVal device As String, ByVal tcpPort As Integer, ByVal udpPort As Integer, ByVal remoteTcpPort As Integer, ByVal remoteUdpPort As Integer, ByVal name As String) As VideoConference
        ' ConfigFile.Instance is one shared object, so each call overwrites the values the
        ' previous Start wrote; the stills and upload folders are split by name so the two ends
        ' never share files.
        Dim config As ConfigFile = ConfigFile.Instance
        config.SetString("video/device", device)
        config.SetInteger("video/dataTcpPort", tcpPort)
        config.SetInteger("video/videoUdpPort", udpPort)
        config.SetInteger("video/remoteDataTcpPort", remoteTcpPort)
        config.SetInteger("video/remoteVideoUdpPort", remoteUdpPort)
        config.SetInteger("video/maxBytesPerSecond", 60000)
        config.SetString("video/stillPath", Path.Combine(_Folder, name, "Stills"))
        config.SetString("video/uploadPath", Path.Combine(_Folder, name, "Upload"))
        Dim conference As New VideoConference
        conference.FldId = "P1"
        _Conferences.Add(conference)
        ' The conference is added to the list before Initialize, so Dispose still reaches it if
        ' Initialize throws.
        conference.Initialize(Nothing, Nothing, Nothing)
        Return conference
    End Function

    ''' <summary>Starts the listening end, then the station end connecting to it.</summary>
    Private Sub StartPair(ByRef doctor As VideoConference, ByRef station As VideoConference)
        ' The doctor needs its own TCP and UDP ports plus the station's UDP port, which it uses as
        ' its remote video port; the station is then given the doctor's ports as its remote ones.
        Dim doctorTcp As Integer = FreePort(), doctorUdp As Integer = FreePort(), stationUdp As Integer = FreePort()
        ' Device "None" with a remote TCP port of 0 makes this the listening end without a camera;
        ' the station gets the synthetic camera and a TCP port of 0 of its own.
        doctor = Start("None", doctorTcp, doctorUdp, 0, stationUdp, "doctor")
        Dim connected As New ManualResetEvent(False)
        ' The handler is attached before the station exists, so a connection made quickly cannot
        ' be missed.
        AddHandler doctor.Connected, Sub(s, e) connected.Set()
        station = Start("Synthetic Camera", 0, stationUdp, doctorTcp, doctorUdp, "station")
        station.RemoteAddress = "127.0.0.1"
        ' A short pause before connecting; the assert below then allows up to 20 seconds for the
        ' doctor's Connected event.
        Thread.Sleep(300)
        station.Connect()
        Assert.True(connected.WaitOne(20000), "the listening end was not connected")
    End Sub

    ''' <summary>
    ''' Polls every 50 ms for up to 30 seconds and checks once more after the deadline, so a
    ''' condition that became true during the last sleep still passes.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While clock.ElapsedMilliseconds < 30000
            If condition() Then Return True
            Thread.Sleep(50)
        End While
        Return condition()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each conference In _Conferences
            conference.Dispose()
        Next
        If Directory.Exists(_Folder) Then Directory.Delete(_Folder, True)
    End Sub

    <Fact>
    Public Sub StationVideo_ArrivesAtTheListeningEnd()
        Dim doctor As VideoConference = Nothing, station As VideoConference = Nothing
        Dim received As New ConcurrentQueue(Of Integer)
        StartPair(doctor, station)
        ' Frames arrive on another thread, hence the ConcurrentQueue; the handler is attached
        ' after pairing, so only frames that arrive from then on are counted.
        AddHandler doctor.FrameReceived, Sub(s, e) received.Enqueue(e.FrameSize)
        Assert.True(WaitFor(Function() received.Count >= 3))
        Assert.Equal(VideoConference.ShowVideoSource.Remote, doctor.VideoSource)
        Assert.True(station.IsTransmittingVideo)
        ' Frames are far larger than one 120-byte UDP packet, so they were reassembled.
        Assert.True(received.First() > 1000)
    End Sub

    <Fact>
    Public Sub StationVideo_ArrivesAgainAfterTheListeningEndDisconnects()
        Dim doctor As VideoConference = Nothing, station As VideoConference = Nothing
        Dim received As New ConcurrentQueue(Of Integer)
        StartPair(doctor, station)
        doctor.Disconnect()
        ' The station must notice the disconnect before it reconnects to the same listening end,
        ' which has to accept it a second time.
        Assert.True(WaitFor(Function() Not station.IsConnected))
        AddHandler doctor.FrameReceived, Sub(s, e) received.Enqueue(e.FrameSize)
        station.Connect()
        Assert.True(WaitFor(Function() received.Count >= 3))
    End Sub

    <Fact>
    Public Sub UdpFrame_ReassembledWhenComplete_DroppedWhenAPacketIsMissing_ShownAfterTheSequenceWraps()
        Dim doctorUdp As Integer = FreePort()
        Dim doctor As VideoConference = Start("None", FreePort(), doctorUdp, 0, FreePort(), "doctor")
        ' No station is started here: the test itself plays the sender over UDP with hand-built
        ' packets, with the doctor showing the remote source as it does once paired.
        doctor.VideoSource = VideoConference.ShowVideoSource.Remote
        Dim sizes As New ConcurrentQueue(Of Integer)
        Dim frames As New ConcurrentQueue(Of Integer)
        Dim messages As New ConcurrentQueue(Of String)
        AddHandler doctor.FrameReceived, Sub(s, e)
                                             sizes.Enqueue(e.FrameSize)
                                             frames.Enqueue(e.FrameNumber)
                                         End Sub
        AddHandler doctor.StatusMessage, Sub(s, e) messages.Enqueue(e.Message)

        Dim jpeg As Byte()
        ' A real 64x48 JPEG, so the reassembled bytes form a decodable image.
        Using bmp As New Bitmap(64, 48), ms As New MemoryStream
            bmp.Save(ms, Imaging.ImageFormat.Jpeg)
            jpeg = ms.ToArray()
        End Using
        ' The last chunk takes the remainder: for example, a 700-byte JPEG gives chunks of 233,
        ' 233 and 234 bytes.
        Dim third As Integer = jpeg.Length \ 3
        Dim chunks As Byte()() = {jpeg.Take(third).ToArray(), jpeg.Skip(third).Take(third).ToArray(), jpeg.Skip(2 * third).ToArray()}
        Using udp As New UdpClient()
            udp.Connect("127.0.0.1", doctorUdp)
            ' The first chunk goes out with the highest packet number; packet 0 closes the frame.
            For Each p In {2, 1, 0}
                ' p = 2 carries chunks(0), p = 1 carries chunks(1) and p = 0 carries chunks(2), so
                ' the frame reassembles in order only if the receiver orders by descending packet
                ' number.
                Dim packet As Byte() = MakePacket(1, CUShort(p), 3, chunks(2 - p))
                udp.Send(packet, packet.Length)
            Next
            Assert.True(WaitFor(Function() sizes.Count = 1))
            ' The single frame equals the whole JPEG, proving that all three chunks were joined.
            Assert.Equal(jpeg.Length, sizes.First())

            ' Frame 2 leaves out packet 1; packet 0 still closes it, so the test expects a drop
            ' message and no second FrameReceived.
            For Each p In {2, 0}
                Dim packet As Byte() = MakePacket(2, CUShort(p), 3, chunks(2 - p))
                udp.Send(packet, packet.Length)
            Next
            Assert.True(WaitFor(Function() messages.Contains("DROPPED FRAME #2")))
            Assert.Equal(1, sizes.Count)

            ' The sender skips 0, so 65535 is followed by 1.
            For Each sequence In {65535, 1}
                ' Single-packet frames with a count of 1 and packet number 0; the expected order
                ' 1, 65535, 1 shows that 1 after 65535 is taken as the next frame, not as an old
                ' or repeated one.
                Dim packet As Byte() = MakePacket(CUShort(sequence), 0, 1, jpeg)
                udp.Send(packet, packet.Length)
                ' The pause lets each frame be handled before the next datagram is sent.
                Thread.Sleep(200)
            Next
            Assert.True(WaitFor(Function() frames.Count = 3))
            Assert.Equal({1, 65535, 1}, frames.ToArray())
        End Using
    End Sub

    Private Shared Function MakePacket(ByVal sequence As UShort, ByVal packetNumber As UShort, ByVal packetCount As UShort, ByVal data As Byte()) As Byte()
        ' VB array bounds are inclusive, so this allocates 7 + data.Length bytes: for example, a
        ' 233-byte chunk gives a 240-byte packet.
        Dim packet(6 + data.Length) As Byte
        packet(0) = 1
        ' The sequence, packet number and packet count take two bytes each at offsets 1, 3 and 5,
        ' in BitConverter's machine byte order; the data starts at offset 7.
        BitConverter.GetBytes(sequence).CopyTo(packet, 1)
        BitConverter.GetBytes(packetNumber).CopyTo(packet, 3)
        BitConverter.GetBytes(packetCount).CopyTo(packet, 5)
        data.CopyTo(packet, 7)
        Return packet
    End Function

    <Fact>
    Public Sub QualityAdjustmentSizeModeAndSlowDown_ReachTheStation()
        Dim doctor As VideoConference = Nothing, station As VideoConference = Nothing
        ' bytesPerSecond starts at Integer.MaxValue so that Math.Min keeps the lowest rate any
        ' FrameSent event reports.
        Dim quality As Integer, captureSize As Size, bytesPerSecond As Integer = Integer.MaxValue
        StartPair(doctor, station)
        AddHandler station.FrameCaptured, Sub(s, e)
                                              quality = e.QualityFactor
                                              captureSize = e.CaptureSize
                                          End Sub
        AddHandler station.FrameSent, Sub(s, e) bytesPerSecond = Math.Min(bytesPerSecond, e.BytesPerSecond)
        ' 60000 bytes per second maps to quality factor 25; each step of the bar adds 20.
        Assert.True(WaitFor(Function() quality = 25))
        ' Two steps at 20 each lift the quality factor from 25 to 65.
        doctor.SendCommandSetQualityAdjustment(2)
        Assert.True(WaitFor(Function() quality = 65))

        ' The station starts in Large Still, so the first Fast Video press takes effect.
        doctor.SendCommandSizeMode(VideoConference.SizeMode.FastVideo)
        ' Fast Video is expected to capture at 320x240 on the station.
        Assert.True(WaitFor(Function() captureSize = New Size(320, 240)))
        doctor.SendCommandSizeMode(VideoConference.SizeMode.LargeStill)
        Assert.True(WaitFor(Function() station.CaptureSizeMode = VideoConference.SizeMode.LargeStill))

        doctor.SendCommandSlowDown()
        ' A slowdown is expected to bring the rate to three quarters of 60000, which is 45000,
        ' with 1200 bytes per second allowed above that.
        Assert.True(WaitFor(Function() bytesPerSecond <= 60000 * 0.75 + 1200))
    End Sub

    <Fact>
    Public Sub RemoteStills_AreSavedListedAndApplied()
        Dim doctor As VideoConference = Nothing, station As VideoConference = Nothing
        Dim remoteCount As Integer = -1
        StartPair(doctor, station)
        AddHandler doctor.RemoteNumberOfFrames, Sub(s, e) remoteCount = e.NumberOfFrames

        ' Asks the station for two stills; the test expects two files in the station's stills
        ' folder and a remote frame count of 2 reported back to the doctor.
        doctor.SendCommandCaptureFrames(2)
        Assert.True(WaitFor(Function() remoteCount = 2))
        Assert.Equal(2, Directory.GetFiles(station.PatientStillsPath).Length)

        doctor.SendCommandGetThumbnails()
        Assert.True(WaitFor(Function() doctor.NumRemoteLocalFrames = 2))
        ' Only the first session's frames are used; the test does not depend on which of the two
        ' stills comes first.
        Dim frames As New List(Of RemoteFrame)(doctor.RemoteFrameSessions.Values(0).Values)
        Assert.Equal(New Size(100, 75), frames(0).FrameImage.Size)

        ' The commands name each file with an action: the first is moved to the upload folder and
        ' the second is deleted, which leaves a remote count of 0.
        doctor.SendCommandApplyFrameChoices("<COM><FILE>" & frames(0).Path & "</FILE><EXEC>UP</EXEC></COM>" &
                                            "<COM><FILE>" & frames(1).Path & "</FILE><EXEC>DEL</EXEC></COM>")
        Assert.True(WaitFor(Function() remoteCount = 0))
        Assert.Empty(Directory.GetFiles(station.PatientStillsPath))
        Assert.Equal({Path.GetFileName(frames(0).Path)}, Directory.GetFiles(station.PatientUploadPath).Select(Function(f) Path.GetFileName(f)).ToArray())
    End Sub

    <Fact>
    Public Sub Wizard_OkAfterChoosingADevice_ReportsOK()
        ' Path.Combine keeps an absolute folder, so the settings file lands in this test's folder.
        ConfigFile.Instance.LoadCommon(_Folder, "config.xml")
        Using frm As New FrmWizard()
            Dim devices As ListBox = CType(frm.Controls.Find("lbDev", True)(0), ListBox)
            ' The test sets its own list of device names, so the choice does not depend on the
            ' devices installed.
            devices.DataSource = New List(Of String)({"None", "Synthetic Camera"})
            ' Application.Idle fires once the dialog's message loop is running; the Visible check
            ' skips any earlier Idle, and the handler removes itself so it selects and clicks only
            ' once.
            Dim onIdle As EventHandler = Sub(s, e)
                                             If Not frm.Visible Then Return
                                             RemoveHandler Application.Idle, onIdle
                                             devices.SelectedIndex = 1
                                             CType(frm.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                         End Sub
            AddHandler Application.Idle, onIdle
            Assert.Equal(DialogResult.OK, frm.ShowDialog())
        End Using
        ' Pressing OK is expected to write the chosen device into the loaded settings.
        Assert.Equal("Synthetic Camera", ConfigFile.Instance.GetString("video/device", ""))
    End Sub

End Class

' Stand-in for the patient station, another program of the telemedicine system that is not in
' this product. It plays the station's end of a video conference: a DorlaVik VideoConference
' with the synthetic camera that connects to a listening VideoConference (the doctor's video
' window) and sends its live video, captures and saves stills on request and applies the
' doctor's accept/delete choices.
'
' Usage: PatientStation.exe <address> | <connectionId>:<address>  [<tcpPort> [<udpPort>]]
'   <connectionId>:<address> is the data the doctor's STARTVIDEO carries; the connection id
'   names the station's stills folder. The ports are the listening end's video/dataTcpPort and
'   video/videoUdpPort (default 5556 and 5557). This end receives UDP on udpPort + 10 and listens
'   on a free TCP port, so both ends can run on one machine.
Imports DorlaVik
Imports SoConfigFile

Public Class Station
    Inherits Form

    Private WithEvents _Conference As VideoConference
    Private ReadOnly _Video As New CtrlVideoConference
    Private ReadOnly _Stats As New Label
    Private ReadOnly _Log As New ListBox
    Private ReadOnly _Address As String
    Private _LastStats As String = ""

    Public Shared Sub Main(ByVal args As String())
        If args.Length < 1 Then
            MsgBox("Usage: PatientStation.exe <address> | <connectionId>:<address> [<tcpPort> [<udpPort>]]")
            Exit Sub
        End If
        Dim connectionId As String = "Patient"
        Dim address As String = args(0)
        If address.Contains(":") Then
            connectionId = address.Substring(0, address.IndexOf(":"c))
            address = address.Substring(address.IndexOf(":"c) + 1)
        End If
        Dim tcpPort As Integer = If(args.Length > 1, CInt(args(1)), 5556)
        Dim udpPort As Integer = If(args.Length > 2, CInt(args(2)), 5557)

        Dim config As ConfigFile = ConfigFile.Instance
        config.SetString("video/device", "Synthetic Camera")
        config.SetInteger("video/remoteDataTcpPort", tcpPort)
        config.SetInteger("video/remoteVideoUdpPort", udpPort)
        config.SetInteger("video/dataTcpPort", 0)
        config.SetInteger("video/videoUdpPort", udpPort + 10)
        config.SetInteger("video/maxBytesPerSecond", 60000)
        config.SetString("video/stillPath", Path.Combine(Application.StartupPath, "Stills"))
        config.SetString("video/uploadPath", Path.Combine(Application.StartupPath, "Upload"))

        Application.EnableVisualStyles()
        Application.Run(New Station(address, connectionId, tcpPort))
    End Sub

    Public Sub New(ByVal address As String, ByVal connectionId As String, ByVal tcpPort As Integer)
        _Address = address
        Me.Text = "Patient station (stand-in) - video to " & address & ":" & tcpPort & " [" & connectionId & "]"
        Me.ClientSize = New Size(404, 640)
        _Video.Dock = DockStyle.Fill
        _Stats.Dock = DockStyle.Bottom
        _Stats.Height = 34
        _Log.Dock = DockStyle.Bottom
        _Log.Height = 80
        _Log.HorizontalScrollbar = True
        Me.Controls.Add(_Video)
        Me.Controls.Add(_Stats)
        Me.Controls.Add(_Log)

        _Conference = New VideoConference
        _Conference.FldId = connectionId
        _Video.Initialize(_Conference, True)
        _Conference.RemoteAddress = address
    End Sub

    Private Sub Station_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        _Conference.Connect()
    End Sub

    Private Sub Station_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        _Conference.Dispose()
    End Sub

    Private Sub Log(ByVal text As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf Log), text)
        ElseIf Not Me.IsDisposed Then
            _Log.Items.Add(DateTime.Now.ToString("HH:mm:ss ") & text)
            _Log.TopIndex = _Log.Items.Count - 1
        End If
    End Sub

    Private Sub ShowStats(ByVal text As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ShowStats), text)
        ElseIf Not Me.IsDisposed Then
            _Stats.Text = text
        End If
    End Sub

    Private Sub Conference_Connected(ByVal sender As VideoConference, ByVal e As VideoConference.ConnectedEventArgs) Handles _Conference.Connected
        Log("Connected to " & _Address)
    End Sub

    Private Sub Conference_Disconnected(ByVal sender As VideoConference, ByVal e As VideoConference.DisconnectedEventArgs) Handles _Conference.Disconnected
        Log("Disconnected")
    End Sub

    Private Sub Conference_VideoStateChanged(ByVal sender As VideoConference, ByVal e As VideoConference.VideoStateChangedEventArgs) Handles _Conference.VideoStateChanged
        Log("Sending video: " & sender.IsTransmittingVideo & ", showing: " & sender.VideoSource.ToString)
    End Sub

    Private Sub Conference_SizeModeChanged(ByVal sender As VideoConference, ByVal e As VideoConference.SizeModeChangedEventArgs) Handles _Conference.SizeModeChanged
        Log("Mode: " & e.CaptureSizeMode.ToString)
    End Sub

    Private Sub Conference_FrameCaptured(ByVal sender As VideoConference, ByVal e As VideoConference.FrameCapturedEventArgs) Handles _Conference.FrameCaptured
        _LastStats = "Capture " & e.CaptureSize.Width & "x" & e.CaptureSize.Height & ", quality factor " & e.QualityFactor & ", " & e.FramesPerSecond.ToString("0.0") & " fps"
    End Sub

    Private Sub Conference_FrameSent(ByVal sender As VideoConference, ByVal e As VideoConference.FrameSentEventArgs) Handles _Conference.FrameSent
        ShowStats(_LastStats & vbCrLf & "Sent frame #" & e.FrameNumber & ", " & e.FrameSize & " bytes, limit " & e.BytesPerSecond & " bytes/s")
    End Sub

    Private Sub Conference_FrameSaved(ByVal sender As VideoConference, ByVal e As VideoConference.FrameSavedEventArgs) Handles _Conference.FrameSaved
        Log("Still saved: " & e.PathName)
    End Sub

    Private Sub Conference_FrameReadyForUpload(ByVal sender As VideoConference, ByVal e As VideoConference.FrameReadyForUploadEventArgs) Handles _Conference.FrameReadyForUpload
        Log("Still accepted, ready for upload: " & e.PathName)
    End Sub

End Class

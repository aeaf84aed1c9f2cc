Public Class CtrlVideoCapture

    Private _CtrlVideoPreview As CtrlVideoPreview
    Private _VideoConference As VideoConference
    ''' <summary>
    ''' Only affects whether the start button shows while not connected.
    ''' </summary>
    Public ShowControlsWhenNotConnected = True

    Private _ChangingDeviceList = False
    Private _ChangingInputList = False

    Private Delegate Sub dlgUpdateButtonStatus()
    Private Delegate Sub dlgUpdateRemoteVideoDevices(ByVal e As VideoConference.RemoteVideoDeviceListEventArgs)
    Private Delegate Sub dlgUpdateRemoteVideoInputs(ByVal e As VideoConference.RemoteVideoInputListEventArgs)

    Public Property VideoPreview() As CtrlVideoPreview
        Set(ByVal value As CtrlVideoPreview)
            _CtrlVideoPreview = value
        End Set
        Get
            Return _CtrlVideoPreview
        End Get
    End Property

    ''' <summary>
    ''' Must run before any event or click, since every handler reads _VideoConference.
    ''' </summary>
    Public Sub Initialize(ByVal videoConference As VideoConference)
        _VideoConference = videoConference
        ' A preview assigned through VideoPreview before this call is reused; otherwise a new one
        ' is created.
        If _CtrlVideoPreview Is Nothing Then _CtrlVideoPreview = New CtrlVideoPreview
        _CtrlVideoPreview.Dock = DockStyle.Fill
        pnlVideoPreview.Controls.Add(_CtrlVideoPreview)

        AddHandler _VideoConference.Connected, AddressOf VideoConference_Connected
        AddHandler _VideoConference.Disconnected, AddressOf VideoConference_Disconnected
        AddHandler _VideoConference.VideoStateChanged, AddressOf VideoConference_VideoStateChanged
        AddHandler _VideoConference.RemoteVideoDeviceList, AddressOf VideoConference_RemoteVideoDeviceList
        AddHandler _VideoConference.RemoteVideoInputList, AddressOf VideoConference_RemoteVideoInputList

        ' This raises CheckedChanged, but no command is sent unless already connected.
        radLargeStill.Checked = True
        UpdateButtonStatus()
    End Sub

    Private Sub CtrlVideoCapture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub VideoConference_Connected(ByVal sender As VideoConference, ByVal e As VideoConference.ConnectedEventArgs)
        UpdateButtonStatus()
    End Sub

    Private Sub VideoConference_Disconnected(ByVal sender As VideoConference, ByVal e As VideoConference.DisconnectedEventArgs)
        UpdateButtonStatus()
    End Sub

    Private Sub VideoConference_VideoStateChanged(ByVal sender As VideoConference, ByVal e As VideoConference.VideoStateChangedEventArgs)
        UpdateButtonStatus()
    End Sub

    Private Sub VideoConference_RemoteVideoDeviceList(ByVal sender As VideoConference, ByVal e As VideoConference.RemoteVideoDeviceListEventArgs)
        UpdateRemoteVideoDevices(e)
    End Sub

    Private Sub VideoConference_RemoteVideoInputList(ByVal sender As VideoConference, ByVal e As VideoConference.RemoteVideoInputListEventArgs)
        UpdateRemoteVideoInputs(e)
    End Sub

    Private Sub UpdateButtonStatus()
        ' Conference events can arrive off the UI thread; BeginInvoke queues this method again on
        ' the UI thread without waiting, so controls change later, not before the call returns.
        If Me.InvokeRequired Then
            Dim d As New dlgUpdateButtonStatus(AddressOf UpdateButtonStatus)
            Me.BeginInvoke(d)
        Else
            If _VideoConference.IsConnected Then
                btnStartStop.Enabled = True
                btnStartStop.Visible = True
                btnGrabRemStill.Visible = True
                txtNumStills.Visible = True
                lblVideoDevice.Visible = True
                lstRemoteVideoDevices.Visible = True
                ' The input list and its label show only when the remote has sent at least one
                ' input; an empty list hides both.
                lblVideoInput.Visible = lstRemoteVideoInputs.Items.Count > 0
                lstRemoteVideoInputs.Visible = lstRemoteVideoInputs.Items.Count > 0
                If _VideoConference.IsTransmittingVideo Then
                    btnStartStop.Text = "Pause Video"
                    btnGrabRemStill.Enabled = True
                    txtNumStills.Enabled = True
                Else
                    btnStartStop.Text = "Start Video"
                    btnGrabRemStill.Enabled = False
                    txtNumStills.Enabled = False
                End If
            Else
                btnStartStop.Text = "Start Video"
                btnStartStop.Enabled = True
                ' When not connected, the button shows only if the conference is ready and
                ' ShowControlsWhenNotConnected is set.
                btnStartStop.Visible = If(Not _VideoConference.IsReady OrElse Not ShowControlsWhenNotConnected, False, True)
                btnGrabRemStill.Visible = False
                txtNumStills.Visible = False
                lblVideoDevice.Visible = False
                lstRemoteVideoDevices.Visible = False
                lblVideoInput.Visible = False
                lstRemoteVideoInputs.Visible = False
            End If
            ' Mode buttons need more than 30000 bytes per second; exactly 30000 hides them. This
            ' check runs whether or not connected.
            If _VideoConference.MaxConferencingBytesPerSecond > 30000 Then
                lblMode.Visible = True
                radFastVideo.Visible = True
                radLargeStill.Visible = True
            Else
                lblMode.Visible = False
                radFastVideo.Visible = False
                radLargeStill.Visible = False
            End If
        End If
    End Sub

    Private Sub UpdateRemoteVideoDevices(ByVal e As VideoConference.RemoteVideoDeviceListEventArgs)
        If Me.InvokeRequired Then
            Dim d As New dlgUpdateRemoteVideoDevices(AddressOf UpdateRemoteVideoDevices)
            Me.BeginInvoke(d, e)
        Else
            ' Setting DataSource and SelectedItem raises SelectedIndexChanged; while this flag is
            ' set, that handler does not send the remote's own list back to it as a device change.
            _ChangingDeviceList = True
            lstRemoteVideoDevices.DataSource = e.VideoDevices
            lstRemoteVideoDevices.SelectedItem = e.ActiveVideoDeviceName
            _ChangingDeviceList = False
        End If
    End Sub

    Private Sub UpdateRemoteVideoInputs(ByVal e As VideoConference.RemoteVideoInputListEventArgs)
        If Me.InvokeRequired Then
            Dim d As New dlgUpdateRemoteVideoInputs(AddressOf UpdateRemoteVideoInputs)
            Me.BeginInvoke(d, e)
        Else
            ' Same guard as the device list: filling the list must not send
            ' SendCommandSetCurrentVideoInput back to the remote.
            _ChangingInputList = True
            lstRemoteVideoInputs.DataSource = e.VideoInputs
            lstRemoteVideoInputs.SelectedItem = e.ActiveVideoInputName
            lblVideoInput.Visible = lstRemoteVideoInputs.Items.Count > 0
            lstRemoteVideoInputs.Visible = lstRemoteVideoInputs.Items.Count > 0
            _ChangingInputList = False
        End If
    End Sub

    Private Sub btnStartStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartStop.Click
        If Not _VideoConference.IsConnected Then
            ' Ok, we are not connected - attempt to connect and set up video...
            _VideoConference.Connect()
        ElseIf _VideoConference.IsTransmittingVideo Then
            ' Stopping: Show the local video
            _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local
            _VideoConference.SendCommandStopVideo()
        Else
            ' Starting: Show the remote video
            _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote
            _VideoConference.SendCommandStartVideo()
        End If
        ' Refresh at once; the connection and video state events refresh the buttons again when
        ' the remote answers.
        UpdateButtonStatus()
    End Sub

    Private Sub btnGrabRemStill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabRemStill.Click
        ' The spin box allows 1 to 15, so the Int16 conversion cannot overflow.
        _VideoConference.SendCommandCaptureFrames(Convert.ToInt16(txtNumStills.Value))
    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event when the mode switches, so the size command can go out
    ''' more than once.
    ''' </summary>
    Private Sub radSizeMode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radLargeStill.CheckedChanged, radFastVideo.CheckedChanged
        If _VideoConference.IsConnected Then
            If radLargeStill.Checked Then
                _VideoConference.SendCommandSizeMode(VideoConference.SizeMode.LargeStill)
            Else
                _VideoConference.SendCommandSizeMode(VideoConference.SizeMode.FastVideo)
            End If
        End If
    End Sub

    Private Sub lstRemoteVideoDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRemoteVideoDevices.SelectedIndexChanged
        If Not _ChangingDeviceList And _VideoConference.IsConnected Then
            ' The preview image is cleared and the status shown before the request, since the new
            ' device's frames come later.
            Dim statusText As String = String.Format(My.Resources.Status_ChangingVideoDevice, lstRemoteVideoDevices.SelectedValue)
            _CtrlVideoPreview.SetImageAndStatus(Nothing, statusText)
            _VideoConference.SendCommandSetCurrentVideoDevice(lstRemoteVideoDevices.SelectedValue)
        End If
    End Sub

    Private Sub lstRemoteVideoInputs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRemoteVideoInputs.SelectedIndexChanged
        If Not _ChangingInputList And _VideoConference.IsConnected Then
            _VideoConference.SendCommandSetCurrentVideoInput(lstRemoteVideoInputs.SelectedValue)
        End If
    End Sub


End Class

''' <summary>
''' A tab control with one tab hosting a live video capture view and another hosting a viewer of
''' captured frames, both handed to a shared VideoConference in Initialize. Connecting switches the
''' shown video to the remote side and disconnecting switches it back to the local camera. Leaving
''' the live tab records whether video was being transmitted, blanks the source and, when connected,
''' stops remote video before refreshing the frames. Returning to the live tab resumes remote video
''' only if it was transmitting and is still connected. A frame-count event from the remote side
''' keeps the captured-frames tab title current.
''' </summary>
Public Class CtrlVideoConference

    Private _VideoConference As VideoConference
    Private _CtrlVideoCapture As CtrlVideoCapture
    Private _CtrlViewFrames As CtrlViewFrames
    ''' <summary>
    ''' Starts True, so the first return to the live tab while connected resumes remote video even
    ''' though no earlier state was recorded.
    ''' </summary>
    Private _WasTransmittingVideo As Boolean = True

    Public Sub Initialize(ByVal videoConference As VideoConference, ByVal showControlsWhenNotConnected As Boolean)
        _VideoConference = videoConference
        ' Handlers are attached before the child controls exist, so these events must not be
        ' raised before VideoConference.Initialize runs below.
        AddHandler _VideoConference.RemoteNumberOfFrames, AddressOf VideoConference_RemoteNumberOfFrames
        AddHandler _VideoConference.Connected, AddressOf VideoConference_Connected
        AddHandler _VideoConference.Disconnected, AddressOf VideoConference_Disconnected

        _CtrlVideoCapture = New CtrlVideoCapture
        _CtrlVideoCapture.Dock = DockStyle.Fill
        _CtrlVideoCapture.ShowControlsWhenNotConnected = showControlsWhenNotConnected

        tabLiveVideo.Controls.Add(_CtrlVideoCapture)

        _CtrlViewFrames = New CtrlViewFrames
        _CtrlViewFrames.Dock = DockStyle.Fill
        tabCapturedFrames.Controls.Add(_CtrlViewFrames)

        AddHandler _CtrlViewFrames.SelectionApplied, AddressOf ViewFrames_SelectionApplied

        ' Forces a repaint so the new child controls are drawn before the conference begins
        ' feeding them.
        Me.Update()

        ' The local source is chosen before the conference is initialized with the capture control
        ' and frame viewer.
        _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local
        _VideoConference.Initialize(Nothing, _CtrlVideoCapture, _CtrlViewFrames)

        ' CtrlVideoPreview.Initialize also assigns this flag, from configuration, so the value in
        ' effect depends on which of the two runs last.
        _VideoConference.VideoPreview.AllowQualityAdjustment = True

        ' Zero gives the "No Captured Frames" title until the remote side reports a count.
        SetNumberOfFrames(0)
    End Sub

    Private Sub VideoConference_Connected(ByVal sender As VideoConference, ByVal e As VideoConference.ConnectedEventArgs)
        _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote
    End Sub

    Private Sub VideoConference_Disconnected(ByVal sender As VideoConference, ByVal e As VideoConference.DisconnectedEventArgs)
        _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local
    End Sub

    Private Sub VideoConference_RemoteNumberOfFrames(ByVal sender As VideoConference, ByVal e As VideoConference.RemoteNumberOfFramesEventArgs)
        Me.SetNumberOfFrames(e.NumberOfFrames)
    End Sub

    Private Delegate Sub dlgSetNumberOfFrames(ByVal numberOfFrames As Integer)
    ''' <summary>
    ''' The remote count can arrive off the UI thread, so the call re-posts itself through
    ''' BeginInvoke; for example 5 gives "View 5 Captured Frames", while 0 or a negative count gives
    ''' "No Captured Frames".
    ''' </summary>
    Private Sub SetNumberOfFrames(ByVal numberOfFrames As Integer)
        If Me.InvokeRequired Then
            Dim d As New dlgSetNumberOfFrames(AddressOf SetNumberOfFrames)
            Me.BeginInvoke(d, numberOfFrames)
        Else
            If numberOfFrames > 0 Then
                tabCapturedFrames.Text = "View " & numberOfFrames & " Captured Frames"
            Else
                tabCapturedFrames.Text = "No Captured Frames"
            End If
        End If
    End Sub

    Private Sub ViewFrames_SelectionApplied(ByVal sender As CtrlViewFrames, ByVal e As CtrlViewFrames.SelectionAppliedArgs)
        ' Selecting the live tab raises Selected, which picks the video source again.
        Me.SelectTab(tabLiveVideo)
    End Sub

    Private Sub CtrlVideoConference_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles Me.Selecting
    End Sub


    Private Sub CtrlVideoConference_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles Me.Selected
        ' Tab changes made before Initialize are ignored.
        If Not _VideoConference Is Nothing Then
            If e.TabPage Is tabLiveVideo Then
                ' live video
                If _WasTransmittingVideo AndAlso _VideoConference.IsConnected Then
                    ' starting to transmit again
                    _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote
                    _VideoConference.SendCommandStartVideo()
                Else
                    ' start capturing from camera
                    _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local
                End If
            Else
                ' The source is blanked first, then the transmit state is captured so the live tab
                ' can later restore it.
                _VideoConference.VideoSource = VideoConference.ShowVideoSource.None
                ' captured frames
                _WasTransmittingVideo = _VideoConference.IsTransmittingVideo
                If _VideoConference.IsConnected Then
                    _VideoConference.SendCommandStopVideo()
                End If
                ' Reloads the viewer so frames captured during the live session appear.
                _CtrlViewFrames.RefreshFrames()
            End If
        End If
    End Sub

End Class

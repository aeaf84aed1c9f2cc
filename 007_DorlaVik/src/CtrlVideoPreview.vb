''' <summary>
''' A user control showing the latest video image and a status line, with radio buttons to choose
''' self or remote view and a scroll bar for remote quality. Initialize subscribes to the
''' conference's connect, disconnect and video-state events and reads the quality setting from
''' configuration. Every one of those events, and every radio change, funnels into
''' UpdateButtonStatus, which derives button visibility and status text from the conference's
''' current state. Both UpdateButtonStatus and SetImageAndStatus re-post themselves with BeginInvoke
''' when called off the UI thread. A scroll bar drag ends by sending one quality command to the
''' conference.
''' </summary>
Public Class CtrlVideoPreview

    Private _VideoConference As VideoConference
    ''' <summary>
    ''' Overwritten in Initialize from the "video/allowQualityAdjustment" setting, which defaults to
    ''' False.
    ''' </summary>
    Private _AllowQualityAdjustment As Boolean = False
    Public Property AllowQualityAdjustment() As Boolean
        Get
            Return _AllowQualityAdjustment
        End Get
        Set(ByVal value As Boolean)
            _AllowQualityAdjustment = value
        End Set
    End Property

    Private Delegate Sub dlgSetImageAndStatus(ByVal image As System.Drawing.Image, ByVal status As String)
    ''' <summary>
    ''' Nothing for the image keeps the current picture, and Nothing for the status keeps the label.
    ''' The control takes ownership of each image it shows.
    ''' </summary>
    Public Sub SetImageAndStatus(ByVal image As System.Drawing.Image, ByVal status As String)
        If Me.InvokeRequired Then
            Dim d As New dlgSetImageAndStatus(AddressOf SetImageAndStatus)
            Me.BeginInvoke(d, image, status)
        Else
            If Not image Is Nothing Then
                Dim shownImage As System.Drawing.Image = picVideo.Image
                picVideo.Image = image
                ' The previous image is disposed only after the new one replaces it, so the
                ' picture box never displays a disposed image.
                If Not shownImage Is Nothing Then shownImage.Dispose()
            End If
            If Not status Is Nothing Then
                lblVideoStatus.Text = status
            End If
            Me.Update()
        End If
    End Sub

    Private Sub ctrlVideoPreview_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Public Sub Initialize(ByVal videoConference As VideoConference)
        _VideoConference = videoConference
        AddHandler _VideoConference.Connected, AddressOf VideoConference_Connected
        AddHandler _VideoConference.Disconnected, AddressOf VideoConference_Disconnected
        AddHandler _VideoConference.VideoStateChanged, AddressOf VideoConference_VideoStateChanged

        Dim cfg As SoConfigFile.ConfigFile = SoConfigFile.ConfigFile.Instance()
        _AllowQualityAdjustment = cfg.GetBoolean("video/allowQualityAdjustment", False)

        ' Sets the initial button and status state from the conference before any event arrives.
        Me.UpdateButtonStatus()
    End Sub

    Private Delegate Sub dlgUpdateButtonStatus()
    ''' <summary>
    ''' The view buttons appear only when connected and transmitting. The quality controls
    ''' additionally require the remote view and the configured permission.
    ''' </summary>
    Private Sub UpdateButtonStatus()
        If Me.InvokeRequired Then
            Dim d As New dlgUpdateButtonStatus(AddressOf UpdateButtonStatus)
            Me.BeginInvoke(d)
        Else
            If _VideoConference.IsConnected And _VideoConference.IsTransmittingVideo Then
                Dim showingRemote As Boolean = (_VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote)
                Me.radSelfView.Visible = True
                Me.radRemoteView.Visible = True
                Me.sbQuality.Visible = (showingRemote And _AllowQualityAdjustment)
                Me.lblBetterMotion.Visible = (showingRemote And _AllowQualityAdjustment)
                Me.lblBetterQuality.Visible = (showingRemote And _AllowQualityAdjustment)

                ' Setting Checked raises CheckedChanged, which calls back into this method.
                ' Because these values mirror the current source, that handler writes back the
                ' same source.
                Me.radSelfView.Checked = Not showingRemote
                Me.radRemoteView.Checked = showingRemote
            Else
                Me.radSelfView.Visible = False
                Me.radRemoteView.Visible = False
                Me.sbQuality.Visible = False
                Me.lblBetterMotion.Visible = False
                Me.lblBetterQuality.Visible = False
            End If

            ' When ready but disconnected no branch runs and the label keeps its text. The
            ' Disconnected handler clears it separately.
            If Not _VideoConference.IsReady Then
                Me.lblVideoStatus.Text = My.Resources.Status_StartingVideo
            ElseIf _VideoConference.IsConnected Then
                If _VideoConference.IsTransmittingVideo Then
                    If _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local Then
                        Me.lblVideoStatus.Text = My.Resources.Status_SelfView
                    ElseIf _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote Then
                        Me.lblVideoStatus.Text = My.Resources.Status_RemoteView
                    Else
                        Me.lblVideoStatus.Text = String.Empty
                    End If
                Else
                    If _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local Then
                        Me.lblVideoStatus.Text = My.Resources.Status_PausedSelfView
                    ElseIf _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote Then
                        Me.lblVideoStatus.Text = My.Resources.Status_PausedRemoteView
                    Else
                        Me.lblVideoStatus.Text = String.Empty
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub radRemoteView_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      radSelfView.CheckedChanged, radRemoteView.CheckedChanged
        ' One handler serves both buttons and may run for both the unchecked and the checked
        ' button. The source is derived only from radSelfView, so every run sets the same value.
        If radSelfView.Checked Then
            _VideoConference.VideoSource = VideoConference.ShowVideoSource.Local
        Else
            _VideoConference.VideoSource = VideoConference.ShowVideoSource.Remote
        End If
        UpdateButtonStatus()
    End Sub

    Private Sub VideoConference_Connected(ByVal sender As VideoConference, ByVal e As VideoConference.ConnectedEventArgs)
        UpdateButtonStatus()
    End Sub

    Private Sub VideoConference_Disconnected(ByVal sender As VideoConference, ByVal e As VideoConference.DisconnectedEventArgs)
        UpdateButtonStatus()
        ' Clears the status label while keeping the last image on screen.
        SetImageAndStatus(Nothing, String.Empty)
    End Sub

    Private Sub VideoConference_VideoStateChanged(ByVal sender As VideoConference, ByVal e As VideoConference.VideoStateChangedEventArgs)
        UpdateButtonStatus()
    End Sub

    Private Sub sbQuality_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles sbQuality.Scroll
        ' The value is sent only when the drag ends, giving one command per adjustment instead of
        ' one per scroll step.
        If e.Type = Windows.Forms.ScrollEventType.EndScroll Then
            _VideoConference.SendCommandSetQualityAdjustment(CType(e.NewValue, Int16))
        End If
    End Sub
End Class

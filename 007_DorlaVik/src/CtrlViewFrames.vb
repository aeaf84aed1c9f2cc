''' <summary>
''' The captured frames: thumbnails of the remote stills (VideoConference.RemoteFrameSessions),
''' a large preview of the selected one, and Apply, which sends each accept/delete choice.
''' </summary>
Public Class CtrlViewFrames

    ''' <summary>
    ''' Counts of the choices sent by one Apply click.
    ''' </summary>
    Public Class SelectionAppliedArgs
        Inherits EventArgs

        Public NumAccepted As Integer
        Public NumDeleted As Integer
    End Class

    Public Event SelectionApplied(ByVal sender As CtrlViewFrames, ByVal e As SelectionAppliedArgs)

    ''' <summary>
    ''' Set by Initialize. ShowFrames returns early while this is Nothing, but RefreshFrames and the
    ''' click handlers use it directly, so Initialize must run first.
    ''' </summary>
    Private _VideoConference As VideoConference
    ''' <summary>
    ''' Path of the frame in the large preview. It survives each rebuild, so the border and preview
    ''' stay on that frame.
    ''' </summary>
    Private _SelectedPath As String

    Private Delegate Sub dlgUpdateFrames()

    Public Sub Initialize(ByVal videoConference As VideoConference)
        _VideoConference = videoConference
    End Sub

    ''' <summary>Shows the frames held now; may be called from any thread.</summary>
    Public Sub UpdateFrames()
        ' Off the UI thread, BeginInvoke queues this same method on the UI thread without waiting.
        ' Before the handle exists, nothing is shown.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New dlgUpdateFrames(AddressOf UpdateFrames))
        ElseIf Me.IsHandleCreated Then
            ShowFrames()
        End If
    End Sub

    ''' <summary>Shows the frames held and asks the remote for thumbnails of any new ones.</summary>
    Public Sub RefreshFrames()
        ShowFrames()
        _VideoConference.SendCommandGetThumbnails()
    End Sub

    Private Function GetFrame(ByVal path As String) As RemoteFrame
        ' Returns the first frame keyed by path across all sessions. It returns Nothing when there
        ' is no selection, when no session holds the path, or when there are no sessions.
        If path Is Nothing OrElse _VideoConference.RemoteFrameSessions Is Nothing Then Return Nothing
        For Each session In _VideoConference.RemoteFrameSessions.Values
            If session.ContainsKey(path) Then Return session(path)
        Next
        Return Nothing
    End Function

    Private Sub ShowFrames()
        If _VideoConference Is Nothing Then Exit Sub
        ' Layout stays suspended while many controls are removed and added, so the panel lays out
        ' once at ResumeLayout.
        flpThumbnails.SuspendLayout()
        ' Iterates over a copy because disposing a control removes it from its parent's Controls,
        ' which would change the collection during the loop.
        For Each item As Control In New ArrayList(flpThumbnails.Controls)
            For Each child As Control In item.Controls
                ' Thumbnails show copies of the frame images (see CreateThumbnail).
                If TypeOf child Is PictureBox AndAlso Not DirectCast(child, PictureBox).Image Is Nothing Then DirectCast(child, PictureBox).Image.Dispose()
            Next
            item.Dispose()
        Next
        flpThumbnails.Controls.Clear()
        ' The lock is held across the whole rebuild, so another thread cannot change the sessions
        ' or frame images while they are read.
        SyncLock _VideoConference.RemoteFrameSessionsLockObject
            If Not _VideoConference.RemoteFrameSessions Is Nothing Then
                For Each session In _VideoConference.RemoteFrameSessions
                    ' Each session gets a header with its key, followed by its thumbnails. Flow
                    ' breaks after the header and after the last thumbnail start each session on a
                    ' new row. For a session with no frames, the break stays on the header.
                    Dim header As New Label
                    header.AutoSize = True
                    header.Text = session.Key
                    flpThumbnails.Controls.Add(header)
                    flpThumbnails.SetFlowBreak(header, True)
                    Dim last As Control = header
                    For Each frame In session.Value.Values
                        last = CreateThumbnail(frame)
                        flpThumbnails.Controls.Add(last)
                    Next
                    flpThumbnails.SetFlowBreak(last, True)
                Next
            End If
            Dim selected As RemoteFrame = GetFrame(_SelectedPath)
            If selected Is Nothing Then
                picPreview.Image = Nothing
            Else
                ' The preview shows the frame's own image, not a copy, so the disposal loop above
                ' never touches it.
                picPreview.Image = selected.FrameImage
            End If
        End SyncLock
        flpThumbnails.ResumeLayout()
    End Sub

    Private Function CreateThumbnail(ByVal frame As RemoteFrame) As Control
        Dim item As New Panel
        ' The 104×152 panel stacks 100-wide children at x=2: the picture from 2 to 77, Accept at
        ' 79, Delete at 103, and Preview at 127, ending at 150.
        item.Size = New Size(104, 152)
        ' A single border marks the selected frame.
        item.BorderStyle = If(frame.Path = _SelectedPath, BorderStyle.FixedSingle, BorderStyle.None)

        Dim pic As New PictureBox
        pic.SetBounds(2, 2, 100, 75)
        pic.SizeMode = PictureBoxSizeMode.Zoom
        pic.BackColor = Color.DarkGray
        ' A copy in memory: Mono does not draw a JPEG-backed image unscaled at its own size.
        If Not frame.FrameImage Is Nothing Then pic.Image = New Bitmap(frame.FrameImage)
        ' Both the picture and the Preview button carry the frame, so clicking either selects it
        ' through Thumbnail_Click.
        pic.Tag = frame
        AddHandler pic.Click, AddressOf Thumbnail_Click
        item.Controls.Add(pic)

        Dim accept As CheckBox = CreateChoice("Accept", frame, RemoteFrameActions.Accept, 2, 79)
        accept.Image = If(accept.Checked, My.Resources.accept_still_selected, My.Resources.accept_still_normal)
        If accept.Checked Then accept.BackColor = Color.LightGreen
        item.Controls.Add(accept)
        Dim delete As CheckBox = CreateChoice("Delete", frame, RemoteFrameActions.Delete, 2, 103)
        delete.Image = If(delete.Checked, My.Resources.delete_still_selected, My.Resources.delete_still_normal)
        If delete.Checked Then delete.BackColor = Color.LightCoral
        item.Controls.Add(delete)

        Dim preview As New Button
        preview.SetBounds(2, 127, 100, 23)
        preview.Text = "Preview"
        preview.Image = My.Resources.download_still_normal
        preview.TextImageRelation = TextImageRelation.ImageBeforeText
        preview.Tag = frame
        AddHandler preview.Click, AddressOf Thumbnail_Click
        item.Controls.Add(preview)
        Return item
    End Function

    ''' <summary>
    ''' Builds a button-style check box that is checked when the frame's action already equals this
    ''' one. Its Tag pairs the frame with the action for Choice_Click.
    ''' </summary>
    Private Function CreateChoice(ByVal text As String, ByVal frame As RemoteFrame, ByVal action As RemoteFrameActions, ByVal x As Integer, ByVal y As Integer) As CheckBox
        Dim choice As New CheckBox
        choice.Appearance = Appearance.Button
        choice.SetBounds(x, y, 100, 23)
        choice.Text = text
        choice.TextImageRelation = TextImageRelation.ImageBeforeText
        choice.Checked = (frame.Action = action)
        choice.Tag = New Object() {frame, action}
        AddHandler choice.Click, AddressOf Choice_Click
        Return choice
    End Function

    Private Sub Choice_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tag As Object() = DirectCast(DirectCast(sender, CheckBox).Tag, Object())
        Dim frame As RemoteFrame = DirectCast(tag(0), RemoteFrame)
        Dim action As RemoteFrameActions = DirectCast(tag(1), RemoteFrameActions)
        SyncLock _VideoConference.RemoteFrameSessionsLockObject
            ' Clicking the action already set clears it to None; otherwise the new action replaces
            ' the old one, so Accept and Delete exclude each other. Accept followed by Delete
            ' leaves Delete.
            frame.Action = If(frame.Action = action, RemoteFrameActions.None, action)
        End SyncLock
        ' The full rebuild redraws both buttons, because one change can uncheck the other.
        ShowFrames()
    End Sub

    Private Sub Thumbnail_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim frame As RemoteFrame = DirectCast(DirectCast(sender, Control).Tag, RemoteFrame)
        ' The request is decided under the lock but sent after the rebuild, outside it.
        Dim request As Boolean = False
        SyncLock _VideoConference.RemoteFrameSessionsLockObject
            _SelectedPath = frame.Path
            ' Each frame is asked for once: not when it is already a preview, and not while a
            ' request is pending.
            If Not frame.IsPreview AndAlso Not frame.IsPreviewRequested Then
                frame.IsPreviewRequested = True
                request = True
            End If
        End SyncLock
        ShowFrames()
        ' The preview comes back as a PREVIEW command, which replaces the thumbnail image.
        If request Then _VideoConference.SendCommandGetPreview(frame.Path)
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Dim args As New SelectionAppliedArgs
        Dim choices As New System.Text.StringBuilder
        SyncLock _VideoConference.RemoteFrameSessionsLockObject
            If Not _VideoConference.RemoteFrameSessions Is Nothing Then
                For Each session In _VideoConference.RemoteFrameSessions.Values
                    ' Iterates over a copy because sent frames are removed from the session inside
                    ' the loop.
                    For Each frame In New List(Of RemoteFrame)(session.Values)
                        ' The remote sends its remaining thumbnails again after applying.
                        frame.IsPreviewRequested = False
                        ' Frames without a choice stay in their session and are not sent.
                        If frame.Action = RemoteFrameActions.None Then Continue For
                        ' The path is escaped so characters like & or < keep the XML valid. An
                        ' accepted "a&b.jpg" becomes
                        ' <COM><FILE>a&amp;b.jpg</FILE><EXEC>UP</EXEC></COM>.
                        choices.Append("<COM><FILE>" & System.Security.SecurityElement.Escape(frame.Path) & "</FILE><EXEC>")
                        If frame.Action = RemoteFrameActions.Accept Then
                            choices.Append("UP")
                            args.NumAccepted += 1
                        Else
                            choices.Append("DEL")
                            args.NumDeleted += 1
                        End If
                        choices.Append("</EXEC></COM>")
                        ' Once a frame's choice is queued, the frame leaves the local list.
                        session.Remove(frame.Path)
                    Next
                Next
                ' Sessions left empty are then dropped, iterating over a copy of the keys because
                ' removal changes the dictionary.
                For Each key In New List(Of String)(_VideoConference.RemoteFrameSessions.Keys)
                    If _VideoConference.RemoteFrameSessions(key).Count = 0 Then _VideoConference.RemoteFrameSessions.Remove(key)
                Next
            End If
        End SyncLock
        ' The command goes out only when at least one choice exists, but SelectionApplied is
        ' raised regardless, possibly with both counts zero.
        If choices.Length > 0 Then _VideoConference.SendCommandApplyFrameChoices(choices.ToString)
        ShowFrames()
        RaiseEvent SelectionApplied(Me, args)
    End Sub

End Class

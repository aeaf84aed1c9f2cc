' Shows the list of connected patients and controls the sessions for the selected one. On load it
' reads the window position and a minimum video bandwidth from the shared config, then drains the
' Messages queue on a 50 ms timer. The selected list item's ConnectionInfo tag decides which
' toolbar buttons and context-menu items are enabled. Toolbar clicks call the matching menu
' handlers, which either open one-per-kind child windows held in frVid, frAud and frVitalD, or
' send commands through Net_Client keyed by the connection key. Closing a child window runs
' RemoveFolderWindow, which clears its field so the window can be opened again, and changing the
' selection closes all MDI children and stops any stethoscope session.
Imports SONetClient
Imports SoConfigFile
Imports PropertyT
Imports SoAudioConf
Imports SoSteth

Public Class frmConnection

    ''' <summary>
    ''' If the designer setup throws, the error is shown in a critical message box instead of being
    ''' raised, so construction finishes with whatever controls were created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Try
            InitializeComponent()

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Second Opinion Vital Doctor")
        End Try
        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so VisibleId is 1; UpdatePList passes that
    ''' value to the item comparer as the sort column.
    ''' </summary>
    Enum PatientListColumns
        PatientName
        VisibleId
        ConnectTime
        InMediaSession
        InEcgSession
        InStethSession
        ReceivingData
        ConnectionSpeed
        MachineName
        UserSiteName
    End Enum

    Private mvar_GraphPos As Integer = 0
    ''' <summary>
    ''' FIFO queue of UtilClass.ListValue items that MessageLoop consumes from index 0; an item of
    ''' any other type makes the CType in MessageLoop throw.
    ''' </summary>
    Public Messages As New ArrayList
    Public CurrentConnectionId As String
    ''' <summary>
    ''' Holds the child windows opened from this form; RemoveFolderWindow takes each one out when it
    ''' closes.
    ''' </summary>
    Public FolderContainer As New ArrayList()
    ''' <summary>
    ''' Threshold in bytes per second, compared with ConnectionBytesPerSecond before video starts;
    ''' defaults to 2000 when the config has no value.
    ''' </summary>
    Private _MinVideoBandwidth As Integer

    Private Sub frmConnection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ConfigFile As SoConfigFile.ConfigFile
            Dim MsgTimer As New Timer()
            ' ConfigFile.Instance is shared, so the values read here are the same ones
            ' frmConnection_Closing writes back.
            ConfigFile = SoConfigFile.ConfigFile.Instance()
            ' When the key is absent, the current Left and Top are passed as the defaults, so the
            ' designer position is kept.
            Me.Left = ConfigFile.GetInteger("mainWindowsPos/x", Me.Left)
            Me.Top = ConfigFile.GetInteger("mainWindowPos/y", Me.Top)
            Me._MinVideoBandwidth = ConfigFile.GetInteger("video/minVideoBandwidth", 2000)
            ' Add handler to Timer.Tick
            MsgTimer.Interval = 50
            ' A Windows Forms timer raises Tick on the UI thread, so MessageLoop and the handlers
            ' it calls can touch controls directly.
            AddHandler MsgTimer.Tick, AddressOf Me.MessageLoop
            ' Only one message is handled per tick, so at most 20 are handled per second; a burst
            ' of 100 queued messages takes about 5 seconds to drain.
            MsgTimer.Enabled = True

            TSBVitals.Image = My.Resources.HealthResource.vitals_normal
            TSBVideo.Image = My.Resources.HealthResource.video_normal
            TSBAudio.Image = My.Resources.HealthResource.audio_normal
            TSBStethoscope.Image = My.Resources.HealthResource.stethoscope_normal
            TSBDownLoad.Image = My.Resources.HealthResource.download_normal
            TSBHungUp.Image = My.Resources.HealthResource.disconnect_normal
            TSBVidConf.Image = My.Resources.HealthResource.videoconf_normal
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, "Second Opinion Vital Doctor")
        End Try
    End Sub

    ''' <summary>
    ''' Takes at most one message off the front of the queue and dispatches it by its Text. The
    ''' Value is converted to a string before it is passed on.
    ''' </summary>
    Private Sub MessageLoop(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim MessageObject As UtilClass.ListValue = Nothing

        If Messages.Count > 0 Then
            MessageObject = CType(Messages(0), UtilClass.ListValue)
            Messages.RemoveAt(0)
        End If

        If MessageObject Is Nothing Then
            ' An empty queue leaves MessageObject as Nothing, so the tick does nothing.
            Return
        End If

        Trace.WriteLine("MessageLoop: " + MessageObject.Text, "QuaviRio.frmConnection")

        ' Text that matches no case is dropped after the trace line, and SETTINGS is matched but
        ' takes no action.
        Select Case MessageObject.Text
            Case "CONNECT" : Connect(CStr(MessageObject.Value))
            Case "VITALDATA" : VitalUpdate(CStr(MessageObject.Value))
            Case "DISCONNECT" : Disconnect(CStr(MessageObject.Value))
            Case "FOLDERSELECTED" : ChangeFolder(CStr(MessageObject.Value))
            Case "SETTINGS"
        End Select

        MessageObject = Nothing
    End Sub

    ''' <summary>
    ''' Looks up the folder by key in the manager application's folder list and opens it. Patient is
    ''' typed Object, so open is a late-bound call; nothing happens when the manager application or
    ''' the folder is missing.
    ''' </summary>
    Public Sub ChangeFolder(ByVal Key As String)
        If g_ManagerApplication Is Nothing = False Then
            Dim Patient As Object
            Patient = g_ManagerApplication.AllFolders.Locate(Key, 0)
            If Patient Is Nothing = False Then
                Patient.open()
            End If
        End If
    End Sub

    Public Sub Disconnect(ByVal Key As String)

    End Sub

    Public Sub VitalUpdate(ByVal DxData As String)

    End Sub

    Private Sub Connect(ByVal DxData As String)

    End Sub

    ''' <summary>
    ''' Each call assigns a new comparer, so every call re-sorts the list by visible ID.
    ''' </summary>
    Public Sub UpdatePList()
        ' Assigning a sorter sorts the list immediately.
        lvPatients.ListViewItemSorter = New UtilClass.ListViewItemComparer(PatientListColumns.VisibleId)
    End Sub

    ''' <summary>
    ''' Unless the global quit flag is set, closing is cancelled, so the close box leaves this
    ''' window open. The position is saved only on the quitting path.
    ''' </summary>
    Private Sub frmConnection_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If gvar_Quit = False Then
            e.Cancel = True
            Return
        End If
        Dim ConfigFile As SoConfigFile.ConfigFile = SoConfigFile.ConfigFile.Instance()
        ConfigFile.SetInteger("mainWindowsPos/x", Me.Left)
        ConfigFile.SetInteger("mainWindowPos/y", Me.Top)
        ' Save is given Nothing, and the values set just above are written only by this call.
        ConfigFile.Save(Nothing)
    End Sub

    ''' <summary>
    ''' Selection changes go through ActivateSelItem, so a new patient closes the previous patient's
    ''' windows before the buttons are recomputed.
    ''' </summary>
    Private Sub lvPatients_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvPatients.SelectedIndexChanged
        ActivateSelItem()
    End Sub

    ''' <summary>
    ''' Index of the last selected item. It starts at 0, so if item 0 is the first item chosen it
    ''' matches and only UpdateButtons runs.
    ''' </summary>
    Private prevIndex As Integer
    Public Sub ActivateSelItem()

        If lvPatients.SelectedItems.Count > 0 Then
            ' If the newly selected item is different than the 
            ' previously selected, then attempt to close all windows
            If prevIndex <> lvPatients.SelectedItems.Item(0).Index Then
                prevIndex = lvPatients.SelectedItems.Item(0).Index
                ' DisconnectPatientWindows calls UpdateButtons itself at the end, so this branch
                ' also refreshes the toolbar.
                DisconnectPatientWindows()
            Else
                ' If the same selected item is selected, but just the column
                ' is different, just call updatebuttons
                UpdateButtons()
            End If
        Else
            ' With no selection, UpdateButtons falls into its all-disabled branch after the
            ' windows are closed.
            DisconnectPatientWindows()
        End If

    End Sub
    Private Delegate Sub dlgUpdateButtons()
    ''' <summary>
    ''' Recomputes toolbar enable states and the stethoscope image from the selected item's
    ''' ConnectionInfo and the audio and video device settings. It can be called from any thread.
    ''' </summary>
    Public Sub UpdateButtons()
        If Me.InvokeRequired = True Then
            '  If thread that owns the display surface is not this thread then invoke this method
            Dim dlgV As New dlgUpdateButtons(AddressOf UpdateButtons)
            ' BeginInvoke posts the call and returns at once, so on a worker thread the buttons
            ' are updated later, not when this method returns.
            Me.BeginInvoke(dlgV)        'So that this GUI update is performed via message loop not via the systemd thread
        Else            'Execute here because we are inside the thread that owns the display surface
            Dim SelItem As ListViewItem = Nothing
            Dim c As ConnectionInfo

            If lvPatients.SelectedItems.Count > 0 Then
                SelItem = lvPatients.SelectedItems.Item(0)
            End If

            If SelItem Is Nothing = False AndAlso SelItem.Tag Is Nothing = False Then
                c = DirectCast(SelItem.Tag, ConnectionInfo)
                Dim EnableAudio As Boolean
                Dim EnableVideo As Boolean = True

                ' If the patient is in an audio conference that is not attached to this form's
                ' frAud (different key, or no audio window open), video is turned off. Example:
                ' InAudioConference is True and frAud is Nothing, so EnableVideo becomes False and
                ' both the video and audio buttons are disabled.
                If c.InAudioConference = True Then
                    If frAud Is Nothing = False Then
                        If frAud.AttachedConnectionInfo Is Nothing = False AndAlso frAud.AttachedConnectionInfo.Key = c.Key Then
                        Else
                            EnableVideo = False
                        End If
                    Else
                        EnableVideo = False
                    End If
                End If

                ' The same ownership test for the video conference, against frVid.
                If c.InVideoConference Then
                    If frVid Is Nothing = False Then
                        If frVid.AttachedConnectionInfo Is Nothing = False AndAlso frVid.AttachedConnectionInfo.Key = c.Key Then
                        Else
                            EnableVideo = False
                        End If
                    Else
                        EnableVideo = False
                    End If
                End If


                If c.SupportsVideoAudio = False Then EnableVideo = False
                Dim ConfigFile As Object = SoConfigFile.ConfigFile.Instance()

                ' Need to enable the EnbleAudio option, so that the audio 
                ' buttons are shown
                Dim deviceName As String
                EnableAudio = True
                ' Only the exact string None turns audio off; a missing key gives an empty string,
                ' which leaves audio on.
                deviceName = ConfigFile.GetString("audio/device", "")
                If deviceName = "None" Or c.SupportsVideoAudio = False Or c.hasAudio = False Then
                    EnableAudio = False
                End If


                Dim EnableVideoControls As Boolean = True
                deviceName = ConfigFile.GetString("video/device", "")
                If c.SupportsVideoAudio = False Or c.hasVideo = False Then
                    EnableVideoControls = False
                End If

                ' A patient counts as present when its folder has a visible ID or the connection
                ' supports a stethoscope. FolderInfo must not be Nothing, or this line throws.
                Dim PatientExists As Boolean = (String.IsNullOrEmpty(c.FolderInfo.VisibleId) = False) Or c.SupportsSteth
                TSBVitals.Enabled = PatientExists And c.SupportsVitals
                TSBVideo.Enabled = PatientExists And EnableVideo And EnableVideoControls
                TSBDownLoad.Enabled = PatientExists
                ' The audio button also needs EnableVideo, so a conference held elsewhere disables
                ' audio as well as video.
                TSBAudio.Enabled = PatientExists And EnableVideo And EnableAudio
                ' Requires the local stethoscope library to be available and the remote side to
                ' both support a stethoscope and have one.
                TSBStethoscope.Enabled = PatientExists And SoSteth.SoSteth.IsAvailable And c.SupportsSteth And c.hasSteth
                ' The image and checked state follow the shared Stethoscope's open state,
                ' whichever connection opened it.
                If mdlMain.Stethoscope.IsOpen Then
                    TSBStethoscope.Image = My.Resources.HealthResource.stethoscope_clicked
                Else
                    TSBStethoscope.Image = My.Resources.HealthResource.stethoscope_normal
                End If
                TSBStethoscope.Checked = mdlMain.Stethoscope.IsOpen
                TSBHungUp.Enabled = True

                ' In VB a Nothing string compares equal to an empty string, so a missing external
                ' conference ID also disables the meeting button.
                If c.ExtConfId = "" Then
                    TSBVidConf.Enabled = False
                Else
                    TSBVidConf.Enabled = True
                End If
            Else
                ' No selection, or an item with no ConnectionInfo tag: every session button is
                ' disabled and the stethoscope is shown as not pressed.
                TSBVitals.Enabled = False
                TSBVideo.Enabled = False
                TSBDownLoad.Enabled = False
                TSBAudio.Enabled = False
                TSBStethoscope.Enabled = False
                TSBStethoscope.Checked = False
                TSBStethoscope.Image = My.Resources.HealthResource.stethoscope_normal
                TSBHungUp.Enabled = False
                TSBVidConf.Enabled = False
            End If
        End If
    End Sub

    Private Sub gbUsers_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbUsers.Resize

    End Sub

    Private Sub gbUsers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles gbUsers.Enter

    End Sub

    Private Sub frmConnection_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    ''' <summary>
    ''' Right-clicking an item selects it, sets the context-menu items with the same rules as
    ''' UpdateButtons, then shows cmFolder at the cursor. Unlike the toolbar, video here also needs
    ''' a video device other than None. Right-clicking empty space shows no menu.
    ''' </summary>
    Private Sub lvPatients_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvPatients.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim lvItem As ListViewItem
            lvItem = lvPatients.GetItemAt(e.X, e.Y)
            If lvItem Is Nothing Then
                'do nothing
            Else
                If lvPatients.SelectedItems.Item(0).Equals(lvItem) = False Then
                    lvPatients.SelectedItems.Clear()
                    ' Setting Selected raises SelectedIndexChanged, so ActivateSelItem may close
                    ' the previous patient's windows before the menu appears.
                    lvItem.Selected = True
                End If

                If lvItem.Tag Is Nothing = False Then
                    Dim EnableVideo As Boolean = True
                    Dim c As ConnectionInfo = DirectCast(lvItem.Tag, ConnectionInfo)
                    If c.InAudioConference Then
                        If frAud Is Nothing = False Then
                            If frAud.AttachedConnectionInfo Is Nothing = False AndAlso frAud.AttachedConnectionInfo.Key = c.Key Then
                            Else
                                EnableVideo = False
                            End If
                        Else
                            EnableVideo = False
                        End If
                    End If
                    If c.InVideoConference Then
                        If frVid Is Nothing = False Then
                            If frVid.AttachedConnectionInfo Is Nothing = False AndAlso frVid.AttachedConnectionInfo.Key = c.Key Then
                            Else
                                EnableVideo = False
                            End If
                        Else
                            EnableVideo = False
                        End If
                    End If

                    If c.SupportsVideoAudio = False Then EnableVideo = False
                    Dim ConfigFile As Object = SoConfigFile.ConfigFile.Instance()

                    Dim EnableAudioControls As Boolean = True
                    Dim deviceName As String
                    deviceName = ConfigFile.GetString("audio/device", "")
                    If deviceName = "None" Or c.SupportsVideoAudio = False Or c.hasAudio = False Then
                        EnableAudioControls = False
                    End If


                    Dim EnableVideoControls As Boolean = True
                    deviceName = ConfigFile.GetString("video/device", "")
                    If deviceName = "None" Or c.SupportsVideoAudio = False Or c.hasVideo = False Then
                        EnableVideoControls = False
                    End If

                    Dim PatientExists As Boolean = (String.IsNullOrEmpty(c.FolderInfo.VisibleId) = False) Or c.SupportsSteth
                    miHungUp.Enabled = PatientExists
                    miVidConf.Enabled = PatientExists And EnableVideo And EnableVideoControls
                    miAudConf.Enabled = PatientExists And EnableVideo And EnableAudioControls
                    miVital.Enabled = PatientExists And c.SupportsVitals
                    miStethoscope.Enabled = PatientExists And SoSteth.SoSteth.IsAvailable And c.SupportsSteth And c.hasSteth
                    ' The meeting item depends only on the external conference ID, as the toolbar
                    ' button does.
                    miStartMeeting.Enabled = Not (c.ExtConfId = "")
                Else
                    ' An untagged item disables these four menu items.
                    miHungUp.Enabled = False
                    miVidConf.Enabled = False
                    miVital.Enabled = False
                    miStethoscope.Enabled = False
                End If

                ' The point is in list coordinates because the list is passed as the control the
                ' menu is shown relative to.
                cmFolder.Show(lvPatients, New Point(e.X, e.Y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the one video window for the selected patient. It does nothing if a video window is
    ''' already open. Example: with ConnectionBytesPerSecond 1500 against the default 2000, the user
    ''' is asked first, and any answer but Yes cancels.
    ''' </summary>
    Private Sub miVidConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miVidConf.Click
        If frVid Is Nothing AndAlso frm_Conlist.lvPatients.SelectedItems.Count > 0 Then

            Dim c As ConnectionInfo
            Dim LvItem As ListViewItem
            LvItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            c = CType(LvItem.Tag, ConnectionInfo)
            If c.ConnectionBytesPerSecond < Me._MinVideoBandwidth Then
                If MsgBox("The connection speed of the home unit is too low for good quality video." & vbCrLf & vbCrLf & "Do you still want to launch video conferencing?", MsgBoxStyle.YesNo, "Second Opinion Vital Doctor") <> MsgBoxResult.Yes Then
                    Return
                End If
            End If

            frVid = New frmVidConf()
            ' The Closed handler clears frVid when the window closes, which lets the next click
            ' open a new one.
            AddHandler frVid.Closed, AddressOf RemoveFolderWindow
            FolderContainer.Add(frVid)
            frVid.MdiParent = Me.MdiParent
            frVid.Show()
            ' Show and Update make the window visible and painted before Initialize runs.
            frVid.Update()
            frVid.Initialize()
        End If

    End Sub

    ''' <summary>
    ''' Opens or closes the audio window. The audiooff image shows that the next click closes it.
    ''' </summary>
    Private Sub miAudConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miAudConf.Click
        If frAud Is Nothing Then
            frAud = New frmAudConf()
            AddHandler frAud.Closed, AddressOf RemoveFolderWindow
            FolderContainer.Add(frAud)
            frAud.MdiParent = Me.MdiParent
            frAud.Show()
            TSBAudio.Image = My.Resources.HealthResource.audiooff_normal
        Else
            ' Close raises Closed, so RemoveFolderWindow has already cleared frAud and reset the
            ' image by the time the next two lines run.
            frAud.Close()
            frAud = Nothing
            TSBAudio.Image = My.Resources.HealthResource.audio_normal
        End If
    End Sub

    ''' <summary>
    ''' Reference equality means only the field that holds this exact form is cleared. Removing a
    ''' sender that is not in FolderContainer does nothing.
    ''' </summary>
    Public Sub RemoveFolderWindow(ByVal sender As Object, ByVal e As EventArgs)
        Me.FolderContainer.Remove(sender)
        If Object.ReferenceEquals(frVid, sender) = True Then
            frVid = Nothing
        End If
        If Object.ReferenceEquals(frAud, sender) = True Then
            frAud = Nothing
            TSBAudio.Image = My.Resources.HealthResource.audio_normal
        End If
        If Object.ReferenceEquals(frVitalD, sender) = True Then
            frVitalD = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keeps a single vitals window; later clicks only bring the existing one to the front.
    ''' </summary>
    Private Sub miVital_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miVital.Click
        If frVitalD Is Nothing Then
            frVitalD = New frmVitalD()
            AddHandler frVitalD.Closed, AddressOf RemoveFolderWindow
            FolderContainer.Add(frVitalD)
            frVitalD.MdiParent = Me.MdiParent
            frVitalD.Show()

        End If
        frVitalD.Focus()
    End Sub

    Private Sub TSBVitals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBVitals.Click
        ' The menu handlers do not read their arguments, so the toolbar handlers pass Nothing.
        miVital_Click(Nothing, Nothing)
    End Sub

    Private Sub TSBVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBVideo.Click
        miVidConf_Click(Nothing, Nothing)
    End Sub

    Private Sub TSBDownLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBDownLoad.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            ' The local connection ID is sent as the payload, in the system default encoding, to
            ' the selected connection's key.
            Net_Client.SendCommand("STARTDOWNLOAD", ConnectonInfo.Key, System.Text.Encoding.Default.GetBytes(MyConID))
        End If
    End Sub

    Private Sub miEditLimits_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miEditLimits.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            ' Unlike the other commands, this one is addressed by the folder's database ID, not
            ' the connection key, and its payload is the ASCII text LIMITSEDIT.
            Net_Client.SendCommand("LIMITS", ConnectonInfo.FolderInfo.FolderId, System.Text.Encoding.ASCII.GetBytes("LIMITSEDIT"))

        End If
    End Sub

    Private Sub TSBAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBAudio.Click
        miAudConf_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Each time the enabled state changes, the image goes back to audio_normal, which replaces the
    ''' audiooff image set when the audio window opened.
    ''' </summary>
    Private Sub TSBAudio_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBAudio.EnabledChanged
        TSBAudio.Image = My.Resources.HealthResource.audio_normal
    End Sub

    Private Sub TSBStethoscope_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBStethoscope.Click
        miStethoscope_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Not Nothing while this form has a stethoscope session running; miStethoscope_Click uses it
    ''' to decide between start and stop.
    ''' </summary>
    Private _StethoscopeConnectionInfo As ConnectionInfo = Nothing

    ''' <summary>
    ''' Toggles the stethoscope session. Start sends STARTSTETHOSCOPE, opens the shared serial port
    ''' if it is closed, and records the connection; stop goes through StopStethoscopeConnection.
    ''' </summary>
    Private Sub miStethoscope_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miStethoscope.Click
        If _StethoscopeConnectionInfo Is Nothing Then
            If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
                Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
                Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
                Net_Client.SendCommand("STARTSTETHOSCOPE", ConnectonInfo.Key, System.Text.Encoding.Default.GetBytes(MyConID))
                ' The serial port belongs to the shared Stethoscope, so it is set up only when it
                ' is not already open.
                If Stethoscope.IsOpen = False Then
                    Stethoscope.Initialize()
                    Stethoscope.OpenSerialPort(Net_Client, SoSteth.SoSteth.BluetoothStethChannelInfo.LocalSteth)
                End If

                ' Set the active stethoscope connection info.
                _StethoscopeConnectionInfo = ConnectonInfo
            End If
        Else
            StopStethoscopeConnection()
        End If
        ' Runs after both start and stop, so the button's checked state and image match the new
        ' open state.
        UpdateButtons()
    End Sub

    ''' <summary>
    ''' Does nothing when no session is recorded. The stop command is skipped without a network
    ''' client, but the serial port is still closed and the record cleared.
    ''' </summary>
    Private Sub StopStethoscopeConnection()
        If _StethoscopeConnectionInfo Is Nothing = False Then
            If Net_Client Is Nothing = False Then
                Net_Client.SendCommand("STOPSTETHOSCOPE", _StethoscopeConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(MyConID))
            End If

            Stethoscope.CloseSerialPort()

            _StethoscopeConnectionInfo = Nothing
        End If
    End Sub

    Private Sub TSBHungUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBHungUp.Click
        miHungUp_Click(Nothing, Nothing)
    End Sub

    Private Sub miHungUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miHungUp.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            ' The hang-up command carries no payload; only the connection key identifies the
            ' patient.
            Net_Client.SendCommand("HUNGUPPAT", ConnectonInfo.Key, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' F5 asks the server for the folder list again. F2 opens the license dialog, and checkLicense
    ''' runs whatever the dialog returns.
    ''' </summary>
    Private Sub frmConnection_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyValue = Windows.Forms.Keys.F5 Then
            RefreshFolders()
            e.Handled = True
        End If
        If e.KeyCode = Keys.F2 Then
            Dim fl As New frmLicense
            If fl.ShowDialog(Me) = DialogResult.OK Then

            End If
            checkLicense(Me)
        End If

    End Sub

    Public Sub RefreshFolders()
        If (Net_Client Is Nothing = False) Then
            ' FLDLIST is sent with an empty key and no payload.
            Net_Client.SendCommand("FLDLIST", "", Nothing)
        End If
    End Sub

    Private Sub RefreshTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
    End Sub

    Private Sub miConnectionDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miConnectionDetails.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            ' An item with no tag means no live connection, so only a short notice is shown.
            If (ConnectonInfo Is Nothing = True) Then
                MsgBox("Patient is not connected.", MsgBoxStyle.OkOnly, "Connection Details For: " & LVItems.Text)
            Else
                Dim s As New Text.StringBuilder

                s.Append("Name: ")
                s.Append(ConnectonInfo.FolderInfo.Description)
                s.Append(vbCrLf)
                s.Append("ID: ")
                s.Append(ConnectonInfo.FolderInfo.VisibleId)
                s.Append(vbCrLf)
                s.Append("Database ID: ")
                s.Append(ConnectonInfo.FolderInfo.FolderId)
                s.Append(vbCrLf)
                s.Append("Created: ")
                s.Append(ConnectonInfo.FolderInfo.CreatedDt)
                s.Append(vbCrLf)
                s.Append("Connection ID: ")
                s.Append(ConnectonInfo.Key)
                s.Append(vbCrLf)
                s.Append("Connected: ")
                s.Append(ConnectonInfo.ConnectedTime.ToString())
                s.Append(vbCrLf)
                s.Append("Connection Speed: ")
                s.Append(ConnectonInfo.ConnectionBytesPerSecond)
                s.Append(" Bytes/sec")
                s.Append(vbCrLf)
                s.Append("Machine Name: ")
                s.Append(ConnectonInfo.MachineName)
                s.Append(vbCrLf)
                s.Append("In Video Conference: ")
                If ConnectonInfo.InVideoConference Then
                    s.Append("Yes")
                Else
                    s.Append("No")
                End If
                s.Append(vbCrLf)
                s.Append("In Audio Conference: ")
                If ConnectonInfo.InAudioConference Then
                    s.Append("Yes")
                Else
                    s.Append("No")
                End If
                s.Append(vbCrLf)
                ' ECG and stethoscope lines show session state only when the connection supports
                ' the device; otherwise a Not Configured line is shown.
                If ConnectonInfo.SupportsVitals Then
                    s.Append("In ECG Session: ")
                    If ConnectonInfo.InVitalSession Then
                        s.Append("Yes")
                    Else
                        s.Append("No")
                    End If
                Else
                    s.Append("ECG Not Configured")
                End If
                s.Append(vbCrLf)
                If ConnectonInfo.SupportsSteth Then
                    s.Append("In Stethoscope Session: ")
                    If ConnectonInfo.InStethSession Then
                        s.Append("Yes")
                    Else
                        s.Append("No")
                    End If
                Else
                    s.Append("Stethoscope Not Configured")
                End If
                s.Append(vbCrLf)
                s.Append("External Conference ID: " & ConnectonInfo.ExtConfId)

                MsgBox(s.ToString(), MsgBoxStyle.OkOnly, "Connection Details For: " & LVItems.Text)
            End If
        End If
    End Sub

    Private Sub TSBVidConf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSBVidConf.Click
        miStartMeeting_Click(Nothing, Nothing)
    End Sub

    Private targetURL As String = ""
    ''' <summary>
    ''' Starts an external meeting by running a helper executable with the arguments Join, the SDK
    ''' key, the SDK secret and the start URL. Each argument is quoted separately so spaces and
    ''' quotes survive command-line parsing.
    ''' </summary>
    Private Sub miStartMeeting_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles miStartMeeting.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim ConnectonInfo As ConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            If (ConnectonInfo Is Nothing = True) Then
                MsgBox("Patient is not connected.", MsgBoxStyle.OkOnly, "Connection Details For: " & LVItems.Text)
            Else
                ' Stored in a field so the browser fallback in ZoomWebBrowser_DocumentCompleted
                ' can open the same URL.
                targetURL = ConnectonInfo.ExtConfStartURL
                'get the zoom dir.
                Dim info As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo()
                info.UseShellExecute = False
                info.FileName = "SOZoomLibBin/sozoomlibhandler.exe"
                info.WindowStyle = System.Diagnostics.ProcessWindowStyle.Hidden
                info.Arguments = "Join " & QuoteArgument(ConnectonInfo.ExtConfSDKKey) & " " & QuoteArgument(ConnectonInfo.ExtConfSDKSecret) & " " & QuoteArgument(targetURL)
                Process.Start(info)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Quotes a value for the Windows command-line parser. Backslashes just before a quote are
    ''' doubled and the quote is escaped; trailing backslashes are doubled so they do not escape the
    ''' closing quote. Examples: a"b becomes "a\"b", and c:\dir\ becomes "c:\dir\\". Nothing becomes
    ''' "".
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        If value Is Nothing Then value = ""
        Dim escaped As String = System.Text.RegularExpressions.Regex.Replace(value, "(\\*)""", "$1$1\""")
        escaped = System.Text.RegularExpressions.Regex.Replace(escaped, "(\\+)$", "$1$1")
        Return """" & escaped & """"
    End Function

    Public ZoomWebBrowser As New WebBrowser
    ''' <summary>
    ''' Counts reloads of the launch page; 6 is the last retry and 7 means give up.
    ''' </summary>
    Public ZoomWebBrowserTryCount As Integer = 0

    ''' <summary>
    ''' Looks for the launch element on the loaded page and clicks it. If it is missing, the page is
    ''' reloaded with status and jumpout query parameters, up to 6 times.
    ''' </summary>
    Private Sub ZoomWebBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        ' You can also specify an additional Querystring parameter "jumpout=[true|false]" to change the launching of the ClickOnce app when the page loads.
        ' A value of true indicates that the ClickOnce app will attempt to start automatically upon page load.

        Dim ZoomButton As HtmlElement = ZoomWebBrowser.Document.GetElementById("ClickOnceLaunch")
        If ZoomButton Is Nothing Then
            If ZoomWebBrowserTryCount < 6 Then
                Dim theTar As String = ZoomWebBrowser.Url.AbsoluteUri & "?status=check&jumpout=true"
                ZoomWebBrowserTryCount += 1
                ZoomWebBrowser.Navigate(theTar)
            ElseIf ZoomWebBrowserTryCount = 6 Then
                ZoomWebBrowserTryCount += 1
                System.Diagnostics.Process.Start(targetURL)
            End If
        Else
            ' Resetting the count lets a later page load retry from zero.
            ZoomWebBrowserTryCount = 0
            ZoomButton.InvokeMember("click")

        End If

    End Sub

    ''' <summary>
    ''' Closes every MDI child of frMdi, not only those in FolderContainer. Tracked windows clear
    ''' their fields through RemoveFolderWindow, then the stethoscope session stops and the buttons
    ''' are recomputed.
    ''' </summary>
    Public Sub DisconnectPatientWindows()
        'hangup any windows.
        For Each frmCh As Form In frMdi.MdiChildren
            frmCh.Close()
        Next
        StopStethoscopeConnection()
        UpdateButtons()

    End Sub

    ''' <summary>
    ''' Lets the user choose another patient folder for the selected connection, then sends the new
    ''' folder ID to the server under the connection key. Cancelling the dialog sends nothing.
    ''' </summary>
    Private Sub miReassignPatient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miReassignPatient.Click
        If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
            Dim LVItems As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
            Dim frmChoosePat As New frmChoosePatient
            frmChoosePat.CurrentConnectionInfo = CType(LVItems.Tag, ConnectionInfo)
            If frmChoosePat.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Change the patient binding
                If LoginType = "Professional" Then
                ElseIf (LoginType = "Enterprise") Then
                End If
                ' The new folder ID is sent as bytes in the system default encoding.
                Net_Client.SendCommand("REASSIGNPATIENT", frmChoosePat.CurrentConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(frmChoosePat.NewFolderId))

            End If

        End If

    End Sub

End Class

' A form that runs a video conference with the connection selected in the connection list.
' Initialize creates the conference object, asks the remote side to start video, and passes the
' peer's address and key as an XML fragment to FolderChange, which resets state and stores the
' remote address. The mvar_VideoConference flag follows the Connected and Disconnected events and
' decides whether a disconnect is needed. On load the window position is restored; on close it is
' saved, the peer is told to stop video and the conference object is disposed.
Imports DorlaVik
Imports SoConfigFile

Public Class frmVidConf
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Connected and Disconnected handlers fire; it stays Nothing until
    ''' Initialize runs with a selected item.
    ''' </summary>
    Public WithEvents SVC As DorlaVik.VideoConference
    Private mvar_VideoConference As Boolean
    Private mvar_ConferenceAddress As String
    Private mvar_SelKey As String

    Public AttachedConnectionInfo As ConnectionInfo

    Private Sub frmVidConf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim cfg As ConfigFile = ConfigFile.Instance
        cfg.SetInteger("vidConfPos/x", Me.Left)
        cfg.SetInteger("vidConfPos/y", Me.Top)
        cfg.Save()

        ' STOPVIDEO is sent only when Initialize attached a connection and the client is still
        ' connected.
        If Not AttachedConnectionInfo Is Nothing AndAlso (Not Net_Client Is Nothing) AndAlso Net_Client.IsConnected Then
            Net_Client.SendCommand("STOPVIDEO", AttachedConnectionInfo.Key)
        End If

        If Not SVC Is Nothing Then
            SVC.Dispose()
        End If
    End Sub

    Private Sub frmVidConf_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cfg As ConfigFile = ConfigFile.Instance
        ' The current position serves as the default when no stored value exists.
        Me.Left = cfg.GetInteger("vidConfPos/x", Me.Left)
        Me.Top = cfg.GetInteger("vidConfPos/y", Me.Top)

        mvar_VideoConference = False
    End Sub

    Public Sub Initialize()
        Try
            ' With no selected item nothing is set up and SVC stays Nothing.
            If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
                Me.SVC = New DorlaVik.VideoConference

                Me.Video_Panel.Initialize(Me.SVC, False)

                Dim myItem As ListViewItem = frm_Conlist.lvPatients.SelectedItems(0)
                Dim ci As ConnectionInfo = myItem.Tag

                Net_Client.SendCommand("STARTVIDEO", ci.Key, System.Text.Encoding.Default.GetBytes(MyConID & ":" & Net_Client.LocalIPAddress))


                ' Routing through FolderChange resets earlier state and sets SVC.RemoteAddress
                ' before any connect.
                FolderChange("<DATA><ADDRESS>" & ci.IPAddress & "</ADDRESS><KEY>" & ci.Key & "</KEY></DATA>")

                AttachedConnectionInfo = ci

                ' A rate of zero or less leaves the conference's own limit in place.
                If ci.ConnectionBytesPerSecond > 0 Then
                    SVC.MaxConferencingBytesPerSecond = ci.ConnectionBytesPerSecond
                End If

                Me.Focus()
            End If

        Catch ex As Exception
            ' Any setup failure is logged, shown, and the form closes, which runs FormClosing.
            System.Diagnostics.Trace.Write(ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Second Opinion Vital Doctor")
            Me.Close()
        End Try
    End Sub

    Private Sub SVC_Connected(ByVal sender As VideoConference, ByVal e As VideoConference.ConnectedEventArgs) Handles SVC.Connected
        mvar_VideoConference = True
    End Sub

    Private Sub SVC_Disconnected(ByVal sender As VideoConference, ByVal e As VideoConference.DisconnectedEventArgs) Handles SVC.Disconnected
        mvar_VideoConference = False

    End Sub
    Private Sub btnVidSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Sub Disconnect(ByVal Key As String)
        ' Passing Nothing clears the address and key without loading new data.
        FolderChange(Nothing)
    End Sub
    ''' <summary>
    ''' Expects Nothing or a DATA element holding ADDRESS and KEY children.
    ''' </summary>
    Sub FolderChange(ByVal DxData As String)
        Dim X As New Xml.XmlDocument

        ' An active session is ended first so the address is not changed under a live connection.
        If mvar_VideoConference = True Then
            SVC.Disconnect()
        End If

        Messages.Clear()

        mvar_VideoConference = False
        mvar_ConferenceAddress = ""
        mvar_SelKey = ""

        If Not DxData Is Nothing Then
            X.LoadXml(DxData)
            Dim Xd As Xml.XmlNode = X.Item("DATA")

            mvar_ConferenceAddress = Xd.Item("ADDRESS").InnerText
            mvar_SelKey = Xd.Item("KEY").InnerText

            ' An empty address leaves the existing RemoteAddress unchanged.
            If mvar_ConferenceAddress <> "" AndAlso Not Me.SVC Is Nothing Then
                Me.SVC.RemoteAddress = mvar_ConferenceAddress
            End If
        End If
    End Sub

    Private Sub btnVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Toggles: connects when idle and an address is known, otherwise disconnects.
        If mvar_VideoConference = False Then
            If mvar_ConferenceAddress <> "" Then
                SVC.RemoteAddress = mvar_ConferenceAddress
                SVC.Connect()
            End If
        Else
            SVC.Disconnect()
        End If
    End Sub

    Private Sub cbSpeed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub Video_Panel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Video_Panel.Paint

    End Sub
End Class

''' <summary>
''' The audio window: hosts the SoAudioConf conference control, attached to the station selected in
''' the Patients window and connected to its address. Closing the window shuts the audio down.
''' </summary>
Public Class frmAudConf
    Public AttachedConnectionInfo As ConnectionInfo

    Private Sub frmAudConf_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
                Dim ci As ConnectionInfo = frm_Conlist.lvPatients.SelectedItems(0).Tag

                AudioConference.InitializeClientMode(Net_Client.LocalIPAddress)
                AudioConference.ConnectToServer(ci.IPAddress)

                AttachedConnectionInfo = ci
                Me.Text = "Audio Conference - " & ci.FolderInfo.Description
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.Write(ex.ToString)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Second Opinion Vital Doctor")
            Me.Close()
        End Try
    End Sub

    Private Sub frmAudConf_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        AudioConference.Shutdown()
    End Sub
End Class

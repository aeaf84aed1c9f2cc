' Dialog for choosing a video device from a list box and storing it under "video/device" in the
' shared ConfigFile instance. On load, the stored value preselects the matching entry, and any
' selection enables OK. OK writes and saves the setting, then closes with an OK result; Cancel
' closes without saving.
Imports System.Runtime.InteropServices
Imports SoConfigFile


Public Class FrmWizard

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            Dim c As ConfigFile = ConfigFile.Instance()
            c.SetString("video/device", lbDev.SelectedItem.ToString)
            c.Save(Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        ' Reached even when saving failed, so the caller still gets OK after the error message.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lbDev_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDev.SelectedIndexChanged

        If lbDev.SelectedIndex >= 0 Then
            btnOK.Enabled = True
        End If

    End Sub

    Private Sub frmWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim selectedItem As String = ""

        Dim cf As ConfigFile = ConfigFile.Instance()
        selectedItem = cf.GetString("video/device", selectedItem)

        Dim obj As Object
        For Each obj In lbDev.Items
            If selectedItem = obj Then
                lbDev.SelectedItem = obj
                Exit For
            End If
        Next

    End Sub


End Class

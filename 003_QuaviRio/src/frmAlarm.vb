''' <summary>
''' Shows an alarm sent by a patient station; lblMessage holds the text.
''' </summary>
Public Class frmAlarm
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class

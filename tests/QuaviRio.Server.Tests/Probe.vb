Public Class Probe
    Sub X()
        QuaviRio.mdlMain.HOST_ADDRESS = "localhost"
        Dim f As New QuaviRio.frmLogin
        f.txtPROServer.Text = ""
    End Sub
End Class

''' <summary>
''' Opens the limits editor modally over mdlMain.frm_Conlist, then disposes it.
''' </summary>
Public Class LimitsEditLauncher
    Public Limits As String
    Public Sub StartLimitEdit()
        Dim fl As frmLimits

        fl = New frmLimits(Limits)

        fl.ShowDialog(mdlMain.frm_Conlist)
        fl.Dispose()
    End Sub
End Class

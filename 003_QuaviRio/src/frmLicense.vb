''' <summary>
''' Shows a licensing dialog that, on load, fills the session code, server id and site fields from
''' LFFile and reports demo or authorization status. On Authorize, it checks the typed site code and
''' name, then passes the two authorization numbers and the load-time session code to
''' LFFile.doAuthorize. On success, it stores the site info in LFFile and the config file and closes
''' with OK.
''' </summary>
Public Class frmLicense
    ''' <summary>
    ''' Kept from load so that authorization checks against the same code the user saw.
    ''' </summary>
    Dim SessionCode As Integer
    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SessionCode = LFFile.EncryptSessionCode
        txtSessionCode.Text = SessionCode.ToString
        txtServerId.Text = LFFile.GetCmpID.ToString
        Dim SiteInfo = LFFile.GetSiteInfo()
        txtSiteCode.Text = SiteInfo.SiteCode
        txtSiteName.Text = SiteInfo.SiteName
        If LFFile.isDemoExpired Then
            lblLicenseInfo.Text = "DEMO period has ended"
        Else
            lblLicenseInfo.Text = LFFile.DaysLeft.ToString() + " Days left on DEMO"
        End If

        ' Authorization overrides the demo text, but an empty stored site code still reports the
        ' demo as ended.
        If LFFile.isAuthorized Then
            If String.IsNullOrEmpty(SiteInfo.SiteCode) Then
                lblLicenseInfo.Text = "DEMO period has ended"
            Else
                lblLicenseInfo.Text = "Fully Authorized"
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnAuthorize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuthorize.Click
        ' The failure text stays unless authorization succeeds and clears it.
        lblLicenseInfo.Text = "Authorization failed, Please try again."
        If myLFLib.SiteCodeValidator.IsValidSiteCode(txtSiteCode.Text) And Not String.IsNullOrEmpty(txtSiteName.Text) Then
            Dim Data1 As Integer, Data2 As Integer
            ' Unparsable input leaves the value at 0.
            Integer.TryParse(txtAuthorizationCode.Text, Data1)
            Integer.TryParse(txtAuthorizationCode2.Text, Data2)

            If LFFile.doAuthorize(SessionCode, Data1, Data2) Then
                Dim SiteInfo As New myLFLib.LF.SiteInfo
                SiteInfo.SiteCode = txtSiteCode.Text
                SiteInfo.SiteName = txtSiteName.Text
                LFFile.SetSiteInfo(SiteInfo)
                SaveSiteInfoInConfig()
                lblLicenseInfo.Text = ""
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub SaveSiteInfoInConfig()
        Dim configFile = SoConfigFile.ConfigFile.Instance()
        configFile.SetString("siteinfo/sitecode", txtSiteCode.Text)
        configFile.SetString("siteinfo/sitename", txtSiteName.Text)
        configFile.Save(Nothing)
    End Sub
End Class

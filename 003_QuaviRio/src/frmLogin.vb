' Login dialog that fills its fields from shared settings variables, lets the user pick Enterprise
' or Professional sign-in, and writes the entered values back to those variables before closing
' with OK. Load restores the fields and mode, then determineView hides and repositions group boxes
' according to LoginView. Shown and mode changes call doFocus. For an Enterprise-only view, Login
' also asks the web service for the server name.
Imports QuaviRio.ValbeFen

Public Class frmLogin
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPROServer.Text = HOST_ADDRESS
        txtPROUsername.Text = DOCTOR_ID
        txtNETWebAddress.Text = WEB_ADDRESS
        txtNETUsername.Text = enterpriseDOCTOR_ID

        chkRememberMe.Checked = rememberMe
        ' The designer puts the message label behind the Enterprise group box; a message is brought in front of it.
        If lblMsg.Text <> "" Then lblMsg.BringToFront()

        ' Only "Enterprise" or "Professional" selects a radio button; any other value leaves the
        ' designer's choice. A saved password is restored only when rememberMe is set.
        If Not String.IsNullOrEmpty(LoginType) Then
            Select Case LoginType
                Case "Enterprise"
                    rbEnterprise.Checked = True
                    If rememberMe Then txtNETPassword.Text = enterprisepassword
                Case "Professional"
                    rbProfessional.Checked = True
                    If rememberMe Then txtPROPassword.Text = proPassword
            End Select
        End If

        determineView()
    End Sub
    Private Sub determineView()
        ' Gaps are measured from the Enterprise group's designed bottom before anything moves.
        ' They are then reapplied below whichever group is shown. Example: with btnCancel.Top 300
        ' and that bottom at 280, btnDiff is 20, so the buttons land 20 below the shown group's
        ' new bottom.
        Dim btnDiff As Object = btnCancel.Top - gbLTEnterprise.Bottom
        Dim chkDiff As Object = chkRememberMe.Top - gbLTEnterprise.Bottom
        Dim frmDiff As Object = Me.Height - btnCancel.Bottom
        ' "All" keeps the designed layout. A LoginView outside the three cases changes nothing.
        Select Case LoginView
            Case "All"
                gbLoginType.Visible = True
                gbLTProfessional.Visible = True
                gbLTEnterprise.Visible = True

            Case "Professional"
                gbLoginType.Visible = False
                gbLTProfessional.Visible = True
                gbLTEnterprise.Visible = False

                gbLTProfessional.Top = gbLoginType.Top
                btnCancel.Top = gbLTProfessional.Bottom + btnDiff
                btnLogin.Top = gbLTProfessional.Bottom + btnDiff
                chkRememberMe.Top = gbLTProfessional.Bottom + chkDiff
                Me.Height = btnCancel.Bottom + frmDiff

            Case "Enterprise"
                gbLoginType.Visible = False
                gbLTProfessional.Visible = False
                gbLTEnterprise.Visible = True

                gbLTEnterprise.Top = gbLoginType.Top
                btnCancel.Top = gbLTEnterprise.Bottom + btnDiff
                btnLogin.Top = gbLTEnterprise.Bottom + btnDiff
                chkRememberMe.Top = gbLTEnterprise.Bottom + chkDiff
                Me.Height = btnCancel.Bottom + frmDiff
        End Select
    End Sub

    ''' <summary>
    ''' Focusing waits for Shown, because Focus has no effect on controls that are not yet visible.
    ''' </summary>
    Private Sub frmLogin_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        doFocus()
    End Sub
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        rememberMe = chkRememberMe.Checked
        ' The Professional password is stored only in that mode. The Enterprise credentials and
        ' DOCTOR_ID are stored whichever mode is chosen.
        If rbEnterprise.Checked Then
            LoginType = "Enterprise"
        Else
            LoginType = "Professional"

            proPassword = txtPROPassword.Text
        End If

        enterpriseDOCTOR_ID = txtNETUsername.Text
        enterprisepassword = txtNETPassword.Text
        DOCTOR_ID = txtPROUsername.Text

        ' Trailing slashes are removed so that appending "/ws/utility.asmx" gives one slash, e.g.
        ' "host/" becomes "host/ws/utility.asmx".
        txtNETWebAddress.Text = txtNETWebAddress.Text.TrimEnd("/"c)

        If LoginType = "Enterprise" And Not LoginView = "All" Then
            Dim utl As New ValbeFen.utility
            utl.Url = txtNETWebAddress.Text & "/ws/utility.asmx"
            ' The cookie container lets cookies from the AndroidAuth call go with the following
            ' GetVital_ComServer call.
            utl.CookieContainer = New System.Net.CookieContainer
            Dim ac_res As AndroidAuthClassResponse = utl.AndroidAuth(txtNETUsername.Text, txtNETPassword.Text)
            ' If authentication fails or the service returns an empty name, the typed server stays
            ' as it is.
            If ac_res.Authenticated Then
                Dim server As String = utl.GetVital_ComServer()
                If Not String.IsNullOrEmpty(server) Then
                    txtPROServer.Text = server
                End If
            End If
        End If

        ' OK is returned whether or not the web lookup ran or succeeded.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Focus goes to the first empty field for the current mode. The server field is checked first
    ''' in both modes. If every field is filled, focus does not move.
    ''' </summary>
    Private Sub doFocus()
        If rbProfessional.Checked Then
            If txtPROServer.Text = String.Empty Then
                txtPROServer.Focus()
            ElseIf txtPROUsername.Text = String.Empty Then
                txtPROUsername.Focus()
            ElseIf txtPROPassword.Text = String.Empty Then
                txtPROPassword.Focus()
            End If
        ElseIf rbEnterprise.Checked Then
            If txtPROServer.Text = String.Empty Then
                txtPROServer.Focus()
            ElseIf txtNETWebAddress.Text = String.Empty Then
                txtNETWebAddress.Focus()
            ElseIf txtNETUsername.Text = String.Empty Then
                txtNETUsername.Focus()
            ElseIf txtNETPassword.Text = String.Empty Then
                txtNETPassword.Focus()
            End If
        End If
    End Sub

    Private Sub tabConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        doFocus()
    End Sub

    ''' <summary>
    ''' The server field is never disabled, since both modes use it. Focus is redone so it moves to
    ''' an enabled, empty field.
    ''' </summary>
    Private Sub rbEnterprise_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEnterprise.CheckedChanged
        If rbEnterprise.Checked Then
            txtNETPassword.Enabled = True
            txtNETUsername.Enabled = True
            txtNETWebAddress.Enabled = True

            txtPROPassword.Enabled = False
            txtPROUsername.Enabled = False
        Else
            txtNETPassword.Enabled = False
            txtNETUsername.Enabled = False
            txtNETWebAddress.Enabled = False

            txtPROPassword.Enabled = True
            txtPROUsername.Enabled = True

        End If
        doFocus()
    End Sub
End Class

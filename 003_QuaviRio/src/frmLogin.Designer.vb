<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnLogin = New System.Windows.Forms.Button
        Me.lblMsg = New System.Windows.Forms.Label
        Me.chkRememberMe = New System.Windows.Forms.CheckBox
        Me.gbLoginType = New System.Windows.Forms.GroupBox
        Me.rbProfessional = New System.Windows.Forms.RadioButton
        Me.rbEnterprise = New System.Windows.Forms.RadioButton
        Me.gbLTProfessional = New System.Windows.Forms.GroupBox
        Me.txtPROPassword = New System.Windows.Forms.TextBox
        Me.txtPROUsername = New System.Windows.Forms.TextBox
        Me.lblPROPassword = New System.Windows.Forms.Label
        Me.lblPROUser = New System.Windows.Forms.Label
        Me.gbLTEnterprise = New System.Windows.Forms.GroupBox
        Me.txtNETPassword = New System.Windows.Forms.TextBox
        Me.txtNETUsername = New System.Windows.Forms.TextBox
        Me.lblNETPassword = New System.Windows.Forms.Label
        Me.lblNETUsername = New System.Windows.Forms.Label
        Me.txtPROServer = New System.Windows.Forms.TextBox
        Me.lblPROServer = New System.Windows.Forms.Label
        Me.txtNETWebAddress = New System.Windows.Forms.TextBox
        Me.lblNETWebAddress = New System.Windows.Forms.Label
        Me.gbLoginType.SuspendLayout()
        Me.gbLTProfessional.SuspendLayout()
        Me.gbLTEnterprise.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(314, 279)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 33
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnLogin
        '
        Me.btnLogin.Location = New System.Drawing.Point(223, 279)
        Me.btnLogin.Name = "btnLogin"
        Me.btnLogin.Size = New System.Drawing.Size(75, 23)
        Me.btnLogin.TabIndex = 32
        Me.btnLogin.Text = "Login"
        Me.btnLogin.UseVisualStyleBackColor = True
        '
        'lblMsg
        '
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(73, 168)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(333, 15)
        Me.lblMsg.TabIndex = 30
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkRememberMe
        '
        Me.chkRememberMe.AutoSize = True
        Me.chkRememberMe.Location = New System.Drawing.Point(12, 283)
        Me.chkRememberMe.Name = "chkRememberMe"
        Me.chkRememberMe.Size = New System.Drawing.Size(94, 17)
        Me.chkRememberMe.TabIndex = 42
        Me.chkRememberMe.Text = "Remember me"
        Me.chkRememberMe.UseVisualStyleBackColor = True
        '
        'gbLoginType
        '
        Me.gbLoginType.Controls.Add(Me.rbProfessional)
        Me.gbLoginType.Controls.Add(Me.rbEnterprise)
        Me.gbLoginType.Location = New System.Drawing.Point(12, 12)
        Me.gbLoginType.Name = "gbLoginType"
        Me.gbLoginType.Size = New System.Drawing.Size(377, 43)
        Me.gbLoginType.TabIndex = 43
        Me.gbLoginType.TabStop = False
        Me.gbLoginType.Text = "LoginType"
        '
        'rbProfessional
        '
        Me.rbProfessional.AutoSize = True
        Me.rbProfessional.Location = New System.Drawing.Point(81, 19)
        Me.rbProfessional.Name = "rbProfessional"
        Me.rbProfessional.Size = New System.Drawing.Size(104, 17)
        Me.rbProfessional.TabIndex = 36
        Me.rbProfessional.TabStop = True
        Me.rbProfessional.Text = "Use Professional"
        Me.rbProfessional.UseVisualStyleBackColor = True
        '
        'rbEnterprise
        '
        Me.rbEnterprise.AutoSize = True
        Me.rbEnterprise.Location = New System.Drawing.Point(197, 19)
        Me.rbEnterprise.Name = "rbEnterprise"
        Me.rbEnterprise.Size = New System.Drawing.Size(94, 17)
        Me.rbEnterprise.TabIndex = 37
        Me.rbEnterprise.TabStop = True
        Me.rbEnterprise.Text = "Use Enterprise"
        Me.rbEnterprise.UseVisualStyleBackColor = True
        '
        'gbLTProfessional
        '
        Me.gbLTProfessional.Controls.Add(Me.txtPROServer)
        Me.gbLTProfessional.Controls.Add(Me.lblPROServer)
        Me.gbLTProfessional.Controls.Add(Me.txtPROPassword)
        Me.gbLTProfessional.Controls.Add(Me.txtPROUsername)
        Me.gbLTProfessional.Controls.Add(Me.lblPROPassword)
        Me.gbLTProfessional.Controls.Add(Me.lblPROUser)
        Me.gbLTProfessional.Location = New System.Drawing.Point(12, 61)
        Me.gbLTProfessional.Name = "gbLTProfessional"
        Me.gbLTProfessional.Size = New System.Drawing.Size(377, 105)
        Me.gbLTProfessional.TabIndex = 44
        Me.gbLTProfessional.TabStop = False
        Me.gbLTProfessional.Text = "Professional Login"
        '
        'txtPROPassword
        '
        Me.txtPROPassword.Location = New System.Drawing.Point(135, 69)
        Me.txtPROPassword.Name = "txtPROPassword"
        Me.txtPROPassword.Size = New System.Drawing.Size(232, 20)
        Me.txtPROPassword.TabIndex = 41
        Me.txtPROPassword.UseSystemPasswordChar = True
        '
        'txtPROUsername
        '
        Me.txtPROUsername.Location = New System.Drawing.Point(135, 43)
        Me.txtPROUsername.Name = "txtPROUsername"
        Me.txtPROUsername.Size = New System.Drawing.Size(232, 20)
        Me.txtPROUsername.TabIndex = 40
        '
        'lblPROPassword
        '
        Me.lblPROPassword.AutoSize = True
        Me.lblPROPassword.Location = New System.Drawing.Point(73, 72)
        Me.lblPROPassword.Name = "lblPROPassword"
        Me.lblPROPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblPROPassword.TabIndex = 44
        Me.lblPROPassword.Text = "Password:"
        '
        'lblPROUser
        '
        Me.lblPROUser.AutoSize = True
        Me.lblPROUser.Location = New System.Drawing.Point(71, 46)
        Me.lblPROUser.Name = "lblPROUser"
        Me.lblPROUser.Size = New System.Drawing.Size(58, 13)
        Me.lblPROUser.TabIndex = 43
        Me.lblPROUser.Text = "Username:"
        '
        'gbLTEnterprise
        '
        Me.gbLTEnterprise.Controls.Add(Me.txtNETWebAddress)
        Me.gbLTEnterprise.Controls.Add(Me.lblNETWebAddress)
        Me.gbLTEnterprise.Controls.Add(Me.txtNETPassword)
        Me.gbLTEnterprise.Controls.Add(Me.txtNETUsername)
        Me.gbLTEnterprise.Controls.Add(Me.lblNETPassword)
        Me.gbLTEnterprise.Controls.Add(Me.lblNETUsername)
        Me.gbLTEnterprise.Location = New System.Drawing.Point(12, 172)
        Me.gbLTEnterprise.Name = "gbLTEnterprise"
        Me.gbLTEnterprise.Size = New System.Drawing.Size(377, 101)
        Me.gbLTEnterprise.TabIndex = 45
        Me.gbLTEnterprise.TabStop = False
        Me.gbLTEnterprise.Text = "Enterprise Login"
        '
        'txtNETPassword
        '
        Me.txtNETPassword.Location = New System.Drawing.Point(135, 71)
        Me.txtNETPassword.Name = "txtNETPassword"
        Me.txtNETPassword.Size = New System.Drawing.Size(232, 20)
        Me.txtNETPassword.TabIndex = 44
        Me.txtNETPassword.UseSystemPasswordChar = True
        '
        'txtNETUsername
        '
        Me.txtNETUsername.Location = New System.Drawing.Point(135, 45)
        Me.txtNETUsername.Name = "txtNETUsername"
        Me.txtNETUsername.Size = New System.Drawing.Size(232, 20)
        Me.txtNETUsername.TabIndex = 43
        '
        'lblNETPassword
        '
        Me.lblNETPassword.AutoSize = True
        Me.lblNETPassword.Location = New System.Drawing.Point(73, 74)
        Me.lblNETPassword.Name = "lblNETPassword"
        Me.lblNETPassword.Size = New System.Drawing.Size(56, 13)
        Me.lblNETPassword.TabIndex = 47
        Me.lblNETPassword.Text = "Password:"
        '
        'lblNETUsername
        '
        Me.lblNETUsername.AutoSize = True
        Me.lblNETUsername.Location = New System.Drawing.Point(71, 48)
        Me.lblNETUsername.Name = "lblNETUsername"
        Me.lblNETUsername.Size = New System.Drawing.Size(58, 13)
        Me.lblNETUsername.TabIndex = 46
        Me.lblNETUsername.Text = "Username:"
        '
        'txtPROServer
        '
        Me.txtPROServer.Location = New System.Drawing.Point(135, 17)
        Me.txtPROServer.Name = "txtPROServer"
        Me.txtPROServer.Size = New System.Drawing.Size(232, 20)
        Me.txtPROServer.TabIndex = 47
        '
        'lblPROServer
        '
        Me.lblPROServer.AutoSize = True
        Me.lblPROServer.Location = New System.Drawing.Point(13, 20)
        Me.lblPROServer.Name = "lblPROServer"
        Me.lblPROServer.Size = New System.Drawing.Size(116, 13)
        Me.lblPROServer.TabIndex = 48
        Me.lblPROServer.Text = "Communication Server:"
        '
        'txtNETWebAddress
        '
        Me.txtNETWebAddress.Location = New System.Drawing.Point(135, 19)
        Me.txtNETWebAddress.Name = "txtNETWebAddress"
        Me.txtNETWebAddress.Size = New System.Drawing.Size(232, 20)
        Me.txtNETWebAddress.TabIndex = 48
        '
        'lblNETWebAddress
        '
        Me.lblNETWebAddress.AutoSize = True
        Me.lblNETWebAddress.Location = New System.Drawing.Point(31, 22)
        Me.lblNETWebAddress.Name = "lblNETWebAddress"
        Me.lblNETWebAddress.Size = New System.Drawing.Size(98, 13)
        Me.lblNETWebAddress.TabIndex = 49
        Me.lblNETWebAddress.Text = "Enterprise Address:"
        '
        'frmLogin
        '
        Me.AcceptButton = Me.btnLogin
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(398, 310)
        Me.Controls.Add(Me.gbLTEnterprise)
        Me.Controls.Add(Me.gbLTProfessional)
        Me.Controls.Add(Me.gbLoginType)
        Me.Controls.Add(Me.chkRememberMe)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLogin)
        Me.Controls.Add(Me.lblMsg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLogin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Login"
        Me.TopMost = True
        Me.gbLoginType.ResumeLayout(False)
        Me.gbLoginType.PerformLayout()
        Me.gbLTProfessional.ResumeLayout(False)
        Me.gbLTProfessional.PerformLayout()
        Me.gbLTEnterprise.ResumeLayout(False)
        Me.gbLTEnterprise.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnLogin As System.Windows.Forms.Button
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents chkRememberMe As System.Windows.Forms.CheckBox
    Friend WithEvents gbLoginType As System.Windows.Forms.GroupBox
    Friend WithEvents rbProfessional As System.Windows.Forms.RadioButton
    Friend WithEvents rbEnterprise As System.Windows.Forms.RadioButton
    Friend WithEvents gbLTProfessional As System.Windows.Forms.GroupBox
    Friend WithEvents txtPROPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtPROUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblPROPassword As System.Windows.Forms.Label
    Friend WithEvents lblPROUser As System.Windows.Forms.Label
    Friend WithEvents gbLTEnterprise As System.Windows.Forms.GroupBox
    Friend WithEvents txtNETPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtNETUsername As System.Windows.Forms.TextBox
    Friend WithEvents lblNETPassword As System.Windows.Forms.Label
    Friend WithEvents lblNETUsername As System.Windows.Forms.Label
    Friend WithEvents txtPROServer As System.Windows.Forms.TextBox
    Friend WithEvents lblPROServer As System.Windows.Forms.Label
    Friend WithEvents txtNETWebAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblNETWebAddress As System.Windows.Forms.Label
End Class

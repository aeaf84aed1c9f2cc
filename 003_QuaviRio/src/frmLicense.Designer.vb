<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAuthorizationCode2 = New System.Windows.Forms.TextBox
        Me.lblAuthorizationCode2 = New System.Windows.Forms.Label
        Me.txtSessionCode = New System.Windows.Forms.TextBox
        Me.txtServerId = New System.Windows.Forms.TextBox
        Me.lblSessionCode = New System.Windows.Forms.Label
        Me.lblServerId = New System.Windows.Forms.Label
        Me.txtAuthorizationCode = New System.Windows.Forms.TextBox
        Me.lblAuthorizationCode = New System.Windows.Forms.Label
        Me.lblLicenseInfo = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAuthorize = New System.Windows.Forms.Button
        Me.txtSiteName = New System.Windows.Forms.TextBox
        Me.lblSiteName = New System.Windows.Forms.Label
        Me.txtSiteCode = New System.Windows.Forms.TextBox
        Me.lblSiteCode = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'txtAuthorizationCode2
        '
        Me.txtAuthorizationCode2.Location = New System.Drawing.Point(121, 163)
        Me.txtAuthorizationCode2.Name = "txtAuthorizationCode2"
        Me.txtAuthorizationCode2.Size = New System.Drawing.Size(136, 20)
        Me.txtAuthorizationCode2.TabIndex = 3
        '
        'lblAuthorizationCode2
        '
        Me.lblAuthorizationCode2.AutoSize = True
        Me.lblAuthorizationCode2.Location = New System.Drawing.Point(10, 166)
        Me.lblAuthorizationCode2.Name = "lblAuthorizationCode2"
        Me.lblAuthorizationCode2.Size = New System.Drawing.Size(105, 13)
        Me.lblAuthorizationCode2.TabIndex = 20
        Me.lblAuthorizationCode2.Text = "Authorization Code2:"
        '
        'txtSessionCode
        '
        Me.txtSessionCode.Location = New System.Drawing.Point(121, 59)
        Me.txtSessionCode.Name = "txtSessionCode"
        Me.txtSessionCode.ReadOnly = True
        Me.txtSessionCode.Size = New System.Drawing.Size(136, 20)
        Me.txtSessionCode.TabIndex = 19
        '
        'txtServerId
        '
        Me.txtServerId.Location = New System.Drawing.Point(121, 33)
        Me.txtServerId.Name = "txtServerId"
        Me.txtServerId.ReadOnly = True
        Me.txtServerId.Size = New System.Drawing.Size(136, 20)
        Me.txtServerId.TabIndex = 18
        '
        'lblSessionCode
        '
        Me.lblSessionCode.AutoSize = True
        Me.lblSessionCode.Location = New System.Drawing.Point(40, 62)
        Me.lblSessionCode.Name = "lblSessionCode"
        Me.lblSessionCode.Size = New System.Drawing.Size(75, 13)
        Me.lblSessionCode.TabIndex = 17
        Me.lblSessionCode.Text = "Session Code:"
        '
        'lblServerId
        '
        Me.lblServerId.AutoSize = True
        Me.lblServerId.Location = New System.Drawing.Point(46, 36)
        Me.lblServerId.Name = "lblServerId"
        Me.lblServerId.Size = New System.Drawing.Size(69, 13)
        Me.lblServerId.TabIndex = 16
        Me.lblServerId.Text = "Computer ID:"
        '
        'txtAuthorizationCode
        '
        Me.txtAuthorizationCode.Location = New System.Drawing.Point(121, 137)
        Me.txtAuthorizationCode.Name = "txtAuthorizationCode"
        Me.txtAuthorizationCode.Size = New System.Drawing.Size(136, 20)
        Me.txtAuthorizationCode.TabIndex = 2
        '
        'lblAuthorizationCode
        '
        Me.lblAuthorizationCode.AutoSize = True
        Me.lblAuthorizationCode.Location = New System.Drawing.Point(16, 140)
        Me.lblAuthorizationCode.Name = "lblAuthorizationCode"
        Me.lblAuthorizationCode.Size = New System.Drawing.Size(99, 13)
        Me.lblAuthorizationCode.TabIndex = 14
        Me.lblAuthorizationCode.Text = "Authorization Code:"
        '
        'lblLicenseInfo
        '
        Me.lblLicenseInfo.AutoSize = True
        Me.lblLicenseInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicenseInfo.ForeColor = System.Drawing.Color.Red
        Me.lblLicenseInfo.Location = New System.Drawing.Point(12, 9)
        Me.lblLicenseInfo.Name = "lblLicenseInfo"
        Me.lblLicenseInfo.Size = New System.Drawing.Size(91, 13)
        Me.lblLicenseInfo.TabIndex = 13
        Me.lblLicenseInfo.Text = "Not Authorized"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(182, 192)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAuthorize
        '
        Me.btnAuthorize.Location = New System.Drawing.Point(19, 192)
        Me.btnAuthorize.Name = "btnAuthorize"
        Me.btnAuthorize.Size = New System.Drawing.Size(75, 23)
        Me.btnAuthorize.TabIndex = 4
        Me.btnAuthorize.Text = "Authorize"
        Me.btnAuthorize.UseVisualStyleBackColor = True
        '
        'txtSiteName
        '
        Me.txtSiteName.Location = New System.Drawing.Point(121, 85)
        Me.txtSiteName.Name = "txtSiteName"
        Me.txtSiteName.Size = New System.Drawing.Size(136, 20)
        Me.txtSiteName.TabIndex = 0
        '
        'lblSiteName
        '
        Me.lblSiteName.AutoSize = True
        Me.lblSiteName.Location = New System.Drawing.Point(56, 88)
        Me.lblSiteName.Name = "lblSiteName"
        Me.lblSiteName.Size = New System.Drawing.Size(59, 13)
        Me.lblSiteName.TabIndex = 24
        Me.lblSiteName.Text = "Site Name:"
        '
        'txtSiteCode
        '
        Me.txtSiteCode.Location = New System.Drawing.Point(121, 111)
        Me.txtSiteCode.Name = "txtSiteCode"
        Me.txtSiteCode.Size = New System.Drawing.Size(136, 20)
        Me.txtSiteCode.TabIndex = 1
        '
        'lblSiteCode
        '
        Me.lblSiteCode.AutoSize = True
        Me.lblSiteCode.Location = New System.Drawing.Point(59, 114)
        Me.lblSiteCode.Name = "lblSiteCode"
        Me.lblSiteCode.Size = New System.Drawing.Size(56, 13)
        Me.lblSiteCode.TabIndex = 22
        Me.lblSiteCode.Text = "Site Code:"
        '
        'frmLicense
        '
        Me.AcceptButton = Me.btnAuthorize
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(270, 227)
        Me.Controls.Add(Me.txtSiteName)
        Me.Controls.Add(Me.lblSiteName)
        Me.Controls.Add(Me.txtSiteCode)
        Me.Controls.Add(Me.lblSiteCode)
        Me.Controls.Add(Me.txtAuthorizationCode2)
        Me.Controls.Add(Me.lblAuthorizationCode2)
        Me.Controls.Add(Me.txtSessionCode)
        Me.Controls.Add(Me.txtServerId)
        Me.Controls.Add(Me.lblSessionCode)
        Me.Controls.Add(Me.lblServerId)
        Me.Controls.Add(Me.txtAuthorizationCode)
        Me.Controls.Add(Me.lblAuthorizationCode)
        Me.Controls.Add(Me.lblLicenseInfo)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnAuthorize)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtAuthorizationCode2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthorizationCode2 As System.Windows.Forms.Label
    Friend WithEvents txtSessionCode As System.Windows.Forms.TextBox
    Friend WithEvents txtServerId As System.Windows.Forms.TextBox
    Friend WithEvents lblSessionCode As System.Windows.Forms.Label
    Friend WithEvents lblServerId As System.Windows.Forms.Label
    Friend WithEvents txtAuthorizationCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthorizationCode As System.Windows.Forms.Label
    Friend WithEvents lblLicenseInfo As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAuthorize As System.Windows.Forms.Button
    Friend WithEvents txtSiteName As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteName As System.Windows.Forms.Label
    Friend WithEvents txtSiteCode As System.Windows.Forms.TextBox
    Friend WithEvents lblSiteCode As System.Windows.Forms.Label
End Class

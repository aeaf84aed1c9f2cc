<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAdvWizard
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lstDevices = New System.Windows.Forms.ListBox
        Me.tbUploadPath = New System.Windows.Forms.TextBox
        Me.btnUploadpath = New System.Windows.Forms.Button
        Me.btnStillspath = New System.Windows.Forms.Button
        Me.tbStillPath = New System.Windows.Forms.TextBox
        Me.FBD = New System.Windows.Forms.FolderBrowserDialog
        Me.lblUploadPath = New System.Windows.Forms.Label
        Me.lblStillsPath = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstFrameSizes = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFriendlyName = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(143, 281)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(234, 281)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 23)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lstDevices
        '
        Me.lstDevices.FormattingEnabled = True
        Me.lstDevices.Location = New System.Drawing.Point(10, 25)
        Me.lstDevices.Name = "lstDevices"
        Me.lstDevices.Size = New System.Drawing.Size(398, 95)
        Me.lstDevices.TabIndex = 3
        '
        'tbUploadPath
        '
        Me.tbUploadPath.Location = New System.Drawing.Point(10, 192)
        Me.tbUploadPath.Name = "tbUploadPath"
        Me.tbUploadPath.Size = New System.Drawing.Size(363, 20)
        Me.tbUploadPath.TabIndex = 6
        '
        'btnUploadpath
        '
        Me.btnUploadpath.Location = New System.Drawing.Point(379, 191)
        Me.btnUploadpath.Name = "btnUploadpath"
        Me.btnUploadpath.Size = New System.Drawing.Size(29, 20)
        Me.btnUploadpath.TabIndex = 7
        Me.btnUploadpath.Text = "..."
        Me.btnUploadpath.UseVisualStyleBackColor = True
        '
        'btnStillspath
        '
        Me.btnStillspath.Location = New System.Drawing.Point(380, 230)
        Me.btnStillspath.Name = "btnStillspath"
        Me.btnStillspath.Size = New System.Drawing.Size(28, 20)
        Me.btnStillspath.TabIndex = 9
        Me.btnStillspath.Text = "..."
        Me.btnStillspath.UseVisualStyleBackColor = True
        '
        'tbStillPath
        '
        Me.tbStillPath.Location = New System.Drawing.Point(10, 231)
        Me.tbStillPath.Name = "tbStillPath"
        Me.tbStillPath.Size = New System.Drawing.Size(363, 20)
        Me.tbStillPath.TabIndex = 8
        '
        'lblUploadPath
        '
        Me.lblUploadPath.AutoSize = True
        Me.lblUploadPath.Location = New System.Drawing.Point(7, 176)
        Me.lblUploadPath.Name = "lblUploadPath"
        Me.lblUploadPath.Size = New System.Drawing.Size(122, 13)
        Me.lblUploadPath.TabIndex = 10
        Me.lblUploadPath.Text = "Folder for files to upload:"
        '
        'lblStillsPath
        '
        Me.lblStillsPath.AutoSize = True
        Me.lblStillsPath.Location = New System.Drawing.Point(7, 215)
        Me.lblStillsPath.Name = "lblStillsPath"
        Me.lblStillsPath.Size = New System.Drawing.Size(105, 13)
        Me.lblStillsPath.TabIndex = 11
        Me.lblStillsPath.Text = "Folder for video stills:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Use this video device:"
        '
        'lstFrameSizes
        '
        Me.lstFrameSizes.DisplayMember = "Name"
        Me.lstFrameSizes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstFrameSizes.FormattingEnabled = True
        Me.lstFrameSizes.Location = New System.Drawing.Point(162, 126)
        Me.lstFrameSizes.Name = "lstFrameSizes"
        Me.lstFrameSizes.Size = New System.Drawing.Size(127, 21)
        Me.lstFrameSizes.TabIndex = 34
        Me.lstFrameSizes.ValueMember = "Name"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 129)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(149, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Maximum captured frame size:"
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Enabled = False
        Me.btnApply.Location = New System.Drawing.Point(325, 281)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(85, 23)
        Me.btnApply.TabIndex = 35
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 156)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Friendly name:"
        '
        'txtFriendlyName
        '
        Me.txtFriendlyName.Location = New System.Drawing.Point(162, 153)
        Me.txtFriendlyName.Name = "txtFriendlyName"
        Me.txtFriendlyName.Size = New System.Drawing.Size(246, 20)
        Me.txtFriendlyName.TabIndex = 37
        '
        'FrmAdvWizard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 316)
        Me.Controls.Add(Me.txtFriendlyName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.lstFrameSizes)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStillsPath)
        Me.Controls.Add(Me.lblUploadPath)
        Me.Controls.Add(Me.btnStillspath)
        Me.Controls.Add(Me.tbStillPath)
        Me.Controls.Add(Me.btnUploadpath)
        Me.Controls.Add(Me.tbUploadPath)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lstDevices)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAdvWizard"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Video Setup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstDevices As System.Windows.Forms.ListBox
    Friend WithEvents tbUploadPath As System.Windows.Forms.TextBox
    Friend WithEvents btnUploadpath As System.Windows.Forms.Button
    Friend WithEvents btnStillspath As System.Windows.Forms.Button
    Friend WithEvents tbStillPath As System.Windows.Forms.TextBox
    Friend WithEvents FBD As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents lblUploadPath As System.Windows.Forms.Label
    Friend WithEvents lblStillsPath As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents lstFrameSizes As System.Windows.Forms.ComboBox
    Private WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFriendlyName As System.Windows.Forms.TextBox

End Class

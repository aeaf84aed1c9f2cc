<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlVideoCapture
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlVideoPreview = New System.Windows.Forms.Panel
        Me.btnStartStop = New System.Windows.Forms.Button
        Me.btnGrabRemStill = New System.Windows.Forms.Button
        Me.txtNumStills = New System.Windows.Forms.NumericUpDown
        Me.radFastVideo = New System.Windows.Forms.RadioButton
        Me.radLargeStill = New System.Windows.Forms.RadioButton
        Me.lblMode = New System.Windows.Forms.Label
        Me.lblVideoDevice = New System.Windows.Forms.Label
        Me.lstRemoteVideoDevices = New System.Windows.Forms.ComboBox
        Me.lstRemoteVideoInputs = New System.Windows.Forms.ComboBox
        Me.lblVideoInput = New System.Windows.Forms.Label
        CType(Me.txtNumStills, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlVideoPreview
        '
        Me.pnlVideoPreview.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlVideoPreview.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlVideoPreview.BackColor = System.Drawing.Color.Transparent
        Me.pnlVideoPreview.Location = New System.Drawing.Point(21, 89)
        Me.pnlVideoPreview.Name = "pnlVideoPreview"
        Me.pnlVideoPreview.Size = New System.Drawing.Size(340, 370)
        Me.pnlVideoPreview.TabIndex = 6
        '
        'btnStartStop
        '
        Me.btnStartStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStartStop.Location = New System.Drawing.Point(227, 465)
        Me.btnStartStop.Name = "btnStartStop"
        Me.btnStartStop.Size = New System.Drawing.Size(134, 36)
        Me.btnStartStop.TabIndex = 0
        Me.btnStartStop.Text = "Start Video"
        Me.btnStartStop.UseVisualStyleBackColor = True
        '
        'btnGrabRemStill
        '
        Me.btnGrabRemStill.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnGrabRemStill.Location = New System.Drawing.Point(76, 465)
        Me.btnGrabRemStill.Name = "btnGrabRemStill"
        Me.btnGrabRemStill.Size = New System.Drawing.Size(134, 36)
        Me.btnGrabRemStill.TabIndex = 5
        Me.btnGrabRemStill.Text = "Capture Frames"
        Me.btnGrabRemStill.UseVisualStyleBackColor = True
        '
        'txtNumStills
        '
        Me.txtNumStills.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNumStills.Location = New System.Drawing.Point(21, 475)
        Me.txtNumStills.Maximum = New Decimal(New Integer() {15, 0, 0, 0})
        Me.txtNumStills.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumStills.Name = "txtNumStills"
        Me.txtNumStills.Size = New System.Drawing.Size(32, 20)
        Me.txtNumStills.TabIndex = 4
        Me.txtNumStills.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'radFastVideo
        '
        Me.radFastVideo.Appearance = System.Windows.Forms.Appearance.Button
        Me.radFastVideo.Location = New System.Drawing.Point(60, 60)
        Me.radFastVideo.Name = "radFastVideo"
        Me.radFastVideo.Size = New System.Drawing.Size(110, 24)
        Me.radFastVideo.TabIndex = 2
        Me.radFastVideo.TabStop = True
        Me.radFastVideo.Text = "Fast Video"
        Me.radFastVideo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radFastVideo.UseVisualStyleBackColor = True
        Me.radFastVideo.Visible = False
        '
        'radLargeStill
        '
        Me.radLargeStill.Appearance = System.Windows.Forms.Appearance.Button
        Me.radLargeStill.Location = New System.Drawing.Point(170, 61)
        Me.radLargeStill.Name = "radLargeStill"
        Me.radLargeStill.Size = New System.Drawing.Size(110, 23)
        Me.radLargeStill.TabIndex = 3
        Me.radLargeStill.TabStop = True
        Me.radLargeStill.Text = "Large Still Frame"
        Me.radLargeStill.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.radLargeStill.UseVisualStyleBackColor = True
        Me.radLargeStill.Visible = False
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Location = New System.Drawing.Point(17, 66)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(37, 13)
        Me.lblMode.TabIndex = 1
        Me.lblMode.Text = "Mode:"
        Me.lblMode.Visible = False
        '
        'lblVideoDevice
        '
        Me.lblVideoDevice.AutoSize = True
        Me.lblVideoDevice.Location = New System.Drawing.Point(17, 9)
        Me.lblVideoDevice.Name = "lblVideoDevice"
        Me.lblVideoDevice.Size = New System.Drawing.Size(111, 13)
        Me.lblVideoDevice.TabIndex = 7
        Me.lblVideoDevice.Text = "Remote video device:"
        '
        'lstRemoteVideoDevices
        '
        Me.lstRemoteVideoDevices.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRemoteVideoDevices.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRemoteVideoDevices.FormattingEnabled = True
        Me.lstRemoteVideoDevices.Location = New System.Drawing.Point(139, 6)
        Me.lstRemoteVideoDevices.Name = "lstRemoteVideoDevices"
        Me.lstRemoteVideoDevices.Size = New System.Drawing.Size(222, 21)
        Me.lstRemoteVideoDevices.TabIndex = 8
        '
        'lstRemoteVideoInputs
        '
        Me.lstRemoteVideoInputs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRemoteVideoInputs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lstRemoteVideoInputs.FormattingEnabled = True
        Me.lstRemoteVideoInputs.Location = New System.Drawing.Point(139, 33)
        Me.lstRemoteVideoInputs.Name = "lstRemoteVideoInputs"
        Me.lstRemoteVideoInputs.Size = New System.Drawing.Size(222, 21)
        Me.lstRemoteVideoInputs.TabIndex = 10
        '
        'lblVideoInput
        '
        Me.lblVideoInput.AutoSize = True
        Me.lblVideoInput.Location = New System.Drawing.Point(17, 36)
        Me.lblVideoInput.Name = "lblVideoInput"
        Me.lblVideoInput.Size = New System.Drawing.Size(102, 13)
        Me.lblVideoInput.TabIndex = 9
        Me.lblVideoInput.Text = "Remote video input:"
        '
        'CtrlVideoCapture
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.lstRemoteVideoInputs)
        Me.Controls.Add(Me.lblVideoInput)
        Me.Controls.Add(Me.lstRemoteVideoDevices)
        Me.Controls.Add(Me.lblVideoDevice)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.radLargeStill)
        Me.Controls.Add(Me.radFastVideo)
        Me.Controls.Add(Me.btnStartStop)
        Me.Controls.Add(Me.btnGrabRemStill)
        Me.Controls.Add(Me.txtNumStills)
        Me.Controls.Add(Me.pnlVideoPreview)
        Me.Name = "CtrlVideoCapture"
        Me.Size = New System.Drawing.Size(380, 513)
        CType(Me.txtNumStills, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlVideoPreview As System.Windows.Forms.Panel
    Friend WithEvents btnStartStop As System.Windows.Forms.Button
    Friend WithEvents btnGrabRemStill As System.Windows.Forms.Button
    Friend WithEvents txtNumStills As System.Windows.Forms.NumericUpDown
    Friend WithEvents radFastVideo As System.Windows.Forms.RadioButton
    Friend WithEvents radLargeStill As System.Windows.Forms.RadioButton
    Friend WithEvents lblMode As System.Windows.Forms.Label
    Friend WithEvents lblVideoDevice As System.Windows.Forms.Label
    Friend WithEvents lstRemoteVideoDevices As System.Windows.Forms.ComboBox
    Friend WithEvents lstRemoteVideoInputs As System.Windows.Forms.ComboBox
    Friend WithEvents lblVideoInput As System.Windows.Forms.Label

End Class

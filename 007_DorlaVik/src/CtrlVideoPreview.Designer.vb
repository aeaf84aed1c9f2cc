<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlVideoPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CtrlVideoPreview))
        Me.lblVideoStatus = New System.Windows.Forms.Label
        Me.radRemoteView = New System.Windows.Forms.RadioButton
        Me.radSelfView = New System.Windows.Forms.RadioButton
        Me.sbQuality = New System.Windows.Forms.HScrollBar
        Me.lblBetterMotion = New System.Windows.Forms.Label
        Me.lblBetterQuality = New System.Windows.Forms.Label
        Me.picVideo = New System.Windows.Forms.PictureBox
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVideoStatus
        '
        Me.lblVideoStatus.AccessibleDescription = Nothing
        Me.lblVideoStatus.AccessibleName = Nothing
        resources.ApplyResources(Me.lblVideoStatus, "lblVideoStatus")
        Me.lblVideoStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblVideoStatus.Name = "lblVideoStatus"
        '
        'radRemoteView
        '
        Me.radRemoteView.AccessibleDescription = Nothing
        Me.radRemoteView.AccessibleName = Nothing
        resources.ApplyResources(Me.radRemoteView, "radRemoteView")
        Me.radRemoteView.BackgroundImage = Nothing
        Me.radRemoteView.Font = Nothing
        Me.radRemoteView.Name = "radRemoteView"
        Me.radRemoteView.TabStop = True
        Me.radRemoteView.UseVisualStyleBackColor = True
        '
        'radSelfView
        '
        Me.radSelfView.AccessibleDescription = Nothing
        Me.radSelfView.AccessibleName = Nothing
        resources.ApplyResources(Me.radSelfView, "radSelfView")
        Me.radSelfView.BackgroundImage = Nothing
        Me.radSelfView.Font = Nothing
        Me.radSelfView.Name = "radSelfView"
        Me.radSelfView.TabStop = True
        Me.radSelfView.UseVisualStyleBackColor = True
        '
        'sbQuality
        '
        Me.sbQuality.AccessibleDescription = Nothing
        Me.sbQuality.AccessibleName = Nothing
        resources.ApplyResources(Me.sbQuality, "sbQuality")
        Me.sbQuality.BackgroundImage = Nothing
        Me.sbQuality.Font = Nothing
        Me.sbQuality.LargeChange = 1
        Me.sbQuality.Maximum = 2
        Me.sbQuality.Minimum = -2
        Me.sbQuality.Name = "sbQuality"
        '
        'lblBetterMotion
        '
        Me.lblBetterMotion.AccessibleDescription = Nothing
        Me.lblBetterMotion.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBetterMotion, "lblBetterMotion")
        Me.lblBetterMotion.Font = Nothing
        Me.lblBetterMotion.Name = "lblBetterMotion"
        '
        'lblBetterQuality
        '
        Me.lblBetterQuality.AccessibleDescription = Nothing
        Me.lblBetterQuality.AccessibleName = Nothing
        resources.ApplyResources(Me.lblBetterQuality, "lblBetterQuality")
        Me.lblBetterQuality.Font = Nothing
        Me.lblBetterQuality.Name = "lblBetterQuality"
        '
        'picVideo
        '
        Me.picVideo.AccessibleDescription = Nothing
        Me.picVideo.AccessibleName = Nothing
        resources.ApplyResources(Me.picVideo, "picVideo")
        Me.picVideo.BackColor = System.Drawing.Color.DarkGray
        Me.picVideo.BackgroundImage = Nothing
        Me.picVideo.Font = Nothing
        Me.picVideo.ImageLocation = Nothing
        Me.picVideo.Name = "picVideo"
        Me.picVideo.TabStop = False
        '
        'CtrlVideoPreview
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.lblBetterQuality)
        Me.Controls.Add(Me.lblBetterMotion)
        Me.Controls.Add(Me.sbQuality)
        Me.Controls.Add(Me.radSelfView)
        Me.Controls.Add(Me.radRemoteView)
        Me.Controls.Add(Me.lblVideoStatus)
        Me.Controls.Add(Me.picVideo)
        Me.Font = Nothing
        Me.Name = "CtrlVideoPreview"
        CType(Me.picVideo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents picVideo As System.Windows.Forms.PictureBox
    Friend WithEvents lblVideoStatus As System.Windows.Forms.Label
    Friend WithEvents radRemoteView As System.Windows.Forms.RadioButton
    Friend WithEvents radSelfView As System.Windows.Forms.RadioButton
    Friend WithEvents sbQuality As System.Windows.Forms.HScrollBar
    Friend WithEvents lblBetterMotion As System.Windows.Forms.Label
    Friend WithEvents lblBetterQuality As System.Windows.Forms.Label

End Class

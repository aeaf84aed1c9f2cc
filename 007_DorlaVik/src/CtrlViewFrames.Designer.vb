<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlViewFrames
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.flpThumbnails = New System.Windows.Forms.FlowLayoutPanel
        Me.picPreview = New System.Windows.Forms.PictureBox
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.lblInfo = New System.Windows.Forms.Label
        Me.btnApply = New System.Windows.Forms.Button
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'flpThumbnails
        '
        Me.flpThumbnails.AutoScroll = True
        Me.flpThumbnails.Dock = System.Windows.Forms.DockStyle.Top
        Me.flpThumbnails.Location = New System.Drawing.Point(0, 0)
        Me.flpThumbnails.Name = "flpThumbnails"
        Me.flpThumbnails.Size = New System.Drawing.Size(380, 200)
        Me.flpThumbnails.TabIndex = 0
        '
        'picPreview
        '
        Me.picPreview.BackColor = System.Drawing.Color.DarkGray
        Me.picPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picPreview.Location = New System.Drawing.Point(0, 200)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(380, 273)
        Me.picPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picPreview.TabIndex = 1
        Me.picPreview.TabStop = False
        '
        'pnlButtons
        '
        Me.pnlButtons.Controls.Add(Me.lblInfo)
        Me.pnlButtons.Controls.Add(Me.btnApply)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButtons.Location = New System.Drawing.Point(0, 473)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(380, 40)
        Me.pnlButtons.TabIndex = 2
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfo.Location = New System.Drawing.Point(3, 4)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(234, 32)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Mark each frame Accept (upload) or Delete, then Apply."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(243, 2)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(134, 36)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'CtrlViewFrames
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picPreview)
        Me.Controls.Add(Me.flpThumbnails)
        Me.Controls.Add(Me.pnlButtons)
        Me.Name = "CtrlViewFrames"
        Me.Size = New System.Drawing.Size(380, 513)
        CType(Me.picPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flpThumbnails As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picPreview As System.Windows.Forms.PictureBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents btnApply As System.Windows.Forms.Button
End Class

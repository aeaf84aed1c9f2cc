<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMDI
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents mMain As System.Windows.Forms.MainMenu

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents ssMain As System.Windows.Forms.StatusStrip
    Friend WithEvents tspbMain As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TSBManager As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBVidSet As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBLogo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsslStaus As System.Windows.Forms.ToolStripStatusLabel
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMDI))
        Me.mMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tsbConnect = New System.Windows.Forms.ToolStripButton
        Me.TSBManager = New System.Windows.Forms.ToolStripButton
        Me.TSBVidSet = New System.Windows.Forms.ToolStripButton
        Me.TSBLogo = New System.Windows.Forms.ToolStripButton
        Me.ssMain = New System.Windows.Forms.StatusStrip
        Me.tspbMain = New System.Windows.Forms.ToolStripProgressBar
        Me.tsslStaus = New System.Windows.Forms.ToolStripStatusLabel
        Me.tsMain.SuspendLayout()
        Me.ssMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tsMain
        '
        Me.tsMain.AutoSize = False
        Me.tsMain.ImageScalingSize = New System.Drawing.Size(64, 64)
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbConnect, Me.TSBManager, Me.TSBVidSet, Me.TSBLogo})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(836, 69)
        Me.tsMain.TabIndex = 2
        '
        'tsbConnect
        '
        Me.tsbConnect.BackColor = System.Drawing.SystemColors.Control
        Me.tsbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConnect.Image = CType(resources.GetObject("tsbConnect.Image"), System.Drawing.Image)
        Me.tsbConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConnect.Name = "tsbConnect"
        Me.tsbConnect.Size = New System.Drawing.Size(23, 66)
        Me.tsbConnect.Text = "Connect"
        Me.tsbConnect.ToolTipText = "Connect"
        '
        'TSBManager
        '
        Me.TSBManager.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBManager.Image = CType(resources.GetObject("TSBManager.Image"), System.Drawing.Image)
        Me.TSBManager.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBManager.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBManager.Name = "TSBManager"
        Me.TSBManager.Size = New System.Drawing.Size(23, 66)
        Me.TSBManager.Text = "Launch Second Opinion Document Manager"
        '
        'TSBVidSet
        '
        Me.TSBVidSet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBVidSet.Image = CType(resources.GetObject("TSBVidSet.Image"), System.Drawing.Image)
        Me.TSBVidSet.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBVidSet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBVidSet.Name = "TSBVidSet"
        Me.TSBVidSet.Size = New System.Drawing.Size(23, 66)
        Me.TSBVidSet.Text = "Configure Audio and Video"
        '
        'TSBLogo
        '
        Me.TSBLogo.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TSBLogo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBLogo.Image = CType(resources.GetObject("TSBLogo.Image"), System.Drawing.Image)
        Me.TSBLogo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TSBLogo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBLogo.Name = "TSBLogo"
        Me.TSBLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TSBLogo.Size = New System.Drawing.Size(23, 66)
        Me.TSBLogo.Text = "MivoZo Logo"
        Me.TSBLogo.Visible = False
        '
        'ssMain
        '
        Me.ssMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tspbMain, Me.tsslStaus})
        Me.ssMain.Location = New System.Drawing.Point(0, 556)
        Me.ssMain.Name = "ssMain"
        Me.ssMain.Size = New System.Drawing.Size(836, 22)
        Me.ssMain.TabIndex = 6
        '
        'tspbMain
        '
        Me.tspbMain.Name = "tspbMain"
        Me.tspbMain.Size = New System.Drawing.Size(100, 16)
        '
        'tsslStaus
        '
        Me.tsslStaus.Name = "tsslStaus"
        Me.tsslStaus.Size = New System.Drawing.Size(0, 17)
        '
        'frmMDI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(836, 578)
        Me.Controls.Add(Me.ssMain)
        Me.Controls.Add(Me.tsMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Menu = Me.mMain
        Me.Name = "frmMDI"
        Me.Text = "Server Site:"
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ssMain.ResumeLayout(False)
        Me.ssMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

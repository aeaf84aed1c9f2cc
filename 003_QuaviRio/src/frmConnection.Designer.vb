Partial Class frmConnection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents lvPatients As System.Windows.Forms.ListView
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chConnectTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents gbUsers As System.Windows.Forms.GroupBox
    Friend WithEvents cmFolder As System.Windows.Forms.ContextMenu
    Friend WithEvents miVidConf As System.Windows.Forms.MenuItem
    Friend WithEvents miVital As System.Windows.Forms.MenuItem
    Friend WithEvents chInMediaSession As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ts As System.Windows.Forms.ToolStrip
    Friend WithEvents TSBVideo As System.Windows.Forms.ToolStripButton
    Friend WithEvents TSBVitals As System.Windows.Forms.ToolStripButton
    Friend WithEvents chData As System.Windows.Forms.ColumnHeader
    Friend WithEvents TSBDownLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents miEditLimits As System.Windows.Forms.MenuItem
    Friend WithEvents chConnSpeed As System.Windows.Forms.ColumnHeader
    Friend WithEvents TSBAudio As System.Windows.Forms.ToolStripButton
    Friend WithEvents miAudConf As System.Windows.Forms.MenuItem
    Friend WithEvents TSBHungUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents miHungUp As System.Windows.Forms.MenuItem
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents miConnectionDetails As System.Windows.Forms.MenuItem
    Friend WithEvents miReassignPatient As System.Windows.Forms.MenuItem
    Friend WithEvents chInEcgSession As System.Windows.Forms.ColumnHeader
    Friend WithEvents chComputerName As System.Windows.Forms.ColumnHeader
    Friend WithEvents TSBStethoscope As System.Windows.Forms.ToolStripButton
    Friend WithEvents miStethoscope As System.Windows.Forms.MenuItem
    Friend WithEvents chInStethSession As System.Windows.Forms.ColumnHeader
    Friend WithEvents miStartMeeting As System.Windows.Forms.MenuItem
    Friend WithEvents TSBVidConf As System.Windows.Forms.ToolStripButton
    Friend WithEvents chSiteName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chVisibleId As System.Windows.Forms.ColumnHeader
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnection))
        Me.lvPatients = New System.Windows.Forms.ListView
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chVisibleId = New System.Windows.Forms.ColumnHeader
        Me.chConnectTime = New System.Windows.Forms.ColumnHeader()
        Me.chInMediaSession = New System.Windows.Forms.ColumnHeader
        Me.chInEcgSession = New System.Windows.Forms.ColumnHeader
        Me.chInStethSession = New System.Windows.Forms.ColumnHeader
        Me.chData = New System.Windows.Forms.ColumnHeader
        Me.chConnSpeed = New System.Windows.Forms.ColumnHeader
        Me.chComputerName = New System.Windows.Forms.ColumnHeader
        Me.chSiteName = New System.Windows.Forms.ColumnHeader
        Me.gbUsers = New System.Windows.Forms.GroupBox
        Me.cmFolder = New System.Windows.Forms.ContextMenu
        Me.miHungUp = New System.Windows.Forms.MenuItem
        Me.miStartMeeting = New System.Windows.Forms.MenuItem
        Me.miVidConf = New System.Windows.Forms.MenuItem
        Me.miAudConf = New System.Windows.Forms.MenuItem
        Me.miVital = New System.Windows.Forms.MenuItem
        Me.miStethoscope = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.miEditLimits = New System.Windows.Forms.MenuItem
        Me.miConnectionDetails = New System.Windows.Forms.MenuItem
        Me.miReassignPatient = New System.Windows.Forms.MenuItem
        Me.ts = New System.Windows.Forms.ToolStrip
        Me.TSBVidConf = New System.Windows.Forms.ToolStripButton
        Me.TSBVideo = New System.Windows.Forms.ToolStripButton
        Me.TSBAudio = New System.Windows.Forms.ToolStripButton
        Me.TSBVitals = New System.Windows.Forms.ToolStripButton
        Me.TSBStethoscope = New System.Windows.Forms.ToolStripButton
        Me.TSBDownLoad = New System.Windows.Forms.ToolStripButton
        Me.TSBHungUp = New System.Windows.Forms.ToolStripButton
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me.components)
        Me.gbUsers.SuspendLayout()
        Me.ts.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvPatients
        '
        Me.lvPatients.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chName, Me.chVisibleId, Me.chConnectTime, Me.chInMediaSession, Me.chInEcgSession, Me.chInStethSession, Me.chData, Me.chConnSpeed, Me.chComputerName, Me.chSiteName})
        Me.lvPatients.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvPatients.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvPatients.FullRowSelect = True
        Me.lvPatients.GridLines = True
        Me.lvPatients.HideSelection = False
        Me.lvPatients.Location = New System.Drawing.Point(3, 16)
        Me.lvPatients.MultiSelect = False
        Me.lvPatients.Name = "lvPatients"
        Me.lvPatients.Size = New System.Drawing.Size(1101, 348)
        Me.lvPatients.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvPatients.TabIndex = 4
        Me.lvPatients.UseCompatibleStateImageBehavior = False
        Me.lvPatients.View = System.Windows.Forms.View.Details
        '
        'chName
        '
        Me.chName.Text = "Patient Name"
        Me.chName.Width = 198
        '
        'chVisibleId
        '
        Me.chVisibleId.Text = "ID"
        Me.chVisibleId.Width = 97
        '
        'chConnectTime
        '
        Me.chConnectTime.DisplayIndex = 3
        Me.chConnectTime.Text = "Connected"
        Me.chConnectTime.Width = 90
        '
        'chInMediaSession
        '
        Me.chInMediaSession.DisplayIndex = 4
        Me.chInMediaSession.Text = "AV Session"
        Me.chInMediaSession.Width = 85
        '
        'chInEcgSession
        '
        Me.chInEcgSession.DisplayIndex = 5
        Me.chInEcgSession.Text = "ECG Session"
        Me.chInEcgSession.Width = 95
        '
        'chInStethSession
        '
        Me.chInStethSession.DisplayIndex = 6
        Me.chInStethSession.Text = "Stethoscope"
        Me.chInStethSession.Width = 91
        '
        'chData
        '
        Me.chData.DisplayIndex = 7
        Me.chData.Text = "Data"
        Me.chData.Width = 113
        '
        'chConnSpeed
        '
        Me.chConnSpeed.DisplayIndex = 8
        Me.chConnSpeed.Text = "Connection Speed"
        Me.chConnSpeed.Width = 132
        '
        'chComputerName
        '
        Me.chComputerName.DisplayIndex = 9
        Me.chComputerName.Text = "Home Unit"
        Me.chComputerName.Width = 96
        '
        'chSiteName
        '
        Me.chSiteName.DisplayIndex = 2
        Me.chSiteName.Text = "Site"
        Me.chSiteName.Width = 98
        '
        'GBUsers
        '
        Me.gbUsers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gbUsers.Controls.Add(Me.lvPatients)
        Me.gbUsers.Location = New System.Drawing.Point(8, 49)
        Me.gbUsers.Name = "gbUsers"
        Me.gbUsers.Size = New System.Drawing.Size(1107, 367)
        Me.gbUsers.TabIndex = 3
        Me.gbUsers.TabStop = False
        Me.gbUsers.Text = "Active Users"
        '
        'cmFolder
        '
        Me.cmFolder.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.miHungUp, Me.miStartMeeting, Me.miVidConf, Me.miAudConf, Me.miVital, Me.miStethoscope, Me.MenuItem1, Me.miEditLimits, Me.miConnectionDetails, Me.miReassignPatient})
        '
        'miHungUp
        '
        Me.miHungUp.Index = 0
        Me.miHungUp.Text = "Disconnect Patient"
        '
        'miStartMeeting
        '
        Me.miStartMeeting.Index = 1
        Me.miStartMeeting.Text = "Start Meeting"
        '
        'miVidConf
        '
        Me.miVidConf.Index = 2
        Me.miVidConf.Text = "Video Conference"
        '
        'miAudConf
        '
        Me.miAudConf.Index = 3
        Me.miAudConf.Text = "Audio Conference"
        '
        'miVital
        '
        Me.miVital.Index = 4
        Me.miVital.Text = "Vital"
        '
        'miStethoscope
        '
        Me.miStethoscope.Index = 5
        Me.miStethoscope.Text = "Stethoscope"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 6
        Me.MenuItem1.Text = "Call"
        Me.MenuItem1.Visible = False
        '
        'miEditLimits
        '
        Me.miEditLimits.Index = 7
        Me.miEditLimits.Text = "Edit Limits"
        '
        'miConnectionDetails
        '
        Me.miConnectionDetails.Index = 8
        Me.miConnectionDetails.Text = "Connection Details"
        '
        'miReassignPatient
        '
        Me.miReassignPatient.Index = 9
        Me.miReassignPatient.Text = "Reassign Patient..."
        '
        'ts
        '
        Me.ts.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TSBVidConf, Me.TSBVideo, Me.TSBAudio, Me.TSBVitals, Me.TSBStethoscope, Me.TSBDownLoad, Me.TSBHungUp})
        Me.ts.Location = New System.Drawing.Point(0, 0)
        Me.ts.Name = "ts"
        Me.ts.Size = New System.Drawing.Size(1131, 39)
        Me.ts.TabIndex = 4
        Me.ts.Text = "Tools"
        '
        'TSBVidConf
        '
        Me.TSBVidConf.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBVidConf.Enabled = False
        Me.TSBVidConf.Image = CType(resources.GetObject("TSBVidConf.Image"), System.Drawing.Image)
        Me.TSBVidConf.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBVidConf.Name = "TSBVidConf"
        Me.TSBVidConf.Size = New System.Drawing.Size(36, 36)
        Me.TSBVidConf.Text = "Start Meeting"
        '
        'TSBVideo
        '
        Me.TSBVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBVideo.Enabled = False
        Me.TSBVideo.Image = CType(resources.GetObject("TSBVideo.Image"), System.Drawing.Image)
        Me.TSBVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBVideo.Name = "TSBVideo"
        Me.TSBVideo.Size = New System.Drawing.Size(36, 36)
        Me.TSBVideo.Text = "Video"
        '
        'TSBAudio
        '
        Me.TSBAudio.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBAudio.Enabled = False
        Me.TSBAudio.Image = CType(resources.GetObject("TSBAudio.Image"), System.Drawing.Image)
        Me.TSBAudio.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBAudio.Name = "TSBAudio"
        Me.TSBAudio.Size = New System.Drawing.Size(36, 36)
        Me.TSBAudio.Text = "Audio"
        '
        'TSBVitals
        '
        Me.TSBVitals.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBVitals.Enabled = False
        Me.TSBVitals.Image = CType(resources.GetObject("TSBVitals.Image"), System.Drawing.Image)
        Me.TSBVitals.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBVitals.Name = "TSBVitals"
        Me.TSBVitals.Size = New System.Drawing.Size(36, 36)
        Me.TSBVitals.Text = "Vitals"
        '
        'TSBStethoscope
        '
        Me.TSBStethoscope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBStethoscope.Enabled = False
        Me.TSBStethoscope.Image = CType(resources.GetObject("TSBStethoscope.Image"), System.Drawing.Image)
        Me.TSBStethoscope.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBStethoscope.Name = "TSBStethoscope"
        Me.TSBStethoscope.Size = New System.Drawing.Size(36, 36)
        Me.TSBStethoscope.Text = "Stethoscope"
        '
        'TSBDownLoad
        '
        Me.TSBDownLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBDownLoad.Enabled = False
        Me.TSBDownLoad.Image = CType(resources.GetObject("TSBDownLoad.Image"), System.Drawing.Image)
        Me.TSBDownLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBDownLoad.Name = "TSBDownLoad"
        Me.TSBDownLoad.Size = New System.Drawing.Size(36, 36)
        Me.TSBDownLoad.Text = "Download"
        '
        'TSBHungUp
        '
        Me.TSBHungUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TSBHungUp.Enabled = False
        Me.TSBHungUp.Image = CType(resources.GetObject("TSBHungUp.Image"), System.Drawing.Image)
        Me.TSBHungUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TSBHungUp.Name = "TSBHungUp"
        Me.TSBHungUp.Size = New System.Drawing.Size(36, 36)
        Me.TSBHungUp.Text = "Hang Up"
        '
        'RefreshTimer
        '
        Me.RefreshTimer.Enabled = True
        Me.RefreshTimer.Interval = 300000
        '
        'frmConnection
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1131, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.ts)
        Me.Controls.Add(Me.gbUsers)
        Me.KeyPreview = True
        Me.Name = "frmConnection"
        Me.Text = "Patients"
        Me.gbUsers.ResumeLayout(False)
        Me.ts.ResumeLayout(False)
        Me.ts.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

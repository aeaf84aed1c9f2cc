<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorNetwork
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lvStatistics = New System.Windows.Forms.ListView()
        Me.colAdapter = New System.Windows.Forms.ColumnHeader()
        Me.colSend = New System.Windows.Forms.ColumnHeader()
        Me.colReceive = New System.Windows.Forms.ColumnHeader()
        Me.colPeakSend = New System.Windows.Forms.ColumnHeader()
        Me.colPeakReceive = New System.Windows.Forms.ColumnHeader()
        Me.lblClients = New System.Windows.Forms.Label()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lvStatistics
        '
        Me.lvStatistics.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colAdapter, Me.colSend, Me.colReceive, Me.colPeakSend, Me.colPeakReceive})
        Me.lvStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvStatistics.FullRowSelect = True
        Me.lvStatistics.Name = "lvStatistics"
        Me.lvStatistics.TabIndex = 0
        Me.lvStatistics.View = System.Windows.Forms.View.Details
        '
        'colAdapter
        '
        Me.colAdapter.Text = "Adapter"
        Me.colAdapter.Width = 120
        '
        'colSend
        '
        Me.colSend.Text = "Sent B/s"
        Me.colSend.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSend.Width = 100
        '
        'colReceive
        '
        Me.colReceive.Text = "Received B/s"
        Me.colReceive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colReceive.Width = 100
        '
        'colPeakSend
        '
        Me.colPeakSend.Text = "Peak sent B/s"
        Me.colPeakSend.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPeakSend.Width = 100
        '
        'colPeakReceive
        '
        Me.colPeakReceive.Text = "Peak received B/s"
        Me.colPeakReceive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPeakReceive.Width = 110
        '
        'lblClients
        '
        Me.lblClients.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblClients.Name = "lblClients"
        Me.lblClients.Size = New System.Drawing.Size(560, 22)
        Me.lblClients.TabIndex = 1
        Me.lblClients.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrRefresh
        '
        Me.tmrRefresh.Interval = 1000
        '
        'MonitorNetwork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 200)
        Me.Controls.Add(Me.lvStatistics)
        Me.Controls.Add(Me.lblClients)
        Me.Name = "MonitorNetwork"
        Me.Text = "Network Monitor"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvStatistics As System.Windows.Forms.ListView
    Friend WithEvents colAdapter As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSend As System.Windows.Forms.ColumnHeader
    Friend WithEvents colReceive As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPeakSend As System.Windows.Forms.ColumnHeader
    Friend WithEvents colPeakReceive As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblClients As System.Windows.Forms.Label
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
End Class

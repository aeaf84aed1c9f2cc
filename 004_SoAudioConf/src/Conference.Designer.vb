<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Conference
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                Shutdown()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Conference))
        Me.waveIn = New AxVCProX.AxvcproWaveInDeviceX
        Me.AxvcproWaveInDeviceX1 = New AxVCProX.AxvcproWaveInDeviceX
        Me.Gate = New AxVCProX.AxvcproMediaGateX
        Me.AxvcproWaveInDeviceX2 = New AxVCProX.AxvcproWaveInDeviceX
        CType(Me.waveIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxvcproWaveInDeviceX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxvcproWaveInDeviceX2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'waveIn
        '
        Me.waveIn.Enabled = True
        Me.waveIn.Location = New System.Drawing.Point(39, -105)
        Me.waveIn.Name = "waveIn"
        Me.waveIn.OcxState = CType(resources.GetObject("waveIn.OcxState"), System.Windows.Forms.AxHost.State)
        Me.waveIn.Size = New System.Drawing.Size(57, 61)
        Me.waveIn.TabIndex = 14
        Me.waveIn.Visible = False
        '
        'AxvcproWaveInDeviceX1
        '
        Me.AxvcproWaveInDeviceX1.Enabled = True
        Me.AxvcproWaveInDeviceX1.Location = New System.Drawing.Point(22, -116)
        Me.AxvcproWaveInDeviceX1.Name = "AxvcproWaveInDeviceX1"
        Me.AxvcproWaveInDeviceX1.OcxState = CType(resources.GetObject("AxvcproWaveInDeviceX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxvcproWaveInDeviceX1.Size = New System.Drawing.Size(57, 48)
        Me.AxvcproWaveInDeviceX1.TabIndex = 16
        Me.AxvcproWaveInDeviceX1.Visible = False
        '
        'Gate
        '
        Me.Gate.Enabled = True
        Me.Gate.Location = New System.Drawing.Point(3, 3)
        Me.Gate.Name = "Gate"
        Me.Gate.OcxState = CType(resources.GetObject("Gate.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Gate.Size = New System.Drawing.Size(256, 178)
        Me.Gate.TabIndex = 17
        Me.Gate.Visible = False
        '
        'AxvcproWaveInDeviceX2
        '
        Me.AxvcproWaveInDeviceX2.Enabled = True
        Me.AxvcproWaveInDeviceX2.Location = New System.Drawing.Point(265, 3)
        Me.AxvcproWaveInDeviceX2.Name = "AxvcproWaveInDeviceX2"
        Me.AxvcproWaveInDeviceX2.OcxState = CType(resources.GetObject("AxvcproWaveInDeviceX2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxvcproWaveInDeviceX2.Size = New System.Drawing.Size(210, 88)
        Me.AxvcproWaveInDeviceX2.TabIndex = 18
        Me.AxvcproWaveInDeviceX2.Visible = False
        '
        'Conference
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Gate)
        Me.Controls.Add(Me.AxvcproWaveInDeviceX2)
        Me.Controls.Add(Me.AxvcproWaveInDeviceX1)
        Me.Controls.Add(Me.waveIn)
        Me.Name = "Conference"
        Me.Size = New System.Drawing.Size(482, 188)
        CType(Me.waveIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxvcproWaveInDeviceX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxvcproWaveInDeviceX2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents waveIn As AxVCProX.AxvcproWaveInDeviceX
    Public WithEvents AxvcproWaveInDeviceX1 As AxVCProX.AxvcproWaveInDeviceX
    Public WithEvents Gate As AxVCProX.AxvcproMediaGateX
    Public WithEvents AxvcproWaveInDeviceX2 As AxVCProX.AxvcproWaveInDeviceX

End Class

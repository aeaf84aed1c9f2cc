<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lbDev = New System.Windows.Forms.ListBox()
        Me.waveIn = New AxVCProX.AxvcproWaveInDeviceX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstBufferSize = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstBitsPerSample = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstSamplesPerSecond = New System.Windows.Forms.ComboBox()
        Me.btnUseDefaults = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblDataRate = New System.Windows.Forms.Label()
        Me.btnQuality = New System.Windows.Forms.Button()
        CType(Me.waveIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Enabled = False
        Me.btnOK.Location = New System.Drawing.Point(102, 321)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(85, 48)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(193, 321)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 48)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lbDev
        '
        Me.lbDev.FormattingEnabled = True
        Me.lbDev.Location = New System.Drawing.Point(12, 31)
        Me.lbDev.Name = "lbDev"
        Me.lbDev.Size = New System.Drawing.Size(268, 95)
        Me.lbDev.TabIndex = 3
        '
        'waveIn
        '
        Me.waveIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.waveIn.Enabled = True
        Me.waveIn.Location = New System.Drawing.Point(10, 321)
        Me.waveIn.Name = "waveIn"
        Me.waveIn.OcxState = CType(resources.GetObject("waveIn.OcxState"), System.Windows.Forms.AxHost.State)
        Me.waveIn.Size = New System.Drawing.Size(57, 48)
        Me.waveIn.TabIndex = 13
        Me.waveIn.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Use this audio device:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 133)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Buffer size (milliseconds):"
        '
        'lstBufferSize
        '
        Me.lstBufferSize.FormattingEnabled = True
        Me.lstBufferSize.Items.AddRange(New Object() {"100", "200", "300", "400", "500", "700", "1000", "2000"})
        Me.lstBufferSize.Location = New System.Drawing.Point(154, 130)
        Me.lstBufferSize.Name = "lstBufferSize"
        Me.lstBufferSize.Size = New System.Drawing.Size(121, 21)
        Me.lstBufferSize.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 159)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Bits per sample:"
        '
        'lstBitsPerSample
        '
        Me.lstBitsPerSample.FormattingEnabled = True
        Me.lstBitsPerSample.Items.AddRange(New Object() {"8", "16", "24"})
        Me.lstBitsPerSample.Location = New System.Drawing.Point(154, 159)
        Me.lstBitsPerSample.Name = "lstBitsPerSample"
        Me.lstBitsPerSample.Size = New System.Drawing.Size(121, 21)
        Me.lstBitsPerSample.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 190)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(106, 13)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Samples per second:"
        '
        'lstSamplesPerSecond
        '
        Me.lstSamplesPerSecond.FormattingEnabled = True
        Me.lstSamplesPerSecond.Items.AddRange(New Object() {"8000", "11025", "22050", "44100"})
        Me.lstSamplesPerSecond.Location = New System.Drawing.Point(154, 187)
        Me.lstSamplesPerSecond.Name = "lstSamplesPerSecond"
        Me.lstSamplesPerSecond.Size = New System.Drawing.Size(121, 21)
        Me.lstSamplesPerSecond.TabIndex = 20
        '
        'btnUseDefaults
        '
        Me.btnUseDefaults.Location = New System.Drawing.Point(165, 247)
        Me.btnUseDefaults.Name = "btnUseDefaults"
        Me.btnUseDefaults.Size = New System.Drawing.Size(110, 59)
        Me.btnUseDefaults.TabIndex = 21
        Me.btnUseDefaults.Text = "Use Recommended Values"
        Me.btnUseDefaults.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Data rate:"
        '
        'lblDataRate
        '
        Me.lblDataRate.AutoSize = True
        Me.lblDataRate.Location = New System.Drawing.Point(151, 216)
        Me.lblDataRate.Name = "lblDataRate"
        Me.lblDataRate.Size = New System.Drawing.Size(41, 13)
        Me.lblDataRate.TabIndex = 23
        Me.lblDataRate.Text = "kb/sec"
        '
        'btnQuality
        '
        Me.btnQuality.Location = New System.Drawing.Point(10, 247)
        Me.btnQuality.Name = "btnQuality"
        Me.btnQuality.Size = New System.Drawing.Size(105, 59)
        Me.btnQuality.TabIndex = 24
        Me.btnQuality.Text = "Quality..."
        Me.btnQuality.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(285, 381)
        Me.Controls.Add(Me.btnQuality)
        Me.Controls.Add(Me.lblDataRate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnUseDefaults)
        Me.Controls.Add(Me.lstSamplesPerSecond)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lstBitsPerSample)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lstBufferSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.waveIn)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lbDev)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Audio Setup"
        CType(Me.waveIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lbDev As System.Windows.Forms.ListBox
    Public WithEvents waveIn As AxVCProX.AxvcproWaveInDeviceX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstBufferSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lstBitsPerSample As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSamplesPerSecond As System.Windows.Forms.ComboBox
    Friend WithEvents btnUseDefaults As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblDataRate As System.Windows.Forms.Label
    Friend WithEvents btnQuality As System.Windows.Forms.Button
End Class

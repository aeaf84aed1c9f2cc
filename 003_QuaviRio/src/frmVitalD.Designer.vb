<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVitalD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlECG As QuaviRio.VitalPanel
    Friend WithEvents pbGraph As System.Windows.Forms.PictureBox
    Friend WithEvents btnResetECG As System.Windows.Forms.Button
    Friend WithEvents btnFreeze As System.Windows.Forms.Button
    Friend WithEvents btnRecord As System.Windows.Forms.Button
    Friend WithEvents rbV1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbVR As System.Windows.Forms.RadioButton
    Friend WithEvents rbVF As System.Windows.Forms.RadioButton
    Friend WithEvents rbVL As System.Windows.Forms.RadioButton
    Friend WithEvents rbIII As System.Windows.Forms.RadioButton
    Friend WithEvents rbII As System.Windows.Forms.RadioButton
    Friend WithEvents rbI As System.Windows.Forms.RadioButton
    Friend WithEvents msMain As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetupPatientToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TLPVitals As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnResetPB As System.Windows.Forms.Button
    Friend WithEvents lblPatientName As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkTransmitting As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.msMain = New System.Windows.Forms.MenuStrip()
        Me.ToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupPatientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TLPVitals = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnResetPB = New System.Windows.Forms.Button()
        Me.pnlECG = New VitalPanel()
        Me.lblPatientName = New System.Windows.Forms.Label()
        Me.btnResetECG = New System.Windows.Forms.Button()
        Me.btnFreeze = New System.Windows.Forms.Button()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.rbV1 = New System.Windows.Forms.RadioButton()
        Me.rbVR = New System.Windows.Forms.RadioButton()
        Me.rbVF = New System.Windows.Forms.RadioButton()
        Me.rbVL = New System.Windows.Forms.RadioButton()
        Me.rbIII = New System.Windows.Forms.RadioButton()
        Me.rbII = New System.Windows.Forms.RadioButton()
        Me.rbI = New System.Windows.Forms.RadioButton()
        Me.chkTransmitting = New System.Windows.Forms.CheckBox()
        Me.pbGraph = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.msMain.SuspendLayout()
        Me.pnlECG.SuspendLayout()
        CType(Me.pbGraph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolsToolStripMenuItem})
        Me.msMain.Location = New System.Drawing.Point(0, 0)
        Me.msMain.Name = "msMain"
        Me.msMain.Size = New System.Drawing.Size(764, 24)
        Me.msMain.TabIndex = 45
        Me.msMain.Text = "MenuStrip1"
        '
        'ToolsToolStripMenuItem
        '
        Me.ToolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetupPatientToolStripMenuItem})
        Me.ToolsToolStripMenuItem.Name = "ToolsToolStripMenuItem"
        Me.ToolsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ToolsToolStripMenuItem.Text = "Tools"
        '
        'SetupPatientToolStripMenuItem
        '
        Me.SetupPatientToolStripMenuItem.Name = "SetupPatientToolStripMenuItem"
        Me.SetupPatientToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SetupPatientToolStripMenuItem.Text = "Setup Patient"
        '
        'TLPVitals
        '
        Me.TLPVitals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TLPVitals.AutoSize = True
        Me.TLPVitals.ColumnCount = 1
        Me.TLPVitals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TLPVitals.Location = New System.Drawing.Point(4, 261)
        Me.TLPVitals.Name = "TLPVitals"
        Me.TLPVitals.RowCount = 1
        Me.TLPVitals.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TLPVitals.Size = New System.Drawing.Size(182, 110)
        Me.TLPVitals.TabIndex = 46
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(663, 265)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 33)
        Me.btnSave.TabIndex = 47
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnResetPB
        '
        Me.btnResetPB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResetPB.Location = New System.Drawing.Point(662, 304)
        Me.btnResetPB.Name = "btnResetPB"
        Me.btnResetPB.Size = New System.Drawing.Size(88, 33)
        Me.btnResetPB.TabIndex = 48
        Me.btnResetPB.Text = "Reset"
        Me.btnResetPB.UseVisualStyleBackColor = True
        Me.btnResetPB.Visible = False
        '
        'pnlECG
        '
        Me.pnlECG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlECG.BackColor = System.Drawing.SystemColors.Control
        Me.pnlECG.Controls.Add(Me.lblPatientName)
        Me.pnlECG.Controls.Add(Me.btnResetECG)
        Me.pnlECG.Controls.Add(Me.btnFreeze)
        Me.pnlECG.Controls.Add(Me.btnRecord)
        Me.pnlECG.Controls.Add(Me.rbV1)
        Me.pnlECG.Controls.Add(Me.rbVR)
        Me.pnlECG.Controls.Add(Me.rbVF)
        Me.pnlECG.Controls.Add(Me.rbVL)
        Me.pnlECG.Controls.Add(Me.rbIII)
        Me.pnlECG.Controls.Add(Me.rbII)
        Me.pnlECG.Controls.Add(Me.rbI)
        Me.pnlECG.Controls.Add(Me.chkTransmitting)
        Me.pnlECG.Controls.Add(Me.pbGraph)
        Me.pnlECG.Location = New System.Drawing.Point(4, 27)
        Me.pnlECG.Name = "pnlECG"
        Me.pnlECG.Size = New System.Drawing.Size(748, 230)
        Me.pnlECG.TabIndex = 44
        '
        'lblPatientName
        '
        Me.lblPatientName.AutoSize = True
        Me.lblPatientName.BackColor = System.Drawing.Color.Black
        Me.lblPatientName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPatientName.ForeColor = System.Drawing.Color.Green
        Me.lblPatientName.Location = New System.Drawing.Point(52, 7)
        Me.lblPatientName.Name = "lblPatientName"
        Me.lblPatientName.Size = New System.Drawing.Size(38, 20)
        Me.lblPatientName.TabIndex = 57
        Me.lblPatientName.Text = "N/A"
        '
        'btnResetECG
        '
        Me.btnResetECG.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnResetECG.Enabled = False
        Me.btnResetECG.Location = New System.Drawing.Point(497, 203)
        Me.btnResetECG.Name = "btnResetECG"
        Me.btnResetECG.Size = New System.Drawing.Size(81, 24)
        Me.btnResetECG.TabIndex = 55
        Me.btnResetECG.Text = "Reset  ECG"
        Me.btnResetECG.UseVisualStyleBackColor = True
        Me.btnResetECG.Visible = False
        '
        'btnFreeze
        '
        Me.btnFreeze.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFreeze.Enabled = False
        Me.btnFreeze.Location = New System.Drawing.Point(160, 203)
        Me.btnFreeze.Name = "btnFreeze"
        Me.btnFreeze.Size = New System.Drawing.Size(112, 24)
        Me.btnFreeze.TabIndex = 53
        Me.btnFreeze.Text = "Freeze ECG"
        Me.btnFreeze.UseVisualStyleBackColor = True
        '
        'btnRecord
        '
        Me.btnRecord.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRecord.Enabled = False
        Me.btnRecord.Location = New System.Drawing.Point(278, 203)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(112, 24)
        Me.btnRecord.TabIndex = 52
        Me.btnRecord.Text = "Record  ECG"
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'rbV1
        '
        Me.rbV1.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbV1.BackColor = System.Drawing.SystemColors.Control
        Me.rbV1.Enabled = False
        Me.rbV1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbV1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbV1.Location = New System.Drawing.Point(0, 144)
        Me.rbV1.Name = "rbV1"
        Me.rbV1.Size = New System.Drawing.Size(36, 20)
        Me.rbV1.TabIndex = 51
        Me.rbV1.Text = "V1"
        Me.rbV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbV1.UseVisualStyleBackColor = True
        '
        'rbVR
        '
        Me.rbVR.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbVR.BackColor = System.Drawing.SystemColors.Control
        Me.rbVR.Enabled = False
        Me.rbVR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbVR.Location = New System.Drawing.Point(0, 120)
        Me.rbVR.Name = "rbVR"
        Me.rbVR.Size = New System.Drawing.Size(36, 20)
        Me.rbVR.TabIndex = 50
        Me.rbVR.Text = "VR"
        Me.rbVR.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbVR.UseVisualStyleBackColor = True
        '
        'rbVF
        '
        Me.rbVF.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbVF.BackColor = System.Drawing.SystemColors.Control
        Me.rbVF.Enabled = False
        Me.rbVF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVF.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbVF.Location = New System.Drawing.Point(0, 96)
        Me.rbVF.Name = "rbVF"
        Me.rbVF.Size = New System.Drawing.Size(36, 20)
        Me.rbVF.TabIndex = 49
        Me.rbVF.Text = "VF"
        Me.rbVF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbVF.UseVisualStyleBackColor = True
        '
        'rbVL
        '
        Me.rbVL.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbVL.BackColor = System.Drawing.SystemColors.Control
        Me.rbVL.Enabled = False
        Me.rbVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbVL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbVL.Location = New System.Drawing.Point(0, 72)
        Me.rbVL.Name = "rbVL"
        Me.rbVL.Size = New System.Drawing.Size(36, 20)
        Me.rbVL.TabIndex = 48
        Me.rbVL.Text = "VL"
        Me.rbVL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbVL.UseVisualStyleBackColor = True
        '
        'rbIII
        '
        Me.rbIII.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbIII.BackColor = System.Drawing.SystemColors.Control
        Me.rbIII.Enabled = False
        Me.rbIII.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbIII.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbIII.Location = New System.Drawing.Point(0, 48)
        Me.rbIII.Name = "rbIII"
        Me.rbIII.Size = New System.Drawing.Size(36, 20)
        Me.rbIII.TabIndex = 47
        Me.rbIII.Text = "III"
        Me.rbIII.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbIII.UseVisualStyleBackColor = True
        '
        'rbII
        '
        Me.rbII.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbII.BackColor = System.Drawing.SystemColors.Control
        Me.rbII.Enabled = False
        Me.rbII.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbII.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbII.Location = New System.Drawing.Point(0, 24)
        Me.rbII.Name = "rbII"
        Me.rbII.Size = New System.Drawing.Size(36, 20)
        Me.rbII.TabIndex = 46
        Me.rbII.Text = "II"
        Me.rbII.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbII.UseVisualStyleBackColor = True
        '
        'rbI
        '
        Me.rbI.Appearance = System.Windows.Forms.Appearance.Button
        Me.rbI.Enabled = False
        Me.rbI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbI.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rbI.Location = New System.Drawing.Point(0, 0)
        Me.rbI.Name = "rbI"
        Me.rbI.Size = New System.Drawing.Size(36, 20)
        Me.rbI.TabIndex = 45
        Me.rbI.Text = "I"
        Me.rbI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rbI.UseVisualStyleBackColor = True
        '
        'chkTransmitting
        '
        Me.chkTransmitting.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTransmitting.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkTransmitting.ForeColor = System.Drawing.Color.Black
        Me.chkTransmitting.Location = New System.Drawing.Point(42, 203)
        Me.chkTransmitting.Name = "chkTransmitting"
        Me.chkTransmitting.Size = New System.Drawing.Size(112, 24)
        Me.chkTransmitting.TabIndex = 44
        Me.chkTransmitting.Text = "Start ECG"
        Me.chkTransmitting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkTransmitting.UseVisualStyleBackColor = True
        '
        'pbGraph
        '
        Me.pbGraph.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbGraph.BackColor = System.Drawing.Color.Black
        Me.pbGraph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbGraph.Location = New System.Drawing.Point(42, 0)
        Me.pbGraph.Name = "pbGraph"
        Me.pbGraph.Size = New System.Drawing.Size(706, 197)
        Me.pbGraph.TabIndex = 56
        Me.pbGraph.TabStop = False
        '
        'frmVitalD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(764, 377)
        Me.Controls.Add(Me.btnResetPB)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TLPVitals)
        Me.Controls.Add(Me.pnlECG)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.MinimumSize = New System.Drawing.Size(664, 370)
        Me.Name = "frmVitalD"
        Me.Text = "Vitals"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.pnlECG.ResumeLayout(False)
        Me.pnlECG.PerformLayout()
        CType(Me.pbGraph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

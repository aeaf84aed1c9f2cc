<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucNIBP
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
        Me.lblNIBPm = New System.Windows.Forms.Label
        Me.lblNIBPD = New System.Windows.Forms.Label
        Me.lblNIBPS = New System.Windows.Forms.Label
        Me.lblMean = New System.Windows.Forms.Label
        Me.pNIBP = New System.Windows.Forms.Panel
        Me.lblNIBPStatus = New System.Windows.Forms.Label
        Me.lblNIBPl = New System.Windows.Forms.Label
        Me.btnStartNIBP = New System.Windows.Forms.Button
        Me.lblDiastolic = New System.Windows.Forms.Label
        Me.lblSystolic = New System.Windows.Forms.Label
        Me.pNIBP.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblNIBPm
        '
        Me.lblNIBPm.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIBPm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNIBPm.Location = New System.Drawing.Point(92, 65)
        Me.lblNIBPm.Name = "lblNIBPm"
        Me.lblNIBPm.Size = New System.Drawing.Size(22, 29)
        Me.lblNIBPm.TabIndex = 14
        Me.lblNIBPm.Text = "95 40"
        Me.lblNIBPm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNIBPm.Visible = False
        '
        'lblNIBPD
        '
        Me.lblNIBPD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIBPD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNIBPD.Location = New System.Drawing.Point(86, 34)
        Me.lblNIBPD.Name = "lblNIBPD"
        Me.lblNIBPD.Size = New System.Drawing.Size(28, 30)
        Me.lblNIBPD.TabIndex = 13
        Me.lblNIBPD.Text = "140 70"
        Me.lblNIBPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNIBPD.Visible = False
        '
        'lblNIBPS
        '
        Me.lblNIBPS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIBPS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNIBPS.Location = New System.Drawing.Point(86, -1)
        Me.lblNIBPS.Name = "lblNIBPS"
        Me.lblNIBPS.Size = New System.Drawing.Size(28, 34)
        Me.lblNIBPS.TabIndex = 10
        Me.lblNIBPS.Text = "180 100"
        Me.lblNIBPS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNIBPS.Visible = False
        '
        'lblMean
        '
        Me.lblMean.AutoSize = True
        Me.lblMean.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMean.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblMean.Location = New System.Drawing.Point(116, 65)
        Me.lblMean.Name = "lblMean"
        Me.lblMean.Size = New System.Drawing.Size(60, 32)
        Me.lblMean.TabIndex = 8
        Me.lblMean.Text = "000"
        Me.lblMean.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pNIBP
        '
        Me.pNIBP.BackColor = System.Drawing.SystemColors.Control
        Me.pNIBP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pNIBP.Controls.Add(Me.lblNIBPm)
        Me.pNIBP.Controls.Add(Me.lblNIBPD)
        Me.pNIBP.Controls.Add(Me.lblNIBPStatus)
        Me.pNIBP.Controls.Add(Me.lblNIBPl)
        Me.pNIBP.Controls.Add(Me.lblNIBPS)
        Me.pNIBP.Controls.Add(Me.btnStartNIBP)
        Me.pNIBP.Controls.Add(Me.lblMean)
        Me.pNIBP.Controls.Add(Me.lblDiastolic)
        Me.pNIBP.Controls.Add(Me.lblSystolic)
        Me.pNIBP.Location = New System.Drawing.Point(0, 0)
        Me.pNIBP.Name = "pNIBP"
        Me.pNIBP.Size = New System.Drawing.Size(200, 104)
        Me.pNIBP.TabIndex = 32
        '
        'lblNIBPStatus
        '
        Me.lblNIBPStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIBPStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNIBPStatus.Location = New System.Drawing.Point(-1, 5)
        Me.lblNIBPStatus.Name = "lblNIBPStatus"
        Me.lblNIBPStatus.Size = New System.Drawing.Size(90, 37)
        Me.lblNIBPStatus.TabIndex = 12
        Me.lblNIBPStatus.Text = "---"
        Me.lblNIBPStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNIBPl
        '
        Me.lblNIBPl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNIBPl.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblNIBPl.Location = New System.Drawing.Point(0, 70)
        Me.lblNIBPl.Name = "lblNIBPl"
        Me.lblNIBPl.Size = New System.Drawing.Size(89, 30)
        Me.lblNIBPl.TabIndex = 11
        Me.lblNIBPl.Text = "NIBP"
        '
        'btnStartNIBP
        '
        Me.btnStartNIBP.Enabled = False
        Me.btnStartNIBP.Location = New System.Drawing.Point(3, 45)
        Me.btnStartNIBP.Name = "btnStartNIBP"
        Me.btnStartNIBP.Size = New System.Drawing.Size(76, 23)
        Me.btnStartNIBP.TabIndex = 9
        Me.btnStartNIBP.Text = "Start"
        Me.btnStartNIBP.UseVisualStyleBackColor = True
        '
        'lblDiastolic
        '
        Me.lblDiastolic.AutoSize = True
        Me.lblDiastolic.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiastolic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblDiastolic.Location = New System.Drawing.Point(116, 34)
        Me.lblDiastolic.Name = "lblDiastolic"
        Me.lblDiastolic.Size = New System.Drawing.Size(60, 32)
        Me.lblDiastolic.TabIndex = 7
        Me.lblDiastolic.Text = "000"
        Me.lblDiastolic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSystolic
        '
        Me.lblSystolic.AutoSize = True
        Me.lblSystolic.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSystolic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSystolic.Location = New System.Drawing.Point(116, 5)
        Me.lblSystolic.Name = "lblSystolic"
        Me.lblSystolic.Size = New System.Drawing.Size(60, 32)
        Me.lblSystolic.TabIndex = 6
        Me.lblSystolic.Text = "000"
        Me.lblSystolic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucNIBP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pNIBP)
        Me.Name = "ucNIBP"
        Me.Size = New System.Drawing.Size(201, 105)
        Me.pNIBP.ResumeLayout(False)
        Me.pNIBP.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblNIBPm As System.Windows.Forms.Label
    Friend WithEvents lblNIBPD As System.Windows.Forms.Label
    Friend WithEvents lblNIBPS As System.Windows.Forms.Label
    Friend WithEvents lblMean As System.Windows.Forms.Label
    Friend WithEvents pNIBP As System.Windows.Forms.Panel
    Friend WithEvents lblNIBPStatus As System.Windows.Forms.Label
    Friend WithEvents lblNIBPl As System.Windows.Forms.Label
    Friend WithEvents btnStartNIBP As System.Windows.Forms.Button
    Friend WithEvents lblDiastolic As System.Windows.Forms.Label
    Friend WithEvents lblSystolic As System.Windows.Forms.Label

End Class

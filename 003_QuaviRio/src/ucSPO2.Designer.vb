<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSPO2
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
        Me.pSPO2 = New System.Windows.Forms.Panel
        Me.lblSPO2Status = New System.Windows.Forms.Label
        Me.lblSP = New System.Windows.Forms.Label
        Me.lblSPO2num = New System.Windows.Forms.Label
        Me.lblSPO2 = New System.Windows.Forms.Label
        Me.pSPO2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pSPO2
        '
        Me.pSPO2.BackColor = System.Drawing.SystemColors.Control
        Me.pSPO2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pSPO2.Controls.Add(Me.lblSPO2Status)
        Me.pSPO2.Controls.Add(Me.lblSP)
        Me.pSPO2.Controls.Add(Me.lblSPO2num)
        Me.pSPO2.Controls.Add(Me.lblSPO2)
        Me.pSPO2.Location = New System.Drawing.Point(0, 0)
        Me.pSPO2.Name = "pSPO2"
        Me.pSPO2.Size = New System.Drawing.Size(200, 104)
        Me.pSPO2.TabIndex = 31
        '
        'lblSPO2Status
        '
        Me.lblSPO2Status.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSPO2Status.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSPO2Status.Location = New System.Drawing.Point(56, 5)
        Me.lblSPO2Status.Name = "lblSPO2Status"
        Me.lblSPO2Status.Size = New System.Drawing.Size(135, 38)
        Me.lblSPO2Status.TabIndex = 3
        Me.lblSPO2Status.Text = "---"
        Me.lblSPO2Status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSP
        '
        Me.lblSP.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSP.Location = New System.Drawing.Point(3, 63)
        Me.lblSP.Name = "lblSP"
        Me.lblSP.Size = New System.Drawing.Size(80, 30)
        Me.lblSP.TabIndex = 2
        Me.lblSP.Text = "SpO2"
        '
        'lblSPO2num
        '
        Me.lblSPO2num.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSPO2num.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSPO2num.Location = New System.Drawing.Point(10, 3)
        Me.lblSPO2num.Name = "lblSPO2num"
        Me.lblSPO2num.Size = New System.Drawing.Size(28, 48)
        Me.lblSPO2num.TabIndex = 1
        Me.lblSPO2num.Text = "100 90 %"
        Me.lblSPO2num.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSPO2num.Visible = False
        '
        'lblSPO2
        '
        Me.lblSPO2.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSPO2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblSPO2.Location = New System.Drawing.Point(85, 43)
        Me.lblSPO2.Name = "lblSPO2"
        Me.lblSPO2.Size = New System.Drawing.Size(107, 50)
        Me.lblSPO2.TabIndex = 0
        Me.lblSPO2.Text = "000"
        Me.lblSPO2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucSPO2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pSPO2)
        Me.Name = "ucSPO2"
        Me.Size = New System.Drawing.Size(201, 105)
        Me.pSPO2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pSPO2 As System.Windows.Forms.Panel
    Friend WithEvents lblSPO2Status As System.Windows.Forms.Label
    Friend WithEvents lblSP As System.Windows.Forms.Label
    Friend WithEvents lblSPO2num As System.Windows.Forms.Label
    Friend WithEvents lblSPO2 As System.Windows.Forms.Label

End Class

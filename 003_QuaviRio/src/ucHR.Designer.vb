<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucHR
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
        Me.pHR = New System.Windows.Forms.Panel
        Me.lblHRStatus = New System.Windows.Forms.Label
        Me.lblPP = New System.Windows.Forms.Label
        Me.lblPPnum = New System.Windows.Forms.Label
        Me.lblHR = New System.Windows.Forms.Label
        Me.pHR.SuspendLayout()
        Me.SuspendLayout()
        '
        'pHR
        '
        Me.pHR.BackColor = System.Drawing.SystemColors.Control
        Me.pHR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pHR.Controls.Add(Me.lblHRStatus)
        Me.pHR.Controls.Add(Me.lblPP)
        Me.pHR.Controls.Add(Me.lblPPnum)
        Me.pHR.Controls.Add(Me.lblHR)
        Me.pHR.Location = New System.Drawing.Point(0, 0)
        Me.pHR.Name = "pHR"
        Me.pHR.Size = New System.Drawing.Size(200, 104)
        Me.pHR.TabIndex = 31
        '
        'lblHRStatus
        '
        Me.lblHRStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHRStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHRStatus.Location = New System.Drawing.Point(56, 5)
        Me.lblHRStatus.Name = "lblHRStatus"
        Me.lblHRStatus.Size = New System.Drawing.Size(135, 38)
        Me.lblHRStatus.TabIndex = 3
        Me.lblHRStatus.Text = "---"
        Me.lblHRStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPP
        '
        Me.lblPP.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPP.Location = New System.Drawing.Point(3, 63)
        Me.lblPP.Name = "lblPP"
        Me.lblPP.Size = New System.Drawing.Size(61, 30)
        Me.lblPP.TabIndex = 2
        Me.lblPP.Text = "HR"
        '
        'lblPPnum
        '
        Me.lblPPnum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPPnum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblPPnum.Location = New System.Drawing.Point(10, 3)
        Me.lblPPnum.Name = "lblPPnum"
        Me.lblPPnum.Size = New System.Drawing.Size(28, 48)
        Me.lblPPnum.TabIndex = 1
        Me.lblPPnum.Text = "140 50 /min"
        Me.lblPPnum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblPPnum.Visible = False
        '
        'lblHR
        '
        Me.lblHR.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHR.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblHR.Location = New System.Drawing.Point(85, 43)
        Me.lblHR.Name = "lblHR"
        Me.lblHR.Size = New System.Drawing.Size(107, 50)
        Me.lblHR.TabIndex = 0
        Me.lblHR.Text = "000"
        Me.lblHR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ucHR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pHR)
        Me.Name = "ucHR"
        Me.Size = New System.Drawing.Size(201, 105)
        Me.pHR.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pHR As System.Windows.Forms.Panel
    Friend WithEvents lblHRStatus As System.Windows.Forms.Label
    Friend WithEvents lblPP As System.Windows.Forms.Label
    Friend WithEvents lblPPnum As System.Windows.Forms.Label
    Friend WithEvents lblHR As System.Windows.Forms.Label

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudConf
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
        Me.AudioConference = New SoAudioConf.Conference
        Me.SuspendLayout()
        '
        'AudioConference
        '
        Me.AudioConference.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AudioConference.Location = New System.Drawing.Point(0, 0)
        Me.AudioConference.Name = "AudioConference"
        Me.AudioConference.TabIndex = 0
        '
        'frmAudConf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 120)
        Me.Controls.Add(Me.AudioConference)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudConf"
        Me.Text = "Audio Conference"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AudioConference As SoAudioConf.Conference
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlVideoConference
    Inherits System.Windows.Forms.TabControl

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
        Me.tabLiveVideo = New System.Windows.Forms.TabPage
        Me.tabCapturedFrames = New System.Windows.Forms.TabPage
        Me.SuspendLayout()
        '
        'tabLiveVideo
        '
        Me.tabLiveVideo.Location = New System.Drawing.Point(4, 22)
        Me.tabLiveVideo.Name = "tabLiveVideo"
        Me.tabLiveVideo.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLiveVideo.Size = New System.Drawing.Size(393, 406)
        Me.tabLiveVideo.TabIndex = 0
        Me.tabLiveVideo.Text = "Live Video"
        Me.tabLiveVideo.UseVisualStyleBackColor = True
        '
        'tabCapturedFrames
        '
        Me.tabCapturedFrames.Location = New System.Drawing.Point(4, 22)
        Me.tabCapturedFrames.Name = "tabCapturedFrames"
        Me.tabCapturedFrames.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCapturedFrames.Size = New System.Drawing.Size(393, 406)
        Me.tabCapturedFrames.TabIndex = 1
        Me.tabCapturedFrames.Text = "No Captured Frames"
        Me.tabCapturedFrames.UseVisualStyleBackColor = True
        '
        'CtrlVideoConference
        '
        Me.Controls.Add(Me.tabLiveVideo)
        Me.Controls.Add(Me.tabCapturedFrames)
        Me.SelectedIndex = 0
        Me.Size = New System.Drawing.Size(401, 432)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabLiveVideo As System.Windows.Forms.TabPage
    Friend WithEvents tabCapturedFrames As System.Windows.Forms.TabPage
End Class

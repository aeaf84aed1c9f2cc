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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.grpCOM = New System.Windows.Forms.GroupBox()
        Me.txtSpeed = New System.Windows.Forms.TextBox()
        Me.lblCOMSpeed = New System.Windows.Forms.Label()
        Me.cbPort = New System.Windows.Forms.ComboBox()
        Me.lblCOMPort = New System.Windows.Forms.Label()
        Me.grpBluetooth = New System.Windows.Forms.GroupBox()
        Me.cbBluetooth = New System.Windows.Forms.ComboBox()
        Me.lblBluetoothSteth = New System.Windows.Forms.Label()
        Me.grpSpeakers = New System.Windows.Forms.GroupBox()
        Me.cbSpeakers = New System.Windows.Forms.ComboBox()
        Me.lblSpeaker = New System.Windows.Forms.Label()
        Me.grpRecieveSound = New System.Windows.Forms.GroupBox()
        Me.rbOutputSpeakers = New System.Windows.Forms.RadioButton()
        Me.rbOutputBluetooth = New System.Windows.Forms.RadioButton()
        Me.grpSenderStethType = New System.Windows.Forms.GroupBox()
        Me.rbBluetooth = New System.Windows.Forms.RadioButton()
        Me.rbCOM = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpCOM.SuspendLayout()
        Me.grpBluetooth.SuspendLayout()
        Me.grpSpeakers.SuspendLayout()
        Me.grpRecieveSound.SuspendLayout()
        Me.grpSenderStethType.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(184, 164)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'grpCOM
        '
        Me.grpCOM.Controls.Add(Me.txtSpeed)
        Me.grpCOM.Controls.Add(Me.lblCOMSpeed)
        Me.grpCOM.Controls.Add(Me.cbPort)
        Me.grpCOM.Controls.Add(Me.lblCOMPort)
        Me.grpCOM.Location = New System.Drawing.Point(12, 57)
        Me.grpCOM.Name = "grpCOM"
        Me.grpCOM.Size = New System.Drawing.Size(318, 83)
        Me.grpCOM.TabIndex = 7
        Me.grpCOM.TabStop = False
        Me.grpCOM.Text = "COM Device"
        '
        'txtSpeed
        '
        Me.txtSpeed.Location = New System.Drawing.Point(81, 48)
        Me.txtSpeed.Name = "txtSpeed"
        Me.txtSpeed.Size = New System.Drawing.Size(231, 20)
        Me.txtSpeed.TabIndex = 8
        '
        'lblCOMSpeed
        '
        Me.lblCOMSpeed.AutoSize = True
        Me.lblCOMSpeed.Location = New System.Drawing.Point(8, 51)
        Me.lblCOMSpeed.Name = "lblCOMSpeed"
        Me.lblCOMSpeed.Size = New System.Drawing.Size(67, 13)
        Me.lblCOMSpeed.TabIndex = 7
        Me.lblCOMSpeed.Text = "Speed (bps):"
        '
        'cbPort
        '
        Me.cbPort.FormattingEnabled = True
        Me.cbPort.Location = New System.Drawing.Point(81, 19)
        Me.cbPort.Name = "cbPort"
        Me.cbPort.Size = New System.Drawing.Size(231, 21)
        Me.cbPort.TabIndex = 6
        '
        'lblCOMPort
        '
        Me.lblCOMPort.AutoSize = True
        Me.lblCOMPort.Location = New System.Drawing.Point(20, 22)
        Me.lblCOMPort.Name = "lblCOMPort"
        Me.lblCOMPort.Size = New System.Drawing.Size(55, 13)
        Me.lblCOMPort.TabIndex = 5
        Me.lblCOMPort.Text = "COM port:"
        '
        'grpBluetooth
        '
        Me.grpBluetooth.Controls.Add(Me.cbBluetooth)
        Me.grpBluetooth.Controls.Add(Me.lblBluetoothSteth)
        Me.grpBluetooth.Location = New System.Drawing.Point(12, 101)
        Me.grpBluetooth.Name = "grpBluetooth"
        Me.grpBluetooth.Size = New System.Drawing.Size(318, 47)
        Me.grpBluetooth.TabIndex = 8
        Me.grpBluetooth.TabStop = False
        Me.grpBluetooth.Text = "Bluetooth Device"
        Me.grpBluetooth.Visible = False
        '
        'cbBluetooth
        '
        Me.cbBluetooth.FormattingEnabled = True
        Me.cbBluetooth.Location = New System.Drawing.Point(81, 19)
        Me.cbBluetooth.Name = "cbBluetooth"
        Me.cbBluetooth.Size = New System.Drawing.Size(231, 21)
        Me.cbBluetooth.TabIndex = 6
        '
        'lblBluetoothSteth
        '
        Me.lblBluetoothSteth.AutoSize = True
        Me.lblBluetoothSteth.Location = New System.Drawing.Point(5, 22)
        Me.lblBluetoothSteth.Name = "lblBluetoothSteth"
        Me.lblBluetoothSteth.Size = New System.Drawing.Size(70, 13)
        Me.lblBluetoothSteth.TabIndex = 5
        Me.lblBluetoothSteth.Text = "Stethoscope:"
        '
        'grpSpeakers
        '
        Me.grpSpeakers.Controls.Add(Me.cbSpeakers)
        Me.grpSpeakers.Controls.Add(Me.lblSpeaker)
        Me.grpSpeakers.Location = New System.Drawing.Point(12, 101)
        Me.grpSpeakers.Name = "grpSpeakers"
        Me.grpSpeakers.Size = New System.Drawing.Size(318, 47)
        Me.grpSpeakers.TabIndex = 10
        Me.grpSpeakers.TabStop = False
        Me.grpSpeakers.Text = "Speakers"
        Me.grpSpeakers.Visible = False
        '
        'cbSpeakers
        '
        Me.cbSpeakers.FormattingEnabled = True
        Me.cbSpeakers.Location = New System.Drawing.Point(78, 19)
        Me.cbSpeakers.Name = "cbSpeakers"
        Me.cbSpeakers.Size = New System.Drawing.Size(234, 21)
        Me.cbSpeakers.TabIndex = 8
        '
        'lblSpeaker
        '
        Me.lblSpeaker.AutoSize = True
        Me.lblSpeaker.Location = New System.Drawing.Point(22, 22)
        Me.lblSpeaker.Name = "lblSpeaker"
        Me.lblSpeaker.Size = New System.Drawing.Size(50, 13)
        Me.lblSpeaker.TabIndex = 7
        Me.lblSpeaker.Text = "Speaker:"
        '
        'grpRecieveSound
        '
        Me.grpRecieveSound.Controls.Add(Me.rbOutputSpeakers)
        Me.grpRecieveSound.Controls.Add(Me.rbOutputBluetooth)
        Me.grpRecieveSound.Location = New System.Drawing.Point(12, 57)
        Me.grpRecieveSound.Name = "grpRecieveSound"
        Me.grpRecieveSound.Size = New System.Drawing.Size(318, 39)
        Me.grpRecieveSound.TabIndex = 11
        Me.grpRecieveSound.TabStop = False
        Me.grpRecieveSound.Text = "Receive sound through"
        Me.grpRecieveSound.Visible = False
        '
        'rbOutputSpeakers
        '
        Me.rbOutputSpeakers.AutoSize = True
        Me.rbOutputSpeakers.Location = New System.Drawing.Point(192, 16)
        Me.rbOutputSpeakers.Name = "rbOutputSpeakers"
        Me.rbOutputSpeakers.Size = New System.Drawing.Size(70, 17)
        Me.rbOutputSpeakers.TabIndex = 9
        Me.rbOutputSpeakers.TabStop = True
        Me.rbOutputSpeakers.Text = "Speakers"
        Me.rbOutputSpeakers.UseVisualStyleBackColor = True
        '
        'rbOutputBluetooth
        '
        Me.rbOutputBluetooth.AutoSize = True
        Me.rbOutputBluetooth.Location = New System.Drawing.Point(43, 16)
        Me.rbOutputBluetooth.Name = "rbOutputBluetooth"
        Me.rbOutputBluetooth.Size = New System.Drawing.Size(107, 17)
        Me.rbOutputBluetooth.TabIndex = 8
        Me.rbOutputBluetooth.TabStop = True
        Me.rbOutputBluetooth.Text = "Bluetooth Device"
        Me.rbOutputBluetooth.UseVisualStyleBackColor = True
        '
        'grpSenderStethType
        '
        Me.grpSenderStethType.Controls.Add(Me.rbBluetooth)
        Me.grpSenderStethType.Controls.Add(Me.rbCOM)
        Me.grpSenderStethType.Location = New System.Drawing.Point(12, 12)
        Me.grpSenderStethType.Name = "grpSenderStethType"
        Me.grpSenderStethType.Size = New System.Drawing.Size(318, 39)
        Me.grpSenderStethType.TabIndex = 12
        Me.grpSenderStethType.TabStop = False
        Me.grpSenderStethType.Text = "Sender stethoscope type"
        '
        'rbBluetooth
        '
        Me.rbBluetooth.AutoSize = True
        Me.rbBluetooth.Location = New System.Drawing.Point(192, 16)
        Me.rbBluetooth.Name = "rbBluetooth"
        Me.rbBluetooth.Size = New System.Drawing.Size(107, 17)
        Me.rbBluetooth.TabIndex = 7
        Me.rbBluetooth.TabStop = True
        Me.rbBluetooth.Text = "Bluetooth Device"
        Me.rbBluetooth.UseVisualStyleBackColor = True
        '
        'rbCOM
        '
        Me.rbCOM.AutoSize = True
        Me.rbCOM.Location = New System.Drawing.Point(43, 16)
        Me.rbCOM.Name = "rbCOM"
        Me.rbCOM.Size = New System.Drawing.Size(86, 17)
        Me.rbCOM.TabIndex = 6
        Me.rbCOM.TabStop = True
        Me.rbCOM.Text = "COM Device"
        Me.rbCOM.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(342, 205)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.grpSpeakers)
        Me.Controls.Add(Me.grpBluetooth)
        Me.Controls.Add(Me.grpRecieveSound)
        Me.Controls.Add(Me.grpCOM)
        Me.Controls.Add(Me.grpSenderStethType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stethoscope Setup"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpCOM.ResumeLayout(False)
        Me.grpCOM.PerformLayout()
        Me.grpBluetooth.ResumeLayout(False)
        Me.grpBluetooth.PerformLayout()
        Me.grpSpeakers.ResumeLayout(False)
        Me.grpSpeakers.PerformLayout()
        Me.grpRecieveSound.ResumeLayout(False)
        Me.grpRecieveSound.PerformLayout()
        Me.grpSenderStethType.ResumeLayout(False)
        Me.grpSenderStethType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grpCOM As System.Windows.Forms.GroupBox
    Friend WithEvents txtSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblCOMSpeed As System.Windows.Forms.Label
    Friend WithEvents cbPort As System.Windows.Forms.ComboBox
    Friend WithEvents lblCOMPort As System.Windows.Forms.Label
    Friend WithEvents grpBluetooth As System.Windows.Forms.GroupBox
    Friend WithEvents cbBluetooth As System.Windows.Forms.ComboBox
    Friend WithEvents lblBluetoothSteth As System.Windows.Forms.Label
    Friend WithEvents grpSpeakers As System.Windows.Forms.GroupBox
    Friend WithEvents grpRecieveSound As System.Windows.Forms.GroupBox
    Friend WithEvents grpSenderStethType As System.Windows.Forms.GroupBox
    Friend WithEvents rbBluetooth As System.Windows.Forms.RadioButton
    Friend WithEvents rbCOM As System.Windows.Forms.RadioButton
    Friend WithEvents rbOutputSpeakers As System.Windows.Forms.RadioButton
    Friend WithEvents rbOutputBluetooth As System.Windows.Forms.RadioButton
    Friend WithEvents cbSpeakers As System.Windows.Forms.ComboBox
    Friend WithEvents lblSpeaker As System.Windows.Forms.Label

End Class

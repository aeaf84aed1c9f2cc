' Lets the user choose how the stethoscope connects (a COM port, a paired Bluetooth stethoscope,
' or Bluetooth audio sent to a speaker) and stores that choice in the shared ConfigFile under
' steth/type, steth/port and steth/speed. LoadConfig reads those keys into the type, port and
' speed fields and then checks radio buttons. Their CheckedChanged handlers show the matching
' group boxes and call FillComPorts, FillBluetooth or FillSpeakers, which preselect the entry
' equal to port. OK_Button_Click writes the choice back and saves. LoadConfig and the radio
' handlers read MainLib, which only the constructor taking a SoSteth assigns.
Imports System.IO.Ports
Imports SoConfigFile
Imports NAudio.CoreAudioApi
Imports MMM.HealthCare.Scopes.Device
Public Class frmSetup

    Dim type As String = StethoscopeType.Bluetooth.ToString()
    ''' <summary>
    ''' One field serves three kinds of value: a COM port name, a Bluetooth serial number or a
    ''' speaker's friendly name, depending on the stored type.
    ''' </summary>
    Dim port As String = "None"
    Dim speed As String = String.Empty
    Private MainLib As SoSteth

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Setup all the configuration
        LoadConfig()

    End Sub

    ''' <summary>
    ''' Load the COM ports on the system
    ''' </summary>
    Public Sub FillComPorts()

        ' Get a list of serial port names.
        cbPort.Items.Clear()
        Dim ComArray As String() = SerialPort.GetPortNames()

        ' "None" is always item 0, so it stays selected when no port name matches; OK_Button_Click
        ' saves it as "0".
        cbPort.Items.Add("None")
        For Each COMNum As String In ComArray
            cbPort.Items.Add(COMNum)
        Next

        ' Set the default open one's selected
        cbPort.SelectedIndex = 0
        ' For example, with items None, COM1, COM3 and port "COM3", index 2 is selected. A stored
        ' "0" matches nothing, so None stays selected.
        For I As Integer = 0 To cbPort.Items.Count - 1 Step 1
            If (cbPort.Items.Item(I).Equals(port)) Then
                cbPort.SelectedIndex = I
                Exit For
            End If
        Next

        ' Fill in the speed
        txtSpeed.Text = speed

    End Sub

    Public Sub FillSpeakers()
        cbSpeakers.Items.Clear()


        Dim enumerator As New MMDeviceEnumerator()
        ' Only active playback (render) endpoints are listed, and the MMDevice objects themselves
        ' are stored so OK_Button_Click can read FriendlyName back.
        For Each device As MMDevice In enumerator.EnumerateAudioEndPoints(DataFlow.Render, DeviceState.Active)
            cbSpeakers.Items.Add(device)
        Next

        If cbSpeakers.Items.Count > 0 Then
            cbSpeakers.SelectedIndex = 0

            For I As Integer = 0 To cbSpeakers.Items.Count - 1 Step 1
                ' Speakers are matched by friendly name, so a renamed device falls back to the
                ' first entry.
                If (CType(cbSpeakers.Items.Item(I), MMDevice).FriendlyName = port) Then
                    cbSpeakers.SelectedIndex = I
                    Exit For
                End If
            Next
        Else
            ' No Audio output devices are found
            MessageBox.Show("There are no audio output devices found.")
        End If
    End Sub

    ''' <summary>
    ''' Update the UI to show the paired bluetooth devices avilable
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FillBluetooth()
        cbBluetooth.Items.Clear()

        ' The logger is registered before the Bluetooth manager is requested from the factory.
        ConfigurationFactory.RegisterLogger(Of Log4NetLogger)()
        Dim bluetooth As IBluetoothManager = ConfigurationFactory.GetBluetoothManager()

        Dim pairedDevices As IList(Of Stethoscope)
        Try
            pairedDevices = bluetooth.GetPairedDevices()
        Catch ex As PlatformNotSupportedException
            MessageBox.Show("Could not find the computer's Bluetooth antenna. Make sure the Bluetooth antenna is plugged in and Bluetooth is enabled.")
        Catch ex As System.Exception
            MessageBox.Show(ex.Message)
        End Try
        ' pairedDevices stays Nothing when GetPairedDevices threw, so after the error message the list is
        ' left empty.
        If pairedDevices Is Nothing = False Then
            Dim device As Stethoscope
            For Each device In pairedDevices
                cbBluetooth.Items.Add(device)
            Next

            If pairedDevices.Count > 0 Then
                cbBluetooth.SelectedIndex = 0
                For I As Integer = 0 To cbBluetooth.Items.Count - 1 Step 1
                    ' Bluetooth entries are matched by serial number, the value OK_Button_Click
                    ' stores as the port.
                    If (CType(cbBluetooth.Items.Item(I), Stethoscope).SerialNumber = port) Then
                        cbBluetooth.SelectedIndex = I
                        Exit For
                    End If
                Next
            Else
                ' No paired bluetooth devices are found
                MessageBox.Show("There are no paired bluetooth stethoscope devices found. Please pair a bluetooth stethoscope to your computer through Control Panel, then return here to select the device for use.")
            End If
        End If
    End Sub

    '///<summary>
    '///Checks whether a stethoscope is already in the bluetooth list
    '///</summary>
    '///<param name="stethoscope">stethoscope to look for</param>
    '///<returns>True if a stethoscope with the same serial number is listed</returns>
    Private Function StethoscopeAlreadyAdded(ByVal stethoscope As Stethoscope) As Boolean
        ' The loop stops at the first serial number match. An empty list returns False.
        For Each obj As Object In cbBluetooth.Items

            Dim existingStethoscope As Stethoscope = obj.Tag
            If existingStethoscope.SerialNumber = stethoscope.SerialNumber Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub LoadConfig()
        Dim ConfigFile As ConfigFile = ConfigFile.Instance()

        ' Without speaker output the receive-sound group is never shown, so the Bluetooth group is
        ' moved to a fixed position.
        If MainLib.AllowRecieveToSpeakers = False Then
            grpBluetooth.Left = 12
            grpBluetooth.Top = 57
        End If

        ' Get the steths type
        Type = ConfigFile.GetString("steth/type", StethoscopeType.COM.ToString())

        ' Get the port and speed
        port = ConfigFile.GetString("steth/port", "None")

        ' port and speed must be read before the Select Case, because checking a radio button
        ' fires handlers that fill the lists and match against these fields.
        speed = ConfigFile.GetString("steth/speed", "")

        ' A stored type that matches none of the cases leaves every radio button unchanged.
        Select Case type
            Case StethoscopeType.COM.ToString
                rbCOM.Checked = True
            Case StethoscopeType.Bluetooth.ToString
                rbBluetooth.Checked = True
                ' Checking the output button after rbBluetooth lets the output handler see that
                ' Bluetooth is the active mode.
                rbOutputBluetooth.Checked = True
            Case StethoscopeType.BluetoothToSpeaker.ToString
                rbBluetooth.Checked = True
                rbOutputSpeakers.Checked = True
        End Select

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            Dim ConfigFile As ConfigFile = ConfigFile.Instance()


            ' COM takes priority. When Bluetooth is chosen, the output buttons decide between the
            ' paired-device and speaker branches, and speakers are the fallback.
            If rbCOM.Checked Then
                ConfigFile.SetString("steth/type", StethoscopeType.COM.ToString())
                ' An empty selection and the "None" entry are both saved as "0".
                If cbPort.SelectedItem IsNot Nothing Then
                    If cbPort.SelectedItem.Equals("None") Then
                        ConfigFile.SetString("steth/port", "0")
                    Else
                        ConfigFile.SetString("steth/port", cbPort.SelectedItem)
                    End If
                Else
                    ConfigFile.SetString("steth/port", "0")
                End If
                ' The speed text is saved unvalidated and only for COM.
                ConfigFile.SetString("steth/speed", txtSpeed.Text)
            ElseIf rbOutputBluetooth.Checked Then
                ConfigFile.SetString("steth/type", StethoscopeType.Bluetooth.ToString())
                If cbBluetooth.SelectedItem IsNot Nothing Then
                    If cbBluetooth.SelectedItem.Equals("") Then
                        ConfigFile.SetString("steth/port", "0")
                    Else
                        ConfigFile.SetString("steth/port", CType(cbBluetooth.SelectedItem, Stethoscope).SerialNumber)
                    End If
                Else
                    ConfigFile.SetString("steth/port", "0")
                End If
            Else
                ConfigFile.SetString("steth/type", StethoscopeType.BluetoothToSpeaker.ToString())
                If cbSpeakers.SelectedItem IsNot Nothing Then
                    If cbSpeakers.SelectedItem.Equals("") Then
                        ConfigFile.SetString("steth/port", "0")
                    Else
                        ConfigFile.SetString("steth/port", CType(cbSpeakers.SelectedItem, MMDevice).FriendlyName)
                    End If
                Else
                    ConfigFile.SetString("steth/port", "0")
                End If
            End If
            ' Nothing is persisted until every key has been set. On any exception the error is
            ' shown, the form stays open and no DialogResult is set.
            ConfigFile.Save()
        Catch ex As System.Exception
            MsgBox(ex.ToString)
            Exit Sub
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler serves both mode buttons. The button being unchecked also raises the event, so
    ''' the rb.Checked test lets only the newly checked one act.
    ''' </summary>
    Private Sub rbCOM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCOM.CheckedChanged, rbBluetooth.CheckedChanged
        Dim rb As RadioButton = Nothing
        Try
            rb = CType(sender, RadioButton)
        Catch ex As Exception
            'Not a radio button
            Exit Sub
        End Try

        If rb.Checked Then
            If rbCOM.Checked Then
                'Show COM Port info and Hide Bluetooth Info
                grpCOM.Visible = True
                grpBluetooth.Visible = False
                grpSpeakers.Visible = False
                grpRecieveSound.Visible = False
                ' The COM list is rebuilt on each switch, so ports added since the form opened
                ' appear.
                FillComPorts()
            ElseIf rbBluetooth.Checked Then
                'Show Bluetooth Info and Hide COM Info
                grpCOM.Visible = False
                If MainLib.AllowRecieveToSpeakers = True Then
                    grpRecieveSound.Visible = True
                Else
                    ' Setting the button False and then True makes CheckedChanged fire even if it
                    ' was already checked. That runs rbOutputSoundType_CheckedChanged, which shows
                    ' the Bluetooth group and fills its list.
                    rbOutputBluetooth.Checked = False
                    rbOutputBluetooth.Checked = True
                    grpBluetooth.Visible = True
                End If
            End If
            ' With speaker output allowed, the current output choice is re-applied so the right
            ' panel appears after a mode switch.
            If MainLib.AllowRecieveToSpeakers Then
                FireOutputTypeChange()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Calls the output handler for both buttons. The handler ignores an unchecked sender, so only
    ''' the checked button's panel is filled.
    ''' </summary>
    Private Sub FireOutputTypeChange()
        rbOutputSoundType_CheckedChanged(rbOutputBluetooth, New System.EventArgs())
        rbOutputSoundType_CheckedChanged(rbOutputSpeakers, New System.EventArgs())
    End Sub

    Private Sub rbOutputSoundType_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbOutputSpeakers.CheckedChanged, rbOutputBluetooth.CheckedChanged
        ' COM mode hides every Bluetooth-related panel, whichever output button raised the event.
        If rbCOM.Checked Then
            'Hide all the data panels
            grpBluetooth.Visible = False
            grpSpeakers.Visible = False
            grpRecieveSound.Visible = False
        Else
            'Display the one selected in sender
            Dim rb As RadioButton = Nothing
            Try
                rb = CType(sender, RadioButton)
            Catch ex As Exception
                'Not a radio button
                Exit Sub
            End Try
            If rb.Checked Then
                If rbCOM.Checked Then
                    'Hide all the data panels
                    grpBluetooth.Visible = False
                    grpSpeakers.Visible = False
                    grpRecieveSound.Visible = False
                Else
                    ' Each switch calls FillBluetooth or FillSpeakers again, so the list reflects
                    ' current devices and reselects the stored port.
                    If rbOutputBluetooth.Checked Then
                        grpBluetooth.Visible = True
                        grpSpeakers.Visible = False
                        grpRecieveSound.Visible = True
                        FillBluetooth()
                    ElseIf rbOutputSpeakers.Checked Then
                        grpBluetooth.Visible = False
                        grpSpeakers.Visible = True
                        grpRecieveSound.Visible = True
                        FillSpeakers()
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Holds a display name together with an index, both as strings, fixed at construction.
    ''' </summary>
    Public Class PortEntry
        Dim _Name As String
        Dim _Index As String

        Public Sub New(ByVal name As String, ByVal index As String)
            Me._Name = name
            Me._Index = index
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return Me._Name
            End Get
        End Property
        Public ReadOnly Property Index() As String
            Get
                Return Me._Index
            End Get
        End Property
    End Class
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' MainLib is kept for the form's lifetime and read by LoadConfig and the radio handlers.
    ''' </summary>
    Public Sub New(ByRef ml As SoSteth)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MainLib = ml
    End Sub
End Class

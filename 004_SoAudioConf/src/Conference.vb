Imports SoConfigFile
Imports System.Windows.Forms

Public Class Conference

    'settings
    Dim UDP_PORT As Integer = 33550

    Public Event Connected()
    Public Event Disconnected()

    ''' <summary>
    ''' Object used to synchronise changes to the gate component
    ''' </summary>
    Private Shared GateLockObject As New Object

    ''' <summary>
    ''' Indicates whether we are in server or client mode
    ''' </summary>
    Private _ServerMode As Boolean = False

    ''' <summary>
    ''' Get string containing an indication of our current connection status
    ''' </summary>
    Public ReadOnly Property Status() As String
        Get
            Dim SB As New System.Text.StringBuilder

            SB.Append("Connected: ")
            SB.Append(IsConnected)
            SB.Append(vbCrLf)
            SB.Append("Active: ")
            SB.Append(Gate.Active)
            SB.Append(vbCrLf)
            SB.Append("Client Active: ")
            SB.Append(Gate.IsClientActive)
            SB.Append(vbCrLf)
            SB.Append("Server Active: ")
            SB.Append(Gate.IsServerActive)
            SB.Append(vbCrLf)
            SB.Append("Client Count: ")
            SB.Append(Gate.ClientCount)
            SB.Append(vbCrLf)
            SB.Append("Bytes Received: ")
            SB.Append(Gate.BytesReceived)
            SB.Append(vbCrLf)
            SB.Append("Bytes Sent: ")
            SB.Append(Gate.BytesSent)

            Return SB.ToString
        End Get
    End Property


    ''' <summary>
    ''' Get a value indicating whether we are currently connected to our peer
    ''' </summary>
    Public ReadOnly Property IsConnected() As Boolean
        Get
            ' Connected means the gate is active and either a client is attached to us (server
            ' mode) or our own client link is up (client mode).
            Return Gate.Active And (Gate.ClientCount > 0 Or Gate.IsClientActive)
        End Get
    End Property

    ''' <summary>
    ''' Estimated bandwidth needed when this communication channel is active
    ''' </summary>
    Dim _ReserveBandwidth As Integer = 0
    ''' <summary>
    ''' This is samples per second times bits per sample divided by 64, e.g. 8000 * 16 / 64 = 2000,
    ''' unless audio/bandwidth overrides it. It stays 0 until one of the initialize methods or
    ''' Wizard has run.
    ''' </summary>
    Public ReadOnly Property BandwidthNeeded() As Integer
        Get
            Return _ReserveBandwidth
        End Get
    End Property


    Private Sub Conference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


    End Sub

    ''' <summary>
    ''' Configure for server mode. Clients will connect to us
    ''' </summary>
    Public Sub InitializeServerMode(ByVal LocalIPAddress As String)
        _ServerMode = True
        ConfigureGate(LocalIPAddress)
    End Sub

    ''' <summary>
    ''' Configure for client mode. We will initiate the connection
    ''' </summary>
    Public Sub InitializeClientMode(ByVal LocalIPAddress As String)
        _ServerMode = False
        ConfigureGate(LocalIPAddress)
    End Sub


    ''' <summary>
    ''' Disconnect from our peer
    ''' </summary>
    Public Sub Shutdown()
        ' Disconnected is only raised if the gate was active. This also runs from Dispose.
        If Gate.Active Then
            Disconnect()
            Gate.Active = False
        End If
    End Sub

    ''' <summary>
    ''' Connect to the specified peer
    ''' </summary>
    ''' <param name="ServerIPAddress">IP address of peer</param>
    Public Sub ConnectToServer(ByVal ServerIPAddress As String)
        ' Any existing link is dropped first. Without an earlier initialize call the gate is
        ' inactive, so nothing connects and no Connected event is raised.
        Gate.Disconnect()

        If Gate.Active Then
            Gate.Connect(ServerIPAddress)

            ' This is raised once Connect has been called, not when the peer has answered.
            RaiseEvent Connected()
        End If
    End Sub

    ''' <summary>
    ''' Disconnect from our peer
    ''' </summary>
    Public Sub Disconnect()
        Gate.Disconnect()
        RaiseEvent Disconnected()
    End Sub

    ''' <summary>
    ''' Configure the media gate to enable communication
    ''' </summary>
    ''' <param name="LocalIPAddress">Network address to send packets from</param>
    Private Sub ConfigureGate(ByVal LocalIPAddress As String)
        Dim DeviceName As String = ""
        Dim DeviceIndex, BufferMS, SamplesPerSecond, Bits As Integer

        ' These defaults apply when the settings file lacks a key.
        BufferMS = 400
        SamplesPerSecond = 8000
        Bits = 16

        Dim Config As ConfigFile = ConfigFile.Instance()

        'get settings from the config file
        DeviceName = Config.GetString("audio/device", "")
        BufferMS = Config.GetInteger("audio/bufferMilliseconds", BufferMS)
        SamplesPerSecond = Config.GetInteger("audio/samplesPerSecond", SamplesPerSecond)
        Bits = Config.GetInteger("audio/bitsPerSample", Bits)

        'convert bits -> bytes
        _ReserveBandwidth = CInt((SamplesPerSecond * Bits) / 8 / 8)

        'use configured bandwidth if supplied
        _ReserveBandwidth = Config.GetInteger("audio/bandwidth", _ReserveBandwidth)

        'set to default device. Configure to whatever we want at run time
        Gate.DeviceId = 0

        ' find propper device
        For DeviceIndex = 0 To waveIn.GetDeviceCount - 1
            ' If several devices match, the last one wins. If none matches, including an empty
            ' audio/device setting, device 0 is kept.
            If DeviceName = waveIn.GetDeviceName(DeviceIndex) Then
                Gate.DeviceId = DeviceIndex
            End If
        Next

        ' Nothing keeps whatever address was bound before, which is how Wizard reconfigures
        ' without changing the binding.
        If LocalIPAddress IsNot Nothing Then
            Gate.BindTo = LocalIPAddress
        End If

        Gate.PcmNumChannels = 1
        Gate.PcmSamplesPerSec = SamplesPerSecond
        Gate.PcmBitsPerSample = Bits
        ' Buffer time is passed in 100 ms units, so the default 400 ms gives 4.
        Gate.OverNum = BufferMS / 100
        Gate.Proto = VCProX.unaProtoType.unaProtoUDP
        Gate.Port = UDP_PORT

        Gate.Active = True

    End Sub

    Private Sub Gate_OnAcceptClient(ByVal sender As System.Object, ByVal e As AxVCProX.IvcproMediaGateEvents_OnAcceptClientEvent) Handles Gate.OnAcceptClient

    End Sub

    Private Sub Gate_OnClientConnect(ByVal sender As System.Object, ByVal e As AxVCProX.IvcproMediaGateEvents_OnClientConnectEvent) Handles Gate.OnClientConnect
        RaiseEvent Connected()
    End Sub

    Private Sub Gate_OnClientDisconnect(ByVal sender As System.Object, ByVal e As AxVCProX.IvcproMediaGateEvents_OnClientDisconnectEvent) Handles Gate.OnClientDisconnect
        RaiseEvent Disconnected()
    End Sub

    Private Sub Conference_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Public Sub Wizard()
        With New frmSetup(Me)
            .ShowDialog()
            .Dispose()

            ' The settings file is read again after the dialog closes, whatever the result, and
            ' the gate is reactivated.
            ConfigureGate(Nothing)

        End With

    End Sub


    ''' <summary>
    ''' Show the sound quality configuration dialog
    ''' </summary>
    ''' <param name="handle">The handle of the parent window</param>
    Public Sub ShowSoundQualityDialog(ByVal handle As Integer)
        Gate.FormatChoose("Sound quality", handle)

    End Sub


End Class

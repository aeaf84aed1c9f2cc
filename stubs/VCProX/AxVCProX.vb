' Plain device stand-in of the ActiveX voice component's wrappers AxVCProX (wave-in device and media
' gate), with only the members 004_SoAudioConf uses. The gate keeps the state it is given and raises
' OnClientConnect / OnClientDisconnect when a link is made or ended; no sound is carried and no
' network is used. Members are Overridable as in the wrappers the ActiveX importer makes.
Imports System.ComponentModel

Namespace AxVCProX

    ''' <summary>Designer stand-in of the ActiveX host: keeps the OcxState the designer sets.</summary>
    Public Class AxvcproControl
        Inherits Control
        Implements ISupportInitialize

        Public Property OcxState As AxHost.State

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>Wave-in device enumerator: lists one input device.</summary>
    Public Class AxvcproWaveInDeviceX
        Inherits AxvcproControl

        Public Overridable Function GetDeviceCount() As Integer
            Return 1
        End Function

        Public Overridable Function GetDeviceName(ByVal deviceId As Integer) As String
            If deviceId <> 0 Then Throw New ArgumentOutOfRangeException("deviceId")
            Return "Stand-in Microphone"
        End Function
    End Class

    Public Class IvcproMediaGateEvents_OnAcceptClientEvent
    End Class

    Public Class IvcproMediaGateEvents_OnClientConnectEvent
    End Class

    Public Class IvcproMediaGateEvents_OnClientDisconnectEvent
    End Class

    ''' <summary>Media gate: a server side that is up while Active, and one client link.</summary>
    Public Class AxvcproMediaGateX
        Inherits AxvcproControl

        Public Event OnAcceptClient(ByVal sender As Object, ByVal e As IvcproMediaGateEvents_OnAcceptClientEvent)
        Public Event OnClientConnect(ByVal sender As Object, ByVal e As IvcproMediaGateEvents_OnClientConnectEvent)
        Public Event OnClientDisconnect(ByVal sender As Object, ByVal e As IvcproMediaGateEvents_OnClientDisconnectEvent)

        Private _Active As Boolean
        Private _ClientActive As Boolean

        Public Overridable Property BindTo As String = ""
        Public Overridable Property DeviceId As Integer
        Public Overridable Property PcmNumChannels As Integer = 1
        Public Overridable Property PcmSamplesPerSec As Integer = 8000
        Public Overridable Property PcmBitsPerSample As Integer = 16
        Public Overridable Property OverNum As Integer
        Public Overridable Property Proto As VCProX.unaProtoType
        Public Overridable Property Port As Integer
        Public Overridable ReadOnly Property BytesSent As Integer
        Public Overridable ReadOnly Property BytesReceived As Integer

        ''' <summary>Starting the gate opens its server side; stopping it ends any link.</summary>
        Public Overridable Property Active As Boolean
            Get
                Return _Active
            End Get
            Set(ByVal value As Boolean)
                If Not value Then Disconnect()
                _Active = value
            End Set
        End Property

        Public Overridable ReadOnly Property IsServerActive As Boolean
            Get
                Return _Active
            End Get
        End Property

        Public Overridable ReadOnly Property IsClientActive As Boolean
            Get
                Return _ClientActive
            End Get
        End Property

        ''' <summary>No peer ever attaches to the stand-in's server side.</summary>
        Public Overridable ReadOnly Property ClientCount As Integer
            Get
                Return 0
            End Get
        End Property

        ''' <summary>Opens the client link to a peer; only an active gate connects.</summary>
        Public Overridable Sub Connect(ByVal address As String)
            If Not _Active OrElse _ClientActive Then Return
            _ClientActive = True
            RaiseEvent OnClientConnect(Me, New IvcproMediaGateEvents_OnClientConnectEvent())
        End Sub

        Public Overridable Sub Disconnect()
            If Not _ClientActive Then Return
            _ClientActive = False
            RaiseEvent OnClientDisconnect(Me, New IvcproMediaGateEvents_OnClientDisconnectEvent())
        End Sub

        ''' <summary>Format chooser: picks the PCM format of the gate; True when one was chosen.</summary>
        Public Overridable Function FormatChoose(ByVal title As String, ByVal parentWindow As Integer) As Boolean
            Using dlg As New Form(), lst As New ListBox(), ok As New Button(), cancel As New Button()
                dlg.Text = title
                dlg.FormBorderStyle = FormBorderStyle.FixedDialog
                dlg.StartPosition = FormStartPosition.CenterParent
                dlg.ClientSize = New Drawing.Size(260, 200)
                lst.SetBounds(10, 10, 240, 140)
                For Each rate As Integer In New Integer() {8000, 11025, 22050, 44100}
                    For Each bits As Integer In New Integer() {8, 16}
                        lst.Items.Add(String.Format("PCM {0} Hz, {1} bit, mono", rate, bits))
                        If rate = PcmSamplesPerSec AndAlso bits = PcmBitsPerSample Then lst.SelectedIndex = lst.Items.Count - 1
                    Next
                Next
                ok.Text = "OK"
                ok.DialogResult = DialogResult.OK
                ok.SetBounds(90, 160, 75, 28)
                cancel.Text = "Cancel"
                cancel.DialogResult = DialogResult.Cancel
                cancel.SetBounds(175, 160, 75, 28)
                dlg.Controls.AddRange(New Control() {lst, ok, cancel})
                dlg.AcceptButton = ok
                dlg.CancelButton = cancel
                If dlg.ShowDialog(Control.FromHandle(New IntPtr(parentWindow))) <> DialogResult.OK OrElse lst.SelectedIndex < 0 Then Return False
                Dim parts() As String = lst.SelectedItem.ToString().Split(" "c)
                PcmSamplesPerSec = CInt(parts(1))
                PcmBitsPerSample = CInt(parts(3))
                PcmNumChannels = 1
                Return True
            End Using
        End Function

    End Class

End Namespace

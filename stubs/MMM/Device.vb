' Plain device stand-in for the Bluetooth stethoscope SDK MMM.HealthCare.Scopes.Device:
' only the members 002_SoSteth's setup dialog calls. There is no Bluetooth here; the
' "paired" stethoscopes are the serial numbers listed in the setting
' bluetooth/pairedStethoscopes of the program's settings file (separated by ";"),
' none by default.

''' <summary>Logger type the SDK logs through once registered.</summary>
Public Class Log4NetLogger
End Class

''' <summary>A paired stethoscope.</summary>
Public Class Stethoscope
    Private ReadOnly _SerialNumber As String

    Public Sub New(ByVal serialNumber As String)
        _SerialNumber = serialNumber
    End Sub

    Public ReadOnly Property SerialNumber As String
        Get
            Return _SerialNumber
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _SerialNumber
    End Function
End Class

Public Interface IBluetoothManager
    Function GetPairedDevices() As IList(Of Stethoscope)
End Interface

Public NotInheritable Class ConfigurationFactory
    Private Shared _LoggerType As Type

    Private Sub New()
    End Sub

    Public Shared Sub RegisterLogger(Of T As New)()
        _LoggerType = GetType(T)
    End Sub

    Public Shared Function GetBluetoothManager() As IBluetoothManager
        Return New BluetoothManager()
    End Function

    Private Class BluetoothManager
        Implements IBluetoothManager

        Public Function GetPairedDevices() As IList(Of Stethoscope) Implements IBluetoothManager.GetPairedDevices
            Dim devices As New List(Of Stethoscope)
            Dim paired As String = SoConfigFile.ConfigFile.Instance().GetString("bluetooth/pairedStethoscopes", "")
            For Each serialNumber As String In paired.Split(";"c)
                If serialNumber.Trim() <> "" Then devices.Add(New Stethoscope(serialNumber.Trim()))
            Next
            Return devices
        End Function
    End Class
End Class

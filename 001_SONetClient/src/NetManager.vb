' Samples per-interface IPv4 byte counters on a one-second timer and turns the change between
' consecutive samples into send and receive rates with running peaks. It also keeps a locked
' registry of NetClient objects whose requested bandwidths can be totalled. One shared instance is
' reached through Instance. StartMonitoring creates the timer and takes an immediate sample, and
' each sample updates the NetStatistics dictionary, keyed by interface name, under its lock.
' StopMonitoring disposes the timer and closes the monitor window.
Imports System.Net.NetworkInformation


Public Class NetManager

    ''' <summary>
    ''' Per-interface record holding the latest and previous samples plus the rates derived from
    ''' them; the peak values only ever rise, since nothing in this class resets them.
    ''' </summary>
    Public Class InterfaceStatistics
        Public Name As String

        ' Actual Statistics Information (from .NET)
        Public Statistics As System.Net.NetworkInformation.IPv4InterfaceStatistics
        Public LastStatistics As System.Net.NetworkInformation.IPv4InterfaceStatistics

        ' Computed Values Since Last Statistics Sample
        Public SendBytesPerSecond As Double
        Public ReceiveBytesPerSecond As Double
        Public PeakSendBytesPerSecond As Double
        Public PeakReceiveBytesPerSecond As Double

        ' Measured Bytes per second
        Public MeasuredSendBytesPerSecond As Double
        Public MeasuredReceiveBytesPerSecond As Double
    End Class

    Public Class NetStatistics
        Public StatisticsStopwatch As Stopwatch
        ''' <summary>
        ''' Stopwatch reading, in milliseconds, of the latest sample; the next sample's elapsed time
        ''' is measured from this value.
        ''' </summary>
        Public LastUpdatedMs As Long
        Public Interfaces As Dictionary(Of String, InterfaceStatistics)
    End Class

    ''' <summary>
    ''' Holds the single shared instance, created by the shared field initializer when this nested
    ''' class is first used.
    ''' </summary>
    Friend Class SingletonCreator
        Public Shared instance As New NetManager()
    End Class

    Private _IsRunning As Boolean = False
    ''' <summary>
    ''' Set while a sample is being taken, so an overlapping timer tick or direct call returns at
    ''' once instead of sampling twice.
    ''' </summary>
    Private _InTimerCallback As Boolean = False
    Private _StopRunning As Boolean = False
    Private _NetClients As List(Of NetClient)
    Private _NetClientsLock As New Object
    Private _NetStatistics As NetStatistics
    Private _NetStatisticsLock As New Object
    Private _StatisticsTimer As Threading.Timer
    Private Const _SamplingInterval As Long = 1000 ' Milliseconds
    Private _MonitorNetworkWindow As MonitorNetwork


    ' Singleton implementation
    Public Shared Function Instance() As NetManager
        Return SingletonCreator.instance
    End Function

    Public ReadOnly Property Statistics As NetStatistics
        Get
            SyncLock _NetStatisticsLock
                Return _NetStatistics
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property NetClientCount As Integer
        Get
            Return _NetClients.Count
        End Get
    End Property

    Public ReadOnly Property TotalRequestedUploadBandwidth As Integer
        Get
            Dim totalUpload As Integer = 0
            ' Copies the list under the lock and sums outside it, so each client's property getter
            ' runs without the lock held and an Add or Remove on another thread cannot disturb the
            ' enumeration.
            Dim netClients As New List(Of NetClient)
            SyncLock (_NetClientsLock)
                netClients.AddRange(_NetClients)
            End SyncLock
            For Each client In netClients
                totalUpload = totalUpload + client.RequestedUploadBandwidth
            Next
            Return totalUpload
        End Get
    End Property

    Public ReadOnly Property TotalRequestedDownloadBandwidth As Integer
        Get
            Dim totalDownload As Integer = 0
            ' Same snapshot-then-sum approach as the upload total.
            Dim netClients As New List(Of NetClient)
            SyncLock (_NetClientsLock)
                netClients.AddRange(_NetClients)
            End SyncLock
            For Each client In netClients
                totalDownload = totalDownload + client.RequestedDownloadBandwidth
            Next
            Return totalDownload
        End Get
    End Property

    Sub New()
        _NetClients = New List(Of NetClient)
        _NetStatistics = New NetStatistics()
        _NetStatistics.LastUpdatedMs = 0
        _NetStatistics.Interfaces = New Dictionary(Of String, InterfaceStatistics)
        ' The stopwatch starts here and is never reset, so every sample time is milliseconds since
        ' construction.
        _NetStatistics.StatisticsStopwatch = Stopwatch.StartNew
    End Sub

    Public Sub StartMonitoring()
        ' Only the first call creates the timer; later calls while it exists just take an extra
        ' sample.
        If _StatisticsTimer Is Nothing Then
            ' Create statistics sampling timer that runs every second
            _StopRunning = False
            _IsRunning = True
            ' Marks the start time so the first timer tick measures its interval from this moment.
            _NetStatistics.LastUpdatedMs = _NetStatistics.StatisticsStopwatch.ElapsedMilliseconds
            Dim timerCallback As New Threading.TimerCallback(AddressOf OnStatisticsTimedEvent)
            ' The first tick fires after one interval, then once per interval.
            _StatisticsTimer = New Threading.Timer(timerCallback, Nothing, _SamplingInterval, _SamplingInterval)
        End If
        ' This immediate sample stores each interface's baseline; interfaces with no earlier
        ' sample get no rates computed on this call.
        OnStatisticsTimedEvent()
    End Sub

    Public Sub StopMonitoring()
        If Not _StatisticsTimer Is Nothing Then
            _StopRunning = True
            ' A tick that is already running may still finish after Dispose returns.
            _StatisticsTimer.Dispose()
            _StatisticsTimer = Nothing
        End If
        HideMonitorWindow()
    End Sub

    Public Sub AddNetClient(ByVal netClient As NetClient)
        SyncLock (_NetClientsLock)
            _NetClients.Add(netClient)
        End SyncLock
    End Sub

    Public Sub RemoveNetClient(ByVal netClient As NetClient)
        SyncLock (_NetClientsLock)
            _NetClients.Remove(netClient)
        End SyncLock
    End Sub

    Public Sub ShowMonitorWindow()
        ' At most one window exists; calling Show while one is open does nothing until
        ' HideMonitorWindow clears the field.
        If (_MonitorNetworkWindow Is Nothing) Then
            _MonitorNetworkWindow = New MonitorNetwork
            _MonitorNetworkWindow.Show()
        End If
    End Sub

    Public Sub HideMonitorWindow()
        If Not _MonitorNetworkWindow Is Nothing Then
            _MonitorNetworkWindow.Close()
            _MonitorNetworkWindow = Nothing
        End If
    End Sub

    Public Sub OnStatisticsTimedEvent()
        If (_InTimerCallback) Then Exit Sub
        _InTimerCallback = True
        Try
            Dim networkInterfaces() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
            SyncLock (_NetStatisticsLock)

                ' Get new measurement time
                Dim NewMeasurementTimeMs As Long = _NetStatistics.StatisticsStopwatch.ElapsedMilliseconds
                ' Elapsed time since the previous sample, about 1000 for a normal tick and near 0
                ' for the sample StartMonitoring takes right after resetting LastUpdatedMs.
                Dim deltaTimeMs As Long = NewMeasurementTimeMs - _NetStatistics.LastUpdatedMs
                _NetStatistics.LastUpdatedMs = NewMeasurementTimeMs

                ' Update Statistics for each interface
                For Each netInterface In networkInterfaces
                    Dim ifaceStats As InterfaceStatistics
                    ' An interface seen for the first time gets a fresh record, and records for
                    ' interfaces that later vanish stay in the dictionary.
                    If _NetStatistics.Interfaces.ContainsKey(netInterface.Name) Then
                        ifaceStats = _NetStatistics.Interfaces.Item(netInterface.Name)
                    Else
                        ifaceStats = New InterfaceStatistics
                        _NetStatistics.Interfaces.Add(netInterface.Name, ifaceStats)
                    End If

                    ' Save the name
                    ifaceStats.Name = netInterface.Name

                    ' get both the current statistics and the previous statistics
                    Dim NewInterfaceStatistics As IPv4InterfaceStatistics = New IPv4StatisticsSample(netInterface.GetIPv4Statistics)
                    Dim OldInterfaceStatistics As IPv4InterfaceStatistics = ifaceStats.Statistics

                    ' Do we have a new AND an old statistic sample?
                    If deltaTimeMs > 0 And Not OldInterfaceStatistics Is Nothing Then

                        ' Update values
                        Dim deltaBytes As Int64 = NewInterfaceStatistics.BytesSent - OldInterfaceStatistics.BytesSent
                        ' Bytes per millisecond scaled to per second in Double, since the /
                        ' operator yields Double; for example 250000 bytes over 500 ms gives
                        ' 500000 bytes per second.
                        ifaceStats.SendBytesPerSecond = (deltaBytes / deltaTimeMs) * 1000
                        If ifaceStats.SendBytesPerSecond > ifaceStats.PeakSendBytesPerSecond Then ifaceStats.PeakSendBytesPerSecond = ifaceStats.SendBytesPerSecond
                        deltaBytes = NewInterfaceStatistics.BytesReceived - OldInterfaceStatistics.BytesReceived
                        ifaceStats.ReceiveBytesPerSecond = (deltaBytes / deltaTimeMs) * 1000
                        If ifaceStats.ReceiveBytesPerSecond > ifaceStats.PeakReceiveBytesPerSecond Then ifaceStats.PeakReceiveBytesPerSecond = ifaceStats.ReceiveBytesPerSecond

                    End If

                    ' Save Statistics Information
                    ifaceStats.LastStatistics = ifaceStats.Statistics
                    ifaceStats.Statistics = NewInterfaceStatistics

                Next

            End SyncLock

        Finally
            ' Cleared in Finally so an exception from the interface query cannot leave later
            ' samples blocked.
            _InTimerCallback = False
        End Try

    End Sub

End Class

Imports System.Net.NetworkInformation

''' <summary>
''' The counters of an adapter fixed at the moment of sampling. Mono's IPv4InterfaceStatistics
''' reads the system's counters anew on every access, so NetManager's old and new samples
''' would always show the same bytes; this copy keeps each sample as taken.
''' </summary>
Friend Class IPv4StatisticsSample
    Inherits IPv4InterfaceStatistics

    Public Sub New(ByVal live As IPv4InterfaceStatistics)
        BytesReceived = live.BytesReceived
        BytesSent = live.BytesSent
        IncomingPacketsDiscarded = live.IncomingPacketsDiscarded
        IncomingPacketsWithErrors = live.IncomingPacketsWithErrors
        IncomingUnknownProtocolPackets = live.IncomingUnknownProtocolPackets
        NonUnicastPacketsReceived = live.NonUnicastPacketsReceived
        NonUnicastPacketsSent = live.NonUnicastPacketsSent
        OutgoingPacketsDiscarded = live.OutgoingPacketsDiscarded
        OutgoingPacketsWithErrors = live.OutgoingPacketsWithErrors
        OutputQueueLength = live.OutputQueueLength
        UnicastPacketsReceived = live.UnicastPacketsReceived
        UnicastPacketsSent = live.UnicastPacketsSent
    End Sub

    Public Overrides ReadOnly Property BytesReceived As Long
    Public Overrides ReadOnly Property BytesSent As Long
    Public Overrides ReadOnly Property IncomingPacketsDiscarded As Long
    Public Overrides ReadOnly Property IncomingPacketsWithErrors As Long
    Public Overrides ReadOnly Property IncomingUnknownProtocolPackets As Long
    Public Overrides ReadOnly Property NonUnicastPacketsReceived As Long
    Public Overrides ReadOnly Property NonUnicastPacketsSent As Long
    Public Overrides ReadOnly Property OutgoingPacketsDiscarded As Long
    Public Overrides ReadOnly Property OutgoingPacketsWithErrors As Long
    Public Overrides ReadOnly Property OutputQueueLength As Long
    Public Overrides ReadOnly Property UnicastPacketsReceived As Long
    Public Overrides ReadOnly Property UnicastPacketsSent As Long
End Class

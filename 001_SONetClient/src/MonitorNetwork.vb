''' <summary>
''' Shows NetManager's per-adapter statistics (bytes per second sent and received, and their
''' peaks), refreshed every second while NetManager.StartMonitoring keeps sampling.
''' </summary>
Public Class MonitorNetwork

    Private Sub MonitorNetwork_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        RefreshStatistics()
        tmrRefresh.Start()
    End Sub

    Private Sub tmrRefresh_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRefresh.Tick
        RefreshStatistics()
    End Sub

    Private Sub RefreshStatistics()
        Dim stats As NetManager.NetStatistics = NetManager.Instance.Statistics
        Dim interfaces As List(Of NetManager.InterfaceStatistics)
        ' The sampling thread may add an adapter while this copies; the next tick retries.
        Try
            interfaces = New List(Of NetManager.InterfaceStatistics)(stats.Interfaces.Values)
        Catch ex As InvalidOperationException
            Exit Sub
        End Try
        lvStatistics.BeginUpdate()
        lvStatistics.Items.Clear()
        For Each ifaceStats In interfaces
            Dim item As New ListViewItem(ifaceStats.Name)
            item.SubItems.Add(ifaceStats.SendBytesPerSecond.ToString("N0"))
            item.SubItems.Add(ifaceStats.ReceiveBytesPerSecond.ToString("N0"))
            item.SubItems.Add(ifaceStats.PeakSendBytesPerSecond.ToString("N0"))
            item.SubItems.Add(ifaceStats.PeakReceiveBytesPerSecond.ToString("N0"))
            lvStatistics.Items.Add(item)
        Next
        lvStatistics.EndUpdate()
        lblClients.Text = "Net clients: " & NetManager.Instance.NetClientCount & "    Sampled at: " & (stats.LastUpdatedMs / 1000).ToString("N1") & " s"
    End Sub

End Class

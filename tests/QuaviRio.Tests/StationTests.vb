Imports System.Collections.Concurrent
Imports System.Net
Imports System.Net.Sockets
Imports QuaviRio

''' <summary>
''' What the Patients window does for the selected station over the program's link (Net_Client),
''' here a loopback link whose far end records the commands it gets.
''' </summary>
<Collection("Program")>
Public Class StationTests
    Implements IDisposable

    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port, and the constructor then reads the real
    ''' port from LocalEndpoint.
    ''' </summary>
    Private ReadOnly _Listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly _Far As New SONetClient.NetClient
    ''' <summary>
    ''' Each command the far end receives is recorded as "name parameters data", with data decoded
    ''' by the default encoding and an empty string when no data came, so a test compares one plain
    ''' string.
    ''' </summary>
    Private ReadOnly _Received As New BlockingCollection(Of String)
    Private ReadOnly _Patients As New frmConnection
    Private ReadOnly _Station As New ConnectionInfo With {.Key = "st-9", .IPAddress = "127.0.0.1"}

    Public Sub New()
        _Listener.Start()
        AddHandler _Far.ReceivedCommand, Sub(s, e) _Received.Add(e.CommandName & " " & e.Parameters & " " & If(e.Data Is Nothing, "", Text.Encoding.Default.GetString(e.Data)))
        ' The accept is started before Net_Client.Connect so the pending connection is taken up,
        ' and .Result then blocks until the socket is accepted.
        Dim accepting = _Listener.AcceptSocketAsync()
        Net_Client = New SONetClient.NetClient
        Net_Client.Connect("127.0.0.1", CType(_Listener.LocalEndpoint, IPEndPoint).Port)
        Dim accepted As New SONetClient.TCPClientEX()
        accepted.Client = accepting.Result
        _Far.AttachAndMonitor(accepted)
        ' MyConID is the value the station commands carry after the station key, as in
        ' "STARTSTETHOSCOPE st-9 doc-1".
        MyConID = "doc-1"

        _Station.FolderInfo.Description = "Alice"
        ' Reading Handle creates the list view's window before the row is added and selected.
        Dim listHandle As IntPtr = _Patients.lvPatients.Handle
        Dim row As ListViewItem = _Patients.lvPatients.Items.Add(_Station.Key, "Alice", "")
        ' The row's Tag holds the station's ConnectionInfo, and the audio test expects this very
        ' object back.
        row.Tag = _Station
        row.Selected = True
        frm_Conlist = _Patients
    End Sub

    Private Function NextCommand() As String
        Dim command As String = Nothing
        ' Waits at most 10 seconds (10000 ms) for a command and fails the test when none comes.
        Assert.True(_Received.TryTake(command, 10000), "nothing reached the station")
        Return command
    End Function

    <Fact>
    Public Sub StethoscopeButtonStartsThenStopsTheStationsStethoscope()
        ' The same menu item toggles, so the first click must send the start command and the
        ' second the stop command.
        _Patients.miStethoscope.PerformClick()
        Assert.Equal("STARTSTETHOSCOPE st-9 doc-1", NextCommand())

        _Patients.miStethoscope.PerformClick()
        Assert.Equal("STOPSTETHOSCOPE st-9 doc-1", NextCommand())
        Assert.False(Stethoscope.IsOpen)
    End Sub

    <Fact>
    Public Sub AudioWindowAttachesToTheSelectedStation()
        Dim audio As New frmAudConf
        Try
            audio.Show()

            Assert.Same(_Station, audio.AttachedConnectionInfo)
            Assert.True(audio.AudioConference.IsConnected)
        Finally
            audio.Close()
        End Try
        ' Checked after Close, so closing the window must also end the conference link.
        Assert.False(audio.AudioConference.IsConnected)
    End Sub

    <Fact>
    Public Sub AudioWindowClosedByTheUser_OpensAgainOnTheNextClick()
        _Patients.miAudConf.PerformClick()
        ' frAud holds the audio window the click opened, and after the user closes it the next
        ' click must make a new window rather than reuse the closed one.
        Dim first As frmAudConf = frAud
        first.Close()

        _Patients.miAudConf.PerformClick()
        Try
            Assert.NotNull(frAud)
            Assert.NotSame(first, frAud)
        Finally
            If frAud IsNot Nothing Then frAud.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The program's link is disposed and cleared first, then the module's Patients reference, the
    ''' far end, the listener and the form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Net_Client.Dispose()
        Net_Client = Nothing
        frm_Conlist = Nothing
        _Far.Dispose()
        _Listener.Stop()
        _Patients.Dispose()
    End Sub
End Class

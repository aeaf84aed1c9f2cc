Imports System.Net
Imports System.Net.Sockets
Imports SoConfigFile
Imports SONetClient

' The settings are one shared instance per process: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The stethoscope session over a loopback pair of NetClients (doctor and station), with a
''' socat pseudo-terminal pair standing for the stethoscope on its serial port, and the setup
''' dialog as ShowConfiguration opens it.
''' </summary>
Public Class SoStethTests
    Implements IDisposable

    ''' <summary>
    ''' A temporary folder of this test instance only, holding the settings file and the socat link
    ''' files.
    ''' </summary>
    Private ReadOnly _Folder As String = Path.Combine(Path.GetTempPath(), "SoStethTests" & Guid.NewGuid().ToString("N"))
    Private ReadOnly _Config As ConfigFile
    ''' <summary>
    ''' Socat processes and NetClients are collected here and disposed in Dispose, each in its own
    ''' Try, so one failure doesn't stop the rest or the folder's removal.
    ''' </summary>
    Private ReadOnly _Disposables As New List(Of IDisposable)

    Public Sub New()
        Directory.CreateDirectory(_Folder)
        _Config = ConfigFile.Instance()
        _Config.LoadCommon(_Folder, "configDoctor.xml")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each d As IDisposable In _Disposables
            Try
                d.Dispose()
            Catch ex As Exception
            End Try
        Next
        ' Removed after the socat processes are killed, together with the link files in it.
        Directory.Delete(_Folder, True)
    End Sub

    ''' <summary>Starts socat with a pseudo-terminal pair; returns the program's end and the device's end.</summary>
    Private Function MakePortPair() As String()
        Dim portA As String = Path.Combine(_Folder, "ttyA"), portB As String = Path.Combine(_Folder, "ttyB")
        ' Socat joins two raw pseudo-terminals with echo off, and link= names them by paths in the
        ' test folder, so bytes written to one come out of the other.
        Dim socat As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & portA & " pty,raw,echo=0,link=" & portB) With {.UseShellExecute = False})
        _Disposables.Add(New KillOnDispose(socat))
        ' Polls every 50 ms for up to 10 seconds until both links exist.
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do Until File.Exists(portA) AndAlso File.Exists(portB)
            Assert.True(DateTime.Now < until, "socat made no pseudo-terminals")
            Thread.Sleep(50)
        Loop
        Return New String() {portA, portB}
    End Function

    Private Class KillOnDispose
        Implements IDisposable
        Private ReadOnly _Process As Process
        Public Sub New(ByVal p As Process)
            _Process = p
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Kills socat only if it still runs, then waits up to 5 seconds for it to end.
            If Not _Process.HasExited Then _Process.Kill()
            _Process.WaitForExit(5000)
        End Sub
    End Class

    ''' <summary>A connected doctor/station pair of NetClients on a free loopback port.</summary>
    Private Function MakeClientPair() As NetClient()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim doctor As New NetClient()
        ' The connection waits in the listener's backlog, so the blocking AcceptSocket below
        ' returns at once, and stopping the listener after it leaves the accepted socket open.
        doctor.Connect("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        Dim accepted As New TCPClientEX()
        accepted.Client = listener.AcceptSocket()
        listener.Stop()
        Dim station As New NetClient()
        station.AttachAndMonitor(accepted)
        _Disposables.Add(doctor)
        _Disposables.Add(station)
        Return New NetClient() {doctor, station}
    End Function

    <Fact>
    Public Sub SessionCarriesSoundBetweenThePortAndTheStation()
        Dim ports As String() = MakePortPair()
        _Config.SetString("steth/type", "COM")
        _Config.SetString("steth/port", ports(0))
        _Config.SetString("steth/speed", "115200")
        Dim clients As NetClient() = MakeClientPair()
        Dim doctor As NetClient = clients(0), station As NetClient = clients(1)

        ' As the program joins it: every command from the station is offered to the
        ' stethoscope first.
        Dim steth As New SoSteth()
        ' Every command that reaches the doctor's client goes to Check_ReceivedCommand, which
        ' returns True for the commands it takes.
        AddHandler doctor.ReceivedCommand, Sub(sender, e) steth.Check_ReceivedCommand(sender, e)
        Dim atStation As New Concurrent.BlockingCollection(Of NetClient.ReceivedCommandEventArgs)
        AddHandler station.ReceivedCommand, Sub(sender, e) atStation.Add(e)

        steth.Initialize()
        ' The doctor's client is the link the session sends the stethoscope's sound over.
        steth.OpenSerialPort(doctor, SoSteth.BluetoothStethChannelInfo.LocalSteth)
        Assert.True(steth.IsOpen)

        ' A buffer size of 1 lets writes and reads go straight to the pseudo-terminal.
        Using device As New FileStream(ports(1), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            ' The stethoscope's bytes reach the station.
            device.Write(New Byte() {1, 2, 3, 250}, 0, 4)
            device.Flush()
            Dim received As New List(Of Byte)
            ' The four bytes may come split over several STETHDATA commands, so they are collected
            ' until all four are in.
            Do While received.Count < 4
                Dim e As NetClient.ReceivedCommandEventArgs = Nothing
                Assert.True(atStation.TryTake(e, 10000), "no sound reached the station")
                Assert.Equal(SoSteth.STETHDATA, e.CommandName)
                received.AddRange(e.Data)
            Loop
            Assert.Equal(New Byte() {1, 2, 3, 250}, received.ToArray())

            ' The station's sound reaches the stethoscope.
            station.SendCommand(SoSteth.STETHDATA, "", New Byte() {9, 8, 7})
            Dim fromStation(2) As Byte
            ' Reading the pseudo-terminal blocks, so it runs in a task waited on for 10 seconds,
            ' looping because Read may return fewer bytes than asked.
            Dim reading As Threading.Tasks.Task = Threading.Tasks.Task.Run(
                Sub()
                    Dim offset As Integer = 0
                    Do While offset < 3
                        offset += device.Read(fromStation, offset, 3 - offset)
                    Loop
                End Sub)
            Assert.True(reading.Wait(10000), "no sound reached the port")
            Assert.Equal(New Byte() {9, 8, 7}, fromStation)
        End Using

        steth.CloseSerialPort()
        Assert.False(steth.IsOpen)
    End Sub

    <Fact>
    Public Sub OnlyStethoscopeCommandsAreTakenAndTheirSoundIsDroppedWithoutASession()
        Dim steth As New SoSteth()
        ' STETHDATA is taken (True) even with no session open, and its data is dropped; PING is
        ' left to others (False).
        Assert.True(steth.Check_ReceivedCommand(Nothing, New NetClient.ReceivedCommandEventArgs("STETHDATA", "", New Byte() {1})))
        Assert.False(steth.Check_ReceivedCommand(Nothing, New NetClient.ReceivedCommandEventArgs("PING", "", Nothing)))
        Assert.False(steth.IsOpen)
    End Sub

    <Fact>
    Public Sub SessionStaysClosedWhenThePortCantBeOpenedOrTheStethoscopeIsNotCOM()
        Dim steth As New SoSteth()
        _Config.SetString("steth/type", "COM")
        ' A port path that doesn't exist, so opening fails and the session stays closed.
        _Config.SetString("steth/port", Path.Combine(_Folder, "missing"))
        steth.Initialize()
        steth.OpenSerialPort(Nothing, SoSteth.BluetoothStethChannelInfo.LocalSteth)
        Assert.False(steth.IsOpen)

        Dim ports As String() = MakePortPair()
        ' With the type set to Bluetooth the session stays closed, even though the port now
        ' exists.
        _Config.SetString("steth/type", "Bluetooth")
        _Config.SetString("steth/port", ports(0))
        steth.Initialize()
        steth.OpenSerialPort(Nothing, SoSteth.BluetoothStethChannelInfo.LocalSteth)
        Assert.False(steth.IsOpen)
    End Sub

    <Fact>
    Public Sub IsAvailableOnlyWhenAPortIsConfigured()
        ' Fresh settings have no port; "0" and "None" also count as none, while "COM3" counts as a
        ' port.
        Assert.False(SoSteth.IsAvailable)
        _Config.SetString("steth/port", "0")
        Assert.False(SoSteth.IsAvailable)
        _Config.SetString("steth/port", "None")
        Assert.False(SoSteth.IsAvailable)
        _Config.SetString("steth/port", "COM3")
        Assert.True(SoSteth.IsAvailable)
    End Sub

    ''' <summary>Shows the setup dialog through ShowConfiguration and acts on it once it is up.</summary>
    Private Sub WithSetupDialog(ByVal act As Action(Of Form))
        ' This Windows Forms timer ticks on the message loop the setup dialog runs, looks for the
        ' form named frmSetup, and stops once it is found so the action runs once.
        Dim timer As New System.Windows.Forms.Timer() With {.Interval = 100}
        Dim failure As Exception = Nothing
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = "frmSetup")
                If dialog Is Nothing Then Exit Sub
                timer.Stop()
                Try
                    act(dialog)
                Catch ex As Exception
                    ' The dialog is closed on failure so ShowConfiguration returns, and the error
                    ' is thrown after it.
                    failure = ex
                    dialog.Close()
                End Try
            End Sub
        timer.Start()
        Dim steth As New SoSteth()
        steth.ShowConfiguration()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("dialog step failed", failure)
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal dialog As Form, ByVal name As String) As T
        ' Searches nested controls and takes the first match.
        Return CType(dialog.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub SetupListsPairedStethoscopesOKSavesTheChoiceAndReopeningSelectsIt()
        ' A semicolon-separated list, shown as two entries in the Bluetooth list.
        _Config.SetString("bluetooth/pairedStethoscopes", "SN-1;SN-2")
        WithSetupDialog(
            Sub(dialog)
                Assert.True(Find(Of RadioButton)(dialog, "rbCOM").Checked)
                Find(Of RadioButton)(dialog, "rbBluetooth").Checked = True
                Dim list As ComboBox = Find(Of ComboBox)(dialog, "cbBluetooth")
                Assert.Equal(New String() {"SN-1", "SN-2"}, list.Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToArray())
                list.SelectedIndex = 1
                Find(Of Button)(dialog, "OK_Button").PerformClick()
            End Sub)

        ' The file is loaded again so the test checks what OK wrote to disk.
        Dim saved As ConfigFile = ConfigFile.Instance()
        saved.LoadCommon(_Folder, "configDoctor.xml")
        Assert.Equal("Bluetooth", saved.GetString("steth/type", ""))
        Assert.Equal("SN-2", saved.GetString("steth/port", ""))

        WithSetupDialog(
            Sub(dialog)
                ' Reopening the dialog must select the saved stethoscope again.
                Assert.Equal("SN-2", Find(Of ComboBox)(dialog, "cbBluetooth").SelectedItem.ToString())
                Find(Of Button)(dialog, "Cancel_Button").PerformClick()
            End Sub)
    End Sub

    <Fact>
    Public Sub SetupCancelSavesNothing()
        WithSetupDialog(
            Sub(dialog)
                Find(Of ComboBox)(dialog, "cbPort").SelectedIndex = 1
                Find(Of TextBox)(dialog, "txtSpeed").Text = "19200"
                Find(Of Button)(dialog, "Cancel_Button").PerformClick()
            End Sub)

        ' After Cancel no settings file is written and the setting in memory stays empty.
        Assert.False(File.Exists(Path.Combine(_Folder, "configDoctor.xml")))
        Assert.Equal("", _Config.GetString("steth/speed", ""))
    End Sub

End Class

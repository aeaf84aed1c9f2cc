Imports SoConfigFile
Imports SoAudioConf

Public Class ConferenceTests
    Implements IDisposable

    Private Shared ReadOnly CommonFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits without hyphens, a folder name of this test instance
    ''' only.
    ''' </summary>
    Private ReadOnly Folder As String = Guid.NewGuid().ToString("N")
    Private ReadOnly Config As ConfigFile

    ' Each test reads and writes a settings file of its own.
    Public Sub New()
        ' ConfigFile.Instance is one shared object, and LoadCommon points it at this test's file
        ' under the common application data folder, the same path Dispose builds with
        ' Path.Combine.
        Config = ConfigFile.Instance()
        Config.LoadCommon("Vital Tests\" & Folder, "configDoctor.xml")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dim full As String = Path.Combine(CommonFolder, "Vital Tests", Folder)
        ' The test's folder is removed with all its files, and the shared "Vital Tests" parent
        ' only when nothing else is left in it.
        If Directory.Exists(full) Then Directory.Delete(full, True)
        Dim parent As String = Path.GetDirectoryName(full)
        If Directory.Exists(parent) AndAlso Not Directory.EnumerateFileSystemEntries(parent).Any() Then Directory.Delete(parent)
    End Sub

    ' A wave-in device listing three inputs, so that the chosen index tells which one was matched.
    Private Class ThreeInputs
        Inherits AxVCProX.AxvcproWaveInDeviceX
        Public Overrides Function GetDeviceCount() As Integer
            Return 3
        End Function
        Public Overrides Function GetDeviceName(ByVal deviceId As Integer) As String
            ' Indices 0 and 2 share the name "Line In", so a match on the last one gives 2, not 0.
            Return {"Line In", "Headset", "Line In"}(deviceId)
        End Function
    End Class

    Private Shared Sub Click(form As Form, name As String)
        ' Find with True searches nested controls too, and the first match is taken.
        CType(form.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub WizardSavesTheRecommendedValuesAndReconfiguresTheGate()
        ' 44100 Hz and 8 bits are saved first, so the dialog must show 44100 before the defaults
        ' replace it.
        Config.SetInteger("audio/samplesPerSecond", 44100)
        Config.SetInteger("audio/bitsPerSample", 8)
        Using conf As New Conference
            conf.InitializeClientMode("127.0.0.1")
            Dim shownRate As String = Nothing
            Dim result As DialogResult
            ' The handler runs on Application.Idle while the wizard's dialog is up, does nothing
            ' until frmSetup is visible, and then removes itself so it acts once.
            Dim onIdle As EventHandler =
                Sub(s, e)
                    Dim dlg As Form = Application.OpenForms.OfType(Of frmSetup)().FirstOrDefault()
                    If dlg Is Nothing OrElse Not dlg.Visible Then Return
                    RemoveHandler Application.Idle, onIdle
                    shownRate = dlg.Controls.Find("lstSamplesPerSecond", True)(0).Text
                    CType(dlg.Controls.Find("lbDev", True)(0), ListBox).SelectedIndex = 1
                    Click(dlg, "btnUseDefaults")
                    Click(dlg, "btnOK")
                    result = dlg.DialogResult
                End Sub
            AddHandler Application.Idle, onIdle
            conf.Wizard()

            Assert.Equal("44100", shownRate)
            Assert.Equal(DialogResult.OK, result)
            Assert.Equal("Stand-in Microphone", Config.GetString("audio/device", ""))
            ' After the defaults the saved values are a 400 ms buffer, 8000 Hz and 16 bits, and
            ' the gate is set up anew with them.
            Assert.Equal(400, Config.GetInteger("audio/bufferMilliseconds", 0))
            Assert.Equal(8000, Config.GetInteger("audio/samplesPerSecond", 0))
            Assert.Equal(16, Config.GetInteger("audio/bitsPerSample", 0))
            Assert.True(File.Exists(Path.Combine(CommonFolder, "Vital Tests", Folder, "configDoctor.xml")))
            Assert.Equal(8000, conf.Gate.PcmSamplesPerSec)
            Assert.Equal(16, conf.Gate.PcmBitsPerSample)
            Assert.Equal(4, conf.Gate.OverNum)
            ' Both expected bandwidths fit rate × bits ÷ 64, rounded down: 8000 × 16 ÷ 64 = 2000
            ' here, and 11025 × 8 ÷ 64 = 1378.125, giving 1378, in the next test.
            Assert.Equal(2000, conf.BandwidthNeeded)
            Assert.Equal("127.0.0.1", conf.Gate.BindTo)
            Assert.True(conf.Gate.Active)
        End Using
    End Sub

    <Fact>
    Public Sub GateTakesTheLastDeviceOfTheSavedNameElseDeviceZero()
        Using conf As New Conference
            conf.waveIn = New ThreeInputs
            Config.SetString("audio/device", "Line In")
            conf.InitializeServerMode("127.0.0.1")
            ' "Line In" is listed at 0 and 2, and the gate takes 2, the last one.
            Assert.Equal(2, conf.Gate.DeviceId)

            Config.SetString("audio/device", "Speakers")
            conf.InitializeServerMode("127.0.0.1")
            ' A saved name that matches no device gives device 0.
            Assert.Equal(0, conf.Gate.DeviceId)
        End Using
    End Sub

    <Fact>
    Public Sub BandwidthComesFromTheSettingElseFromRateAndBits()
        Using conf As New Conference
            Config.SetInteger("audio/samplesPerSecond", 11025)
            Config.SetInteger("audio/bitsPerSample", 8)
            conf.InitializeClientMode("127.0.0.1")
            Assert.Equal(1378, conf.BandwidthNeeded)

            ' Once audio/bandwidth is set, it is used in place of the value from rate and bits.
            Config.SetInteger("audio/bandwidth", 5000)
            conf.InitializeClientMode("127.0.0.1")
            Assert.Equal(5000, conf.BandwidthNeeded)
        End Using
    End Sub

    <Fact>
    Public Sub LinkRaisesConnectedAndDisconnected()
        Using conf As New Conference
            Dim connected, disconnected As Integer
            ' The events are counted and checked as more than zero, not as an exact count.
            AddHandler conf.Connected, Sub() connected += 1
            AddHandler conf.Disconnected, Sub() disconnected += 1
            conf.InitializeClientMode("127.0.0.1")

            conf.ConnectToServer("127.0.0.1")
            Assert.True(connected > 0)
            Assert.True(conf.IsConnected)
            Assert.Contains("Connected: True", conf.Status)

            conf.Shutdown()
            Assert.True(disconnected > 0)
            Assert.False(conf.IsConnected)
            ' Shutdown must also make the gate inactive.
            Assert.False(conf.Gate.Active)
        End Using
    End Sub

    <Fact>
    Public Sub DisposeShutsTheGateDown()
        Dim conf As New Conference
        Dim disconnected As Integer
        AddHandler conf.Disconnected, Sub() disconnected += 1
        conf.InitializeClientMode("127.0.0.1")
        conf.ConnectToServer("127.0.0.1")
        ' The gate is kept before Dispose so its Active state can be read afterwards.
        Dim gate As AxVCProX.AxvcproMediaGateX = conf.Gate

        conf.Dispose()
        Assert.False(gate.Active)
        Assert.True(disconnected > 0)
    End Sub

    <Fact>
    Public Sub InactiveGateNeitherConnectsNorReportsADisconnect()
        Using conf As New Conference
            Dim events As Integer
            AddHandler conf.Connected, Sub() events += 1
            AddHandler conf.Disconnected, Sub() events += 1

            ' No Initialize call is made, so the gate is inactive, and connecting and shutting
            ' down must raise no event.
            conf.ConnectToServer("127.0.0.1")
            conf.Shutdown()
            Assert.Equal(0, events)
            Assert.False(conf.IsConnected)
        End Using
    End Sub

End Class

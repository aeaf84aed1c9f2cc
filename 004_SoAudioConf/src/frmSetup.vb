' Lets the user choose an audio capture device and format and keeps them in the shared
' configuration instance. On load, the device list is filled with "None" followed by each waveIn
' device, and the saved device is selected. The three format fields are filled from saved values,
' or from 400 ms, 8000 samples/s and 16 bits when none are saved. Any edit to a format field
' recomputes the shown data rate. OK stores all four settings and saves them, while the quality
' button opens the Conference's own dialog.
Imports System.ComponentModel

Public Class frmSetup

    Dim _Conference As Conference

    Sub New(ByVal conference As Conference)

        _Conference = conference

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            Dim conf As Object = SoConfigFile.ConfigFile.Instance()
            ' If no device is selected, SelectedItem is Nothing and this call throws, which the
            ' Catch turns into a Cancel result.
            conf.SetString("audio/device", lbDev.SelectedItem.ToString)
            ' Non-numeric or empty text makes Convert.ToInt32 throw, so no setting is saved.
            conf.SetString("audio/bufferMilliseconds", Convert.ToInt32(lstBufferSize.Text))
            conf.SetString("audio/samplesPerSecond", Convert.ToInt32(lstSamplesPerSecond.Text))
            conf.SetString("audio/bitsPerSample", Convert.ToInt32(lstBitsPerSample.Text))
            conf.Save(Nothing)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Setting DialogResult on a modal form closes it, so the error box is the only
            ' feedback.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End Try

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lbDev_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDev.SelectedIndexChanged
        ' A cleared selection gives -1, which leaves the button state unchanged.
        If lbDev.SelectedIndex >= 0 Then
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim conf As Object
        Dim BufferSize As Integer
        Dim SamplesPerSecond As Integer
        Dim BitsPerSample As Integer
        Dim x As Object
        Dim devName As String = ""
        BufferSize = 400
        SamplesPerSecond = 8000
        BitsPerSample = 16

        conf = SoConfigFile.ConfigFile.Instance()
        ' The keys match those written by btnOK_Click, and each local value is the fallback when a
        ' key is absent.
        devName = conf.GetString("audio/device", devName)
        BufferSize = conf.GetInteger("audio/bufferMilliseconds", BufferSize)
        SamplesPerSecond = conf.GetInteger("audio/samplesPerSecond", SamplesPerSecond)
        BitsPerSample = conf.GetInteger("audio/bitsPerSample", BitsPerSample)

        ' "None" sits at index 0, so waveIn device i appears at list index i+1.
        lbDev.Items.Add("None")
        For i = 0 To waveIn.GetDeviceCount - 1
            lbDev.Items.Add(waveIn.GetDeviceName(i))
        Next

        For Each x In lbDev.Items
            ' If the saved name matches no entry, nothing is selected.
            If devName = x Then
                lbDev.SelectedItem = x
                Exit For
            End If
        Next


        lstBufferSize.Text = BufferSize.ToString
        lstSamplesPerSecond.Text = SamplesPerSecond.ToString
        lstBitsPerSample.Text = BitsPerSample.ToString

        ' Setting Text raises TextChanged only when the text differs, so this call makes sure the
        ' rate label is always filled.
        lstData_TextChanged(Nothing, Nothing)

    End Sub

    Private Sub btnUseDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseDefaults.Click
        ' Each assignment raises TextChanged, which refreshes the rate label.
        lstBufferSize.Text = "400"
        lstSamplesPerSecond.Text = "8000"
        lstBitsPerSample.Text = "16"
    End Sub

    Private Sub lstData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBitsPerSample.TextChanged, lstBufferSize.TextChanged, lstSamplesPerSecond.TextChanged
        Dim samples As Integer = -1
        Dim bits As Integer = -1
        Dim rate As Integer

        If Not Integer.TryParse(lstSamplesPerSecond.Text, samples) Then
            lblDataRate.Text = "Invalid Samples per second"
            Exit Sub
        End If

        If Not Integer.TryParse(lstBitsPerSample.Text, bits) Then
            lblDataRate.Text = "Invalid Bits per sample"
            Exit Sub
        End If

        ' For example, 8000 samples at 16 bits gives 128000 bits, shown as 128 kb/sec.
        rate = samples * bits \ 1000
        ' Integer division truncates, so 11025 × 8 = 88200 is shown as 88 kb/sec. Buffer size is
        ' not part of the rate, although its edits still run this handler.
        lblDataRate.Text = rate.ToString & " kb/sec"
    End Sub

    Private Sub btnQuality_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuality.Click
        _Conference.ShowSoundQualityDialog(CInt(Me.Handle))
    End Sub

End Class

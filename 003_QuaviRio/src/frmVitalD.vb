' Shows a patient's live vital values and a sweeping ECG trace, and sends the operator's ECG
' commands to the server through Net_Client. Incoming data reaches the form as name/value entries
' in Messages. A 10 ms UI timer runs MessageLoop, which takes one entry per tick; DecodeVitals
' turns each VITALS entry into further entries, and the other entries update the vital controls
' and buttons. A separate thread runs DrawBarDX, which dequeues sample blocks from GraphQ and
' draws one Direct3D line segment per render period into pbGraph, under _deviceLock and only while
' dxReady is set. Freezing is a handshake: btnFreeze sets _Freezing, the render thread posts
' ECGFREEZE, and MessageLoop paints the buffered points as a still image.
Imports QuaviRio.mdlMain
Imports System.Security.Cryptography
Imports QuaviRio.UtilClass
Imports Microsoft.DirectX.Direct3D
Imports System.Threading
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports SoConfigFile

Public Class frmVitalD
    ''' <summary>
    ''' Queue of ListValue entries, filled by AddMessage from any thread and drained one entry at a
    ''' time by MessageLoop. Every access locks the list itself.
    ''' </summary>
    Public Messages As New ArrayList
    Dim mvar_Conference As Boolean
    Dim mvar_ConferenceAddress As String
    Dim mvar_SelKey As String
    Dim mvarShowGraph As Boolean
    Dim DrawBarThread As System.Threading.Thread
    ''' <summary>
    ''' Only every 4th 16-bit sample of a block is drawn, because starti advances by 2 * 4 bytes.
    ''' The render rate comes from the same value: 500 / 4 = 125 points per second.
    ''' </summary>
    Dim EcgSampleSkip As Short = 4
    Dim yOffset As Integer = 1
    Dim ScaleCount As Short = 0
    ''' <summary>
    ''' _ShowingStill stays true while the frozen image is shown, and DrawBarDX draws nothing then.
    ''' _GraphWidth and _GraphHeight are cached copies of pbGraph's size, read by the render thread.
    ''' _Freezing is set by btnFreeze and cleared by the render thread. _FreezeLeadValues holds one
    ''' y value per x column.
    ''' </summary>
    Dim _ShowingStill As Boolean = False
    Dim _GraphWidth As Integer
    Dim _GraphHeight As Short
    Dim _Freezing As Boolean = False
    Dim _FreezeImage As Image
    Dim _FreezeLeadValues() As Short
    Dim _FreezeLeadValueCount As Integer = 0
    Dim gr As Graphics
    Dim _device As Device = Nothing
    Dim _presentParameters As New PresentParameters
    ''' <summary>
    ''' Taken around every call on _device made by the render thread and by the device event
    ''' handlers, so that a reset clear never interleaves with a segment being drawn.
    ''' </summary>
    Public _deviceLock As Object = New Object
    ''' <summary>
    ''' Maps a vital key such as "NIBP" to its user control. The controls are used late bound, so
    ''' properties such as HR or Systolic are resolved at run time.
    ''' </summary>
    Dim VitalControls As New Hashtable
    Private WithEvents mvar_VitalLimits As QuaviRio.VitalLimits

    ''' <summary>
    ''' Gives the native id of the calling thread; CurrentThread uses it to find the render thread
    ''' among the process threads.
    ''' </summary>
    Public Declare Function GetCurrentThreadId Lib "kernel32.dll" () As Integer
    Public Declare Function GetCurrentProcessorNumber Lib "kernel32.dll" () As Integer

    ''' <summary>
    ''' Appends to the end of the queue under the Messages lock, so entries are handled in the order
    ''' they arrive, whichever thread posts them.
    ''' </summary>
    Public Sub AddMessage(ByVal Name As String, Optional ByVal Value As String = "")
        SyncLock Messages
            Messages.Add(New ListValue(Name, Value))
        End SyncLock
    End Sub

    ''' <summary>
    ''' ECG availability lives in pbGraph.Enabled, so turning ECG off also disables the graph box.
    ''' UpdateButtons reads this value to decide which ECG controls are usable.
    ''' </summary>
    Public Property ECG() As Boolean
        Get
            Return pbGraph.Enabled
        End Get
        Set(ByVal value As Boolean)
            pbGraph.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Rendering is stopped before the server is told. STOPECG is sent only when
    ''' AllowSessionButtons allows it, so a client watching another client's vital session does not
    ''' stop that session's ECG.
    ''' </summary>
    Public Sub StopDxRenderAndDisconnect()
        StopDxRender()
        If _ConnectionInfo IsNot Nothing AndAlso Net_Client IsNot Nothing AndAlso Net_Client.IsConnected Then
            Net_Client.SendCommand("STOPVITALS", _ConnectionInfo.Key, Nothing)
            If AllowSessionButtons() Then
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes("<STOPECG><IP></IP></STOPECG>"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Direct3D device is created on the first activation, once pbGraph exists as a window, and
    ''' is not recreated after that.
    ''' </summary>
    Private Sub frmVitalD_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If _device Is Nothing Then
            CreateDX()
        End If
    End Sub

    Private Sub frmVitalD_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Pending sample blocks are dropped under GraphQLock. FormClosing has already joined the
        ' render thread, so disposing the device here cannot race with drawing.
        SyncLock GraphQLock
            GraphQ.Clear()
        End SyncLock
        If _device IsNot Nothing Then _device.Dispose()
    End Sub

    Private Sub frmVitalD_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        StopDxRenderAndDisconnect()
    End Sub

    Private Sub frmVitalD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ConfigFile As SoConfigFile.ConfigFile
        Dim lvItem As ListViewItem
        Dim ci As ConnectionInfo
        Dim objCtrl As Object
        Dim VitalTick As System.Windows.Forms.Timer

        Try
            ' Turns off the cross-thread access check for all controls, so code that runs off the
            ' UI thread can touch them without raising an exception.
            CheckForIllegalCrossThreadCalls = False
            mvar_VitalLimits = mdlMain.Vital_Limits

            ' The timer is added to the components container, so it is disposed along with the
            ' form.
            VitalTick = New System.Windows.Forms.Timer(components)

            ConfigFile = ConfigFile.Instance()
            ' The saved position is restored, with the current Left and Top as defaults.
            ' frmVitalD_Closing writes the same keys back.
            Left = ConfigFile.GetInteger("vitalPos/x", Left)
            Top = ConfigFile.GetInteger("vitalPos/y", Top)

            VitalControls.Clear()
            TLPVitals.Controls.Clear()
            ' Only NIBP, SPO2 and HR are registered here. MessageLoop, FolderChange and the limits
            ' handler also look up other keys and skip them when no control is registered.
            TLPVitals.GrowStyle = TableLayoutPanelGrowStyle.AddColumns
            TLPVitals.ColumnCount = 6

            objCtrl = New ucNIBP
            TLPVitals.Controls.Add(objCtrl)
            VitalControls.Add("NIBP", objCtrl)
            objCtrl.StartNIBP = True
            objCtrl = New ucSPO2
            TLPVitals.Controls.Add(objCtrl)
            VitalControls.Add("SPO2", objCtrl)
            objCtrl = New ucHR
            TLPVitals.Controls.Add(objCtrl)
            VitalControls.Add("HR", objCtrl)

            ' The selected patient row carries its ConnectionInfo in Tag. STARTVITALS and the
            ' title below dereference _ConnectionInfo, so they depend on it having been set here.
            If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
                lvItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
                ci = lvItem.Tag
                _ConnectionInfo = ci
                Net_Client.SendCommand("LIMITS", ci.FolderInfo.FolderId, System.Text.Encoding.ASCII.GetBytes("LIMITS"))
            End If

            ' MessageLoop handles at most one entry per tick, so a burst of entries is worked off
            ' over several ticks.
            VitalTick.Interval = 10
            AddHandler VitalTick.Tick, AddressOf MessageLoop
            mvar_Conference = False
            VitalTick.Enabled = True
            ' Blanks every display and clears Messages before STARTVITALS is sent, so values from
            ' an earlier patient are not shown.
            Call FolderChange(Nothing)
            Net_Client.SendCommand("STARTVITALS", _ConnectionInfo.Key, Nothing)
            lblPatientName.Text = _ConnectionInfo.FolderInfo.Description
            ' mvarShowGraph must be true before the thread starts, because DrawBarDX loops only
            ' while it stays true. The thread draws nothing until CreateDX sets dxReady.
            mvarShowGraph = True
            DrawBarThread = New System.Threading.Thread(AddressOf DrawBarDX)
            DrawBarThread.Name() = "QuaviRio DrawBarDX"
            DrawBarThread.Start()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Northwind Vital Doctor")
        End Try
    End Sub
    Public Sub CreateDX()
        ' Windowed mode with a zero back-buffer size and Format.Unknown lets Direct3D take the
        ' size from pbGraph and the format from the current display mode. Immediate presentation
        ' does not wait for vertical sync.
        With _presentParameters
            .EnableAutoDepthStencil = False
            .BackBufferCount = 1
            .DeviceWindow = pbGraph
            .PresentationInterval = PresentInterval.Immediate
            .SwapEffect = SwapEffect.Discard
            .Windowed = True
            .BackBufferHeight = 0
            .BackBufferWidth = 0
            .BackBufferFormat = Format.Unknown
        End With
        Try
            If _device Is Nothing Then
                _device = New Device(0, DeviceType.Hardware, pbGraph, CreateFlags.SoftwareVertexProcessing, _presentParameters)
            End If

            ' These handlers keep dxReady in step with the device, so the render thread stops
            ' drawing while the device is lost or disposing.
            AddHandler _device.DeviceLost, AddressOf _device_DeviceLost
            AddHandler _device.DeviceReset, AddressOf _device_DeviceReset
            AddHandler _device.DeviceResizing, AddressOf _device_DeviceResizing
            AddHandler _device.Disposing, AddressOf _device_Disposing

            ' The surface is cleared to black once before dxReady opens drawing, so the sweep
            ' starts on a blank graph.
            With _device
                .BeginScene()
                .Clear(ClearFlags.Target, Color.Black, 1, 0)
                .EndScene()
                .Present()
            End With

            dxReady = True
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Northwind Vital Doctor")
        End Try
    End Sub
    Private Sub frmVitalD_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim rk As RegistryKey
        Dim ConfigFile As SoConfigFile.ConfigFile

        ' Without write access to the machine-wide key the position goes to the config file only.
        Try
            rk = Registry.LocalMachine.OpenSubKey("Software\Northwind\VitalServer", True)
            If rk IsNot Nothing Then
                ' Both coordinates are stored as one string, for example "120,80" for Left 120 and
                ' Top 80.
                rk.SetValue("FullView", Me.Left & "," & Me.Top)
                rk.Close()
            End If
        Catch ex As Exception When TypeOf ex Is Security.SecurityException OrElse TypeOf ex Is UnauthorizedAccessException
        End Try

        ' Written under the same keys that frmVitalD_Load reads. This happens even when the
        ' registry write above was refused.
        ConfigFile = ConfigFile.Instance()
        ConfigFile.SetInteger("vitalPos/x", Me.Left)
        ConfigFile.SetInteger("vitalPos/y", Me.Top)
        ConfigFile.Save(Nothing)
    End Sub

    ''' <summary>
    ''' dxReady is cleared first so that no further device calls are made. mvarShowGraph then ends
    ''' the render loop after its current pass, and Join blocks the caller until the thread has left
    ''' DrawBarDX.
    ''' </summary>
    Private Sub StopDxRender()
        dxReady = False

        mvarShowGraph = False
        If DrawBarThread IsNot Nothing Then
            DrawBarThread.Join()
        End If
    End Sub


    ''' <summary>
    ''' While a freeze is pending, the buffer is resized to the new width + 2 and keeps its values.
    ''' The cached sizes take effect for the render thread on its next point.
    ''' </summary>
    Private Sub pbGraph_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbGraph.SizeChanged
        If _Freezing Then
            ReDim Preserve _FreezeLeadValues(pbGraph.Width + 1)
        End If
        _GraphWidth = pbGraph.Width
        _GraphHeight = pbGraph.Height
    End Sub
    ''' <summary>
    ''' Parses one XML document; the root element's name selects the kind of vital, and each child's
    ''' text becomes a message entry. For example,
    ''' &lt;SPO&gt;&lt;PP&gt;72&lt;/PP&gt;&lt;SPO2&gt;98&lt;/SPO2&gt;&lt;STATUS&gt;0&lt;/STATUS&gt;&lt;/SPO&gt;
    ''' posts PP "72", SPO2 "98" and SPO2STATUS "0". Unknown roots are ignored, and a missing child
    ''' element makes InnerText throw a NullReferenceException.
    ''' </summary>
    Sub DecodeVitals(ByVal Val As String)
        Dim x As New Xml.XmlDocument
        Dim Node As Xml.XmlNode
        Dim Key As String

        ' With no resolver, DTDs and external entities in the incoming text are not fetched.
        x.XmlResolver = Nothing
        x.LoadXml(Val)
        Node = x.DocumentElement
        Key = Node.Name
        Select Case Key
            Case "ECG"
                Call AddMessage("ECG", Node("ECG").InnerText)
            Case "ECGLEAD"
                Call AddMessage("ECGLEAD", Node("ID").InnerText)
            Case "ECGSTATUS"
                ' The whole element is passed on because MessageLoop reads both STATUS and ID from
                ' it.
                Call AddMessage("ECGSTATUS", Node.OuterXml)
            Case "SPO"
                Call AddMessage("PP", Node("PP").InnerText)
                Call AddMessage("SPO2", Node("SPO2").InnerText)
                Call AddMessage("SPO2STATUS", Node("STATUS").InnerText)
            Case "HR"
                Call AddMessage("HR", Node("HR").InnerText)
            Case "TEMP"
                Call AddMessage("C", Node("C").InnerText)
                Call AddMessage("F", Node("F").InnerText)
                Call AddMessage("TSTATUS", Node("STATUS").InnerText)
            Case "WEIGHT"
                Call AddMessage("WEIGHTLB", Node("LB").InnerText)
                Call AddMessage("WEIGHTKG", Node("KG").InnerText)
            Case "NIBP"
                ' The BP text holds "systolic,diastolic"; MessageLoop splits it at the comma.
                Call AddMessage("STOLIC", Node("BP").InnerText)
                Call AddMessage("MEAN", Node("M").InnerText)
                Call AddMessage("NIBPSTATUS", Node("STATUS").InnerText)
            Case "VITALSWASSAVED"

                ' Posts STOPSAVING, which re-enables the Save button that btnSave_Click disabled.
                Call AddMessage("STOPSAVING")
        End Select
    End Sub

    ''' <summary>
    ''' Removes the oldest entry under the lock and handles it outside the lock, so producers are
    ''' not blocked during UI work. Entries this method posts itself, such as those from VITALS or
    ''' SPO2STATUS, go to the end of the queue and run on later ticks.
    ''' </summary>
    Private Sub MessageLoop(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lv As ListValue = Nothing
        Dim ctl As Object
        Dim xdoc As Xml.XmlDocument
        Dim s_status As String
        Dim CurrentColor As Color
        Dim temp As Object
        Dim StatusParts() As String
        Dim nibp As Object

        SyncLock Messages
            If Messages.Count > 0 Then
                lv = Messages.Item(0)
                Messages.RemoveAt(0)
            End If
        End SyncLock
        If lv Is Nothing Then Exit Sub
        Select Case lv.Text
            Case "STOPSAVING"
                btnSave.Enabled = True
            ' Unchecking Transmitting raises cbTransmitting_CheckedChanged, which sends STOPECG.
            ' _ShowingStill stops the render loop from drawing, and the previous still image is
            ' disposed only after the new one is shown.
            Case "ECGFREEZE"
                chkTransmitting.Checked = False
                _ShowingStill = True
                Dim previousImage As Image = _FreezeImage
                ' The bitmap uses the cached graph size, so both dimensions must be above zero.
                ' DrawGraph reads _FreezeLeadValues up to index _GraphWidth, and the render thread
                ' sized the buffer to _GraphWidth + 2.
                _FreezeImage = New Bitmap(_GraphWidth, _GraphHeight)
                Call DrawGrid(_FreezeImage)

                Call DrawGraph(_FreezeImage, _FreezeLeadValues)

                pbGraph.Image = _FreezeImage
                If previousImage IsNot Nothing Then previousImage.Dispose()

                UpdateButtons()

            Case "ECGSTATUS"
                xdoc = New Xml.XmlDocument
                xdoc.XmlResolver = Nothing
                xdoc.LoadXml(lv.Value)
                s_status = "Receiving data"
                ' Maps the status code to a colour and tooltip: 0 is green "Receiving data", 1 is
                ' cable disconnected, 2 and 5 are lead disconnected, 3 is reset, 4 is lead wicked,
                ' and any other code is black "No module".
                Select Case xdoc.DocumentElement("STATUS").InnerText
                    Case "0"
                        CurrentColor = Color.Green
                    Case "1"
                        CurrentColor = Color.Red
                        s_status = "Cable disconnected"
                    Case "2", "5"
                        CurrentColor = Color.RosyBrown
                        s_status = "Lead disconnected"
                    Case "3"
                        CurrentColor = Color.Yellow
                        s_status = "ECG reset"
                    Case "4"
                        CurrentColor = Color.OrangeRed
                        s_status = "Lead Wicked"
                    Case Else
                        CurrentColor = Color.Black
                        s_status = "No module"
                End Select
                ' The ID picks the lead button: 10 through 16 are I, II, III, VL, VF, VR and V1.
                ' Any other ID changes nothing.
                Select Case xdoc.DocumentElement("ID").InnerText
                    Case "10"
                        rbI.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbI, s_status)
                    Case "11"
                        rbII.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbII, s_status)

                    Case "12"
                        rbIII.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbIII, s_status)

                    Case "13"
                        rbVL.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbVL, s_status)
                    Case "14"
                        rbVF.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbVF, s_status)
                    Case "15"
                        rbVR.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbVR, s_status)
                    Case "16"
                        rbV1.ForeColor = CurrentColor
                        ToolTip1.SetToolTip(rbV1, s_status)
                End Select

            Case "ECGLEAD"
                ' Uses the same 10 to 16 ids. SelectLead checks the button without sending a LEAD
                ' command back to the server.
                Select Case lv.Value
                    Case "10"
                        Call SelectLead(rbI)
                    Case "11"
                        Call SelectLead(rbII)

                    Case "12"
                        Call SelectLead(rbIII)
                    Case "13"
                        Call SelectLead(rbVL)

                    Case "14"
                        Call SelectLead(rbVF)
                    Case "15"
                        Call SelectLead(rbVR)

                    Case "16"
                        Call SelectLead(rbV1)
                End Select

            Case "ECG"
                Select Case lv.Value
                    ' ON and OFF set ECG availability and refresh the buttons; STARTRECG and
                    ' STOPRECG only tint the Record button.
                    Case "ON"
                        ECG = True
                        UpdateButtons()
                    Case "OFF"
                        ECG = False
                        UpdateButtons()

                    Case "STARTRECG"
                        btnRecord.BackColor = Color.FromArgb(255, 128, 128)
                    Case "STOPRECG"
                        btnRecord.BackColor = System.Drawing.SystemColors.Control
                        btnRecord.UseVisualStyleBackColor = True


                End Select

            Case "VITALS"
                Call DecodeVitals(lv.Value)

            Case "C"

                If VitalControls.ContainsKey("TEMP") Then
                    temp = VitalControls.Item("TEMP")
                    ' lv.Value is a string compared with 0 through late-bound conversion. "-1"
                    ' shows "-", and "36.6" is shown as given; text that is not numeric throws
                    ' InvalidCastException.
                    If lv.Value < 0 Then
                        temp.TempC = "-"
                    Else
                        temp.TempC = lv.Value
                    End If
                End If
            Case "F"
                If VitalControls.ContainsKey("TEMP") Then
                    temp = VitalControls.Item("TEMP")
                    If lv.Value < 0 Then
                        temp.TempF = "-"
                    Else
                        temp.TempF = lv.Value
                    End If
                End If
            Case "TSTATUS"
                If VitalControls.ContainsKey("TEMP") Then
                    temp = VitalControls.Item("TEMP")
                    ' Temperature status codes 0 to 4 become blank, OFF, Underflow, Overflow and
                    ' Fail; other codes leave the text unchanged.
                    Select Case lv.Value
                        Case 0
                            temp.TempStatus = ""
                        Case 2
                            temp.TempStatus = "Underflow"
                        Case 1
                            temp.TempStatus = "OFF"
                        Case 3
                            temp.TempStatus = "Overflow"
                        Case 4
                            temp.TempStatus = "Fail"
                    End Select
                End If
            Case "HR"
                If VitalControls.ContainsKey("HR") Then
                    ctl = VitalControls.Item("HR")
                    If lv.Value < 0 Then
                        ctl.HR = "-"
                    Else
                        ctl.HR = lv.Value
                    End If
                End If
            Case "PP"
                If VitalControls.ContainsKey("PP") Then
                    ctl = VitalControls.Item("PP")
                    If lv.Value < 0 Then
                        ctl.HR = "-"
                    Else
                        ctl.HR = lv.Value
                    End If
                End If
            Case "SPO2"
                If VitalControls.ContainsKey("SPO2") Then
                    ctl = VitalControls.Item("SPO2")
                    If lv.Value < 0 Then
                        ctl.SPO2 = "-"
                    Else
                        ' The percent sign is added here, so "98" displays as "98%".
                        ctl.SPO2 = lv.Value & "%"
                    End If
                End If
            Case "SPO2STATUS"
                If VitalControls.ContainsKey("SPO2") Then
                    ctl = VitalControls.Item("SPO2")
                    ' SpO2 status codes: 0 is blank, 1 No Sensor, 2 Searching..., 3 OFF, 5 Low
                    ' Perfusion; other codes leave the text unchanged.
                    Select Case lv.Value
                        Case 0
                            ctl.SPO2Status = ""
                        Case 2
                            ctl.SPO2Status = "Searching..."
                        Case 5
                            ctl.SPO2Status = "Low Perfusion"
                        Case 3
                            ctl.SPO2Status = "OFF"
                        Case 1
                            ctl.SPO2Status = "No Sensor"
                    End Select
                End If
                ' The same code is forwarded as PPSTATUS and handled on a later tick with a
                ' different table, where 2 means OFF and 3 means Search.
                Call AddMessage("PPSTATUS", lv.Value)
            Case "PPSTATUS"
                If VitalControls.ContainsKey("PP") Then
                    ctl = VitalControls.Item("PP")
                    Select Case lv.Value
                        Case 0
                            ctl.PPStatus = ""
                        Case 2
                            ctl.PPStatus = "OFF"
                        Case 5
                            ctl.PPStatus = "Low Perfusion"
                        Case 3
                            ctl.PPStatus = "Search"
                        Case 1
                            ctl.PPStatus = "No Sensor"
                    End Select
                End If

            Case "WEIGHTLB"
                If VitalControls.ContainsKey("WEIGHT") Then
                    ctl = VitalControls.Item("WEIGHT")
                    If lv.Value < 0 Then
                        ctl.WeightLb = "-"
                    Else
                        ctl.WeightLb = lv.Value
                    End If
                End If
            Case "WEIGHTKG"
                If VitalControls.ContainsKey("WEIGHT") Then
                    ctl = VitalControls.Item("WEIGHT")
                    If lv.Value < 0 Then
                        ctl.WeightKg = "-"
                    Else
                        ctl.WeightKg = lv.Value
                    End If
                End If
            Case "STOLIC"
                If VitalControls.ContainsKey("NIBP") Then
                    nibp = VitalControls.Item("NIBP")
                    ' The value is "systolic,diastolic", so "120,80" shows 120 and 80. Nothing
                    ' shows dashes, and a value without a comma makes StatusParts(1) throw
                    ' IndexOutOfRangeException.
                    If lv.Value Is Nothing Then
                        nibp.Systolic = "-"
                        nibp.Diastolic = "-"
                    Else
                        StatusParts = lv.Value.Split(","c)
                        nibp.Systolic = StatusParts(0)
                        nibp.Diastolic = StatusParts(1)
                    End If
                End If
            Case "MEAN"
                If VitalControls.ContainsKey("NIBP") Then
                    nibp = VitalControls.Item("NIBP")
                    If lv.Value < 0 Then
                        nibp.Mean = "-"
                    Else
                        nibp.Mean = lv.Value
                    End If
                End If

            Case "NIBPSTATUS"
                If VitalControls.ContainsKey("NIBP") Then
                    nibp = VitalControls.Item("NIBP")
                    ' The raw code is kept on the control next to its text. Every branch,
                    ' including unknown codes shown as "ERR", sets StartNIBP to True.
                    nibp.RawNIBPStatus = lv.Value
                    Select Case lv.Value
                        Case 0
                            nibp.NIBPStatus = ""
                            nibp.StartNIBP = True
                        Case 1
                            nibp.NIBPStatus = "OFF"
                            nibp.StartNIBP = True
                        Case 2
                            nibp.NIBPStatus = "Error"
                            nibp.StartNIBP = True
                        Case 3
                            nibp.NIBPStatus = "Measuring"
                            nibp.StartNIBP = True
                        Case 4
                            nibp.NIBPStatus = "Aborted"
                            nibp.StartNIBP = True
                        Case 5
                            nibp.NIBPStatus = "No Cuff"
                            nibp.StartNIBP = True
                        Case 6
                            nibp.NIBPStatus = "No Data"
                            nibp.StartNIBP = True
                        Case 7
                            nibp.NIBPStatus = "Signal Disturbed"
                            nibp.StartNIBP = True
                        Case 8
                            nibp.NIBPStatus = "Pressure out of range"
                            nibp.StartNIBP = True
                        Case 9
                            nibp.NIBPStatus = "Time exceeded"
                            nibp.StartNIBP = True
                        Case Else
                            nibp.NIBPStatus = "ERR"
                            nibp.StartNIBP = True
                    End Select
                End If
            Case "GL"
                If VitalControls.ContainsKey("GL") Then
                    Dim gl As Object
                    gl = VitalControls.Item("GL")
                    If lv.Value < 0 Then
                        gl.GL = "-"
                    Else
                        gl.GL = lv.Value
                    End If
                End If
            ' FOLDERCHANGE passes the DATA XML to FolderChange, while DISCONNECT resets the
            ' displays through Disconnect.
            Case "FOLDERCHANGE"
                FolderChange(lv.Value)
            Case "RECORDING"
                btnRecord.BackColor = Color.FromArgb(255, 128, 128)

            Case "RECORDED"
                btnRecord.BackColor = System.Drawing.SystemColors.Control
                btnRecord.UseVisualStyleBackColor = True

            Case "DISCONNECT"
                Disconnect(lv.Value)

        End Select
        lv = Nothing
    End Sub

    ''' <summary>
    ''' _InSelectLead makes LeadCheckedChanged ignore the Checked changes made here, so no LEAD
    ''' command is echoed. Every button is unchecked before the chosen one is checked, and Finally
    ''' clears the flag even if an exception is thrown.
    ''' </summary>
    Public Sub SelectLead(ByVal leadButton As System.Windows.Forms.RadioButton)
        _InSelectLead = True
        Try
            rbI.BackColor = System.Drawing.SystemColors.Control
            rbII.BackColor = System.Drawing.SystemColors.Control
            rbIII.BackColor = System.Drawing.SystemColors.Control
            rbVL.BackColor = System.Drawing.SystemColors.Control
            rbVF.BackColor = System.Drawing.SystemColors.Control
            rbVR.BackColor = System.Drawing.SystemColors.Control
            rbV1.BackColor = System.Drawing.SystemColors.Control
            rbI.UseVisualStyleBackColor = True
            rbII.UseVisualStyleBackColor = True
            rbIII.UseVisualStyleBackColor = True
            rbVL.UseVisualStyleBackColor = True
            rbVF.UseVisualStyleBackColor = True
            rbVR.UseVisualStyleBackColor = True
            rbV1.UseVisualStyleBackColor = True

            rbI.Checked = False
            rbII.Checked = False
            rbIII.Checked = False
            rbVL.Checked = False
            rbVF.Checked = False
            rbVR.Checked = False
            rbV1.Checked = False
            leadButton.BackColor = System.Drawing.Color.LightBlue

            leadButton.Checked = True
        Finally
            _InSelectLead = False
        End Try
    End Sub
    ''' <summary>
    ''' Ignores Key and resets the displays the same way a folder change without data does.
    ''' </summary>
    Public Sub Disconnect(ByVal Key As String)
        Call FolderChange(Nothing)
    End Sub
    ''' <summary>
    ''' Clears pending messages, blanks every registered vital control, resets the conference fields
    ''' and leads, and turns ECG off. When DxData is given, it reads &lt;DATA&gt; with ADDRESS, KEY
    ''' and ECG; any ECG text other than "OFF" turns ECG on. UpdateButtons runs last, so the buttons
    ''' reflect the new state.
    ''' </summary>
    Public Sub FolderChange(ByVal DxData As String)
        Dim XDoc As New Xml.XmlDocument
        Dim node As Xml.XmlNode
        Dim ctrl As Object

        ' Unchecking raises cbTransmitting_CheckedChanged. When connected, that sends STOPECG and
        ' clears GraphQ.
        If chkTransmitting.Checked Then chkTransmitting.Checked = False
        SyncLock Messages
            Messages.Clear()
        End SyncLock

        If VitalControls.ContainsKey("NIBP") Then
            ctrl = VitalControls.Item("NIBP")
            ctrl.Systolic = "-"
            ctrl.Diastolic = "-"
            ctrl.Mean = "-"
            ctrl.NIBPStatus = ""

        End If
        If VitalControls.ContainsKey("SPO2") Then
            ctrl = VitalControls.Item("SPO2")
            ctrl.SPO2 = "-"
            ctrl.SPO2Status = ""

        End If
        If VitalControls.ContainsKey("PP") Then
            ctrl = VitalControls.Item("PP")
            ctrl.HR = "-"
            ctrl.PPStatus = ""
        End If

        If VitalControls.ContainsKey("HR") Then
            ctrl = VitalControls.Item("HR")
            ctrl.HR = "-"
            ctrl.HRStatus = ""

        End If
        If VitalControls.ContainsKey("WEIGHT") Then
            ctrl = VitalControls.Item("WEIGHT")
            ctrl.WeightKg = "-"
            ctrl.WeightLb = "-"
        End If
        If VitalControls.ContainsKey("GL") Then
            ctrl = VitalControls.Item("GL")
            ctrl.GL = "-"
        End If
        If VitalControls.ContainsKey("TEMP") Then
            ctrl = VitalControls.Item("TEMP")
            ctrl.TempC = "-"
            ctrl.TempF = "-"
            ctrl.TempStatus = ""
        End If

        mvar_Conference = False
        mvar_ConferenceAddress = ""
        mvar_SelKey = ""

        ECG = False
        chkTransmitting.Checked = False
        rbI.Checked = False
        rbII.Checked = False
        rbIII.Checked = False
        rbVL.Checked = False
        rbVF.Checked = False
        rbVR.Checked = False
        rbV1.Checked = False
        btnRecord.BackColor = System.Drawing.SystemColors.Control
        btnRecord.UseVisualStyleBackColor = True

        If DxData IsNot Nothing Then
            XDoc.XmlResolver = Nothing
            XDoc.LoadXml(DxData)
            node = XDoc.Item("DATA")
            mvar_ConferenceAddress = node("ADDRESS").InnerText
            mvar_SelKey = node("KEY").InnerText
            If node("ECG").InnerText = "OFF" Then
                ECG = False
            Else
                ECG = True
            End If
            If VitalControls.ContainsKey("NIBP") Then
                ctrl = VitalControls.Item("NIBP")
                ctrl.StartNIBP = True
            End If
        End If

        UpdateButtons()
    End Sub


    ''' <summary>
    ''' Sends STARTECG or STOPECG only while connected. On stop, queued blocks are dropped under
    ''' GraphQLock so old samples are not drawn after a restart. UpdateButtons runs whether or not
    ''' anything was sent.
    ''' </summary>
    Private Sub cbTransmitting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTransmitting.CheckedChanged
        Dim txt As String

        If Not Net_Client Is Nothing Then
            If Net_Client.IsConnected Then
                If chkTransmitting.Checked Then
                    txt = "<STARTECG></STARTECG>"
                Else
                    txt = "<STOPECG></STOPECG>"
                    SyncLock GraphQLock
                        GraphQ.Clear()
                    End SyncLock
                End If
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(txt))
            End If
        End If

        UpdateButtons()

    End Sub
    ''' <summary>
    ''' Draws Data as a black polyline with the index as x and the value as y. The loop includes
    ''' Img.Width, so Data needs at least Img.Width + 1 elements, and the first segment starts at
    ''' (-1, 0). The speed label sits 50 px from the left and 50 px above the bottom.
    ''' </summary>
    Public Sub DrawGraph(ByVal Img As Image, ByVal Data() As Short)
        Dim pn As Pen
        Dim br As Brush
        Dim ft As Font
        Dim grGraph As Graphics
        Dim xpt As Integer = 0
        Dim CurrentValue As Integer = 0
        Dim LastValue As Integer = 0

        grGraph = Graphics.FromImage(Img)
        pn = New Pen(Color.Black)
        br = New SolidBrush(Color.Black)
        ft = New Font("Arial", 12)

        For xpt = 0 To Img.Width
            CurrentValue = Data(xpt)
            grGraph.DrawLine(pn, xpt - 1, LastValue, xpt, CurrentValue)
            LastValue = CurrentValue
        Next

        grGraph.DrawString("Speed 25 mm/sec", ft, br, 50, Img.Height - 50)
        pn.Dispose()
        br.Dispose()
        ft.Dispose()
        grGraph.Dispose()

    End Sub

    ''' <summary>
    ''' Finds the ProcessThread whose id matches the native id of the calling thread, and returns
    ''' Nothing when none matches.
    ''' </summary>
    Private Function CurrentThread() As ProcessThread
        Dim dwCurrentThreadId As Object = GetCurrentThreadId()
        For Each Pt As ProcessThread In Process.GetCurrentProcess.Threads
            If Pt.Id = dwCurrentThreadId Then Return Pt
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Runs on its own thread until mvarShowGraph is cleared. Each pass draws at most one point and
    ''' then waits until the next render deadline, so the trace advances at a fixed rate whatever
    ''' the arrival rate of the blocks.
    ''' </summary>
    Private Sub DrawBarDX()
        Trace.WriteLine("Enter", "QuaviRio.DrawBarDX")


        Dim CurrentValue As Integer = 0
        Dim LastValue As Integer = 0
        ' 500 / 4 gives 125 points per second. With a timer Frequency of 10,000,000, RenderOffset
        ' is 80,000 ticks (8 ms) and OneMillsecond is 10,000 ticks.
        Dim RenderTimeTotal As Long = 500 / EcgSampleSkip
        Dim NextRenderTime As Long
        Dim OneMillsecond As Object
        Dim RenderOffset As Object
        Dim TimingEvent As AutoResetEvent
        Dim TimeToSleep As TimeSpan
        Dim TimeRemaining As Long
        Dim ExitLoopTime As Object
        Dim TimeToWait As Integer
        Dim ecgdata As Byte()
        Try
            Try
                Dim line(1) As CustomVertex.TransformedColored
                Dim SyncPoints(0) As Rectangle
                SyncPoints(0).Height = _GraphHeight
                SyncPoints(0).Width = 1
                SyncPoints(0).Y = 0
                SyncPoints(0).X = 0
                LastValue = 0
                CurrentValue = 0

                ecgdata = Nothing
                Dim xpt As Integer = 0
                ' our array received read points
                Dim starti As Integer = 2
                Dim Black As Color = Color.Black
                Dim Green As Color = Color.LightGreen
                ' The thread is pinned to the first processor (mask 1). BeginThreadAffinity tells
                ' the runtime host that the thread depends on its OS thread identity, which the
                ' ProcessThread lookup assumes. If the lookup fails, the Catch leaves the thread
                ' unpinned.
                Thread.BeginThreadAffinity()
                Try
                    Dim t As ProcessThread = CurrentThread()
                    t.ProcessorAffinity = New IntPtr(1)
                Catch ex As Exception
                    ' Without kernel32's thread id (not Windows) the thread runs unpinned.
                End Try

                Dim HRT As New HighResTimer

                RenderOffset = HRT.Frequency / RenderTimeTotal
                OneMillsecond = HRT.Frequency / 1000

                NextRenderTime = HRT.Value + RenderOffset
                TimingEvent = New System.Threading.AutoResetEvent(False)
                Do
                    Try
                        ' A new block is taken only when the previous one is used up. With an
                        ' empty queue the trace pauses, but the timing below keeps running.
                        If ecgdata Is Nothing Then
                            SyncLock GraphQLock
                                If GraphQ.Count > 0 Then
                                    ecgdata = GraphQ.Dequeue
                                End If
                            End SyncLock
                        End If

                        If ecgdata IsNot Nothing AndAlso ecgdata.Length > 0 AndAlso _ShowingStill = False Then

                            ' x wraps from _GraphWidth back to 1, so the sweep restarts at the
                            ' left edge; column 0 is reached only by the segment that starts at x
                            ' - 1.
                            xpt += 1
                            If xpt > _GraphWidth Then xpt = 1
                            ' Bytes 0x10, 0xFF give 255 * 256 + 16 = 65296, which the check below
                            ' turns into -240.
                            CurrentValue = ecgdata(starti + 1) * 256 + (ecgdata(starti))
                            If CurrentValue > 32767 Then    ' A/D is unsigned 16 bits
                                CurrentValue -= 65536
                            End If


                            ' Scales by a quarter and inverts, because screen y grows downward.
                            ' Raw -240 becomes 60, and with a 200 px graph it is drawn at y 160;
                            ' the Integer assignment rounds the result.
                            CurrentValue = CurrentValue * -0.25
                            CurrentValue = CurrentValue + (_GraphHeight / 2)    ' center it


                            ' Counts stored columns up to _GraphWidth, then resets to 0 and skips
                            ' storing that one point. The buffer is grown with its contents kept
                            ' whenever it is shorter than _GraphWidth + 2.
                            If _FreezeLeadValueCount <= _GraphWidth Then
                                _FreezeLeadValueCount += 1
                                ' The upper bound is _GraphWidth + 1, enough for DrawGraph, which
                                ' reads indices 0 through the image width; it grows with the graph.
                                If _FreezeLeadValues Is Nothing OrElse _FreezeLeadValues.Length < _GraphWidth + 2 Then ReDim Preserve _FreezeLeadValues((_GraphWidth + 1))
                                _FreezeLeadValues(xpt) = CurrentValue
                            Else
                                _FreezeLeadValueCount = 0
                            End If

                            ' The point at which the request is seen is stored and ECGFREEZE is
                            ' posted. MessageLoop then sets _ShowingStill on the UI thread, which
                            ' stops further drawing.
                            If _Freezing Then
                                _Freezing = False
                                Call AddMessage("ECGFREEZE")
                                _FreezeLeadValues(xpt) = CurrentValue
                            End If

                            ' Two pre-transformed vertices in pixel coordinates (Rhw 1) form one
                            ' segment from the previous point to the new one.
                            With line(0)
                                .X = xpt - 1
                                .Y = LastValue
                                .Z = 1.0F
                                .Rhw = 1.0F
                                .Color = Green.ToArgb
                            End With
                            With line(1)
                                .X = xpt
                                .Y = CurrentValue
                                .Z = 1.0F
                                .Rhw = 1.0F
                                .Color = Green.ToArgb

                            End With
                            ' A full-height strip one pixel wide at the new column is cleared to
                            ' black before the segment is drawn, which erases the previous sweep's
                            ' trace there. The height is kept at 1 or more.
                            SyncPoints(0).X = xpt
                            SyncPoints(0).Height = Math.Max(CInt(_GraphHeight), 1)
                            If dxReady Then
                                SyncLock _deviceLock
                                    With _device
                                        .Clear(ClearFlags.Target, Black, 1, 0, SyncPoints) 'black "erases" old line
                                        .BeginScene()
                                        .VertexFormat = CustomVertex.TransformedColored.Format     'vertex type
                                        .DrawUserPrimitives(PrimitiveType.LineStrip, 1, line) 'draw 1 line
                                        .EndScene()       'end scene
                                        ' Present is skipped while pbGraph is being disposed.
                                        If pbGraph.Disposing = False Then
                                            .Present()
                                        End If

                                    End With

                                End SyncLock
                            End If

                            LastValue = CurrentValue
                            ' A 1002-byte block gives points at offsets 2, 10, ..., 994. The next
                            ' offset, 1002, is at least 1000, so the block is released after 125
                            ' points, one second of trace.
                            starti += 2 * EcgSampleSkip
                            If starti >= ecgdata.Length - 2 Then
                                starti = 2
                                ecgdata = Nothing
                            End If
                        End If

                        ' If more than 3 ms remain, the thread sleeps for all but about 2 ms and
                        ' then spins on the timer until the deadline. For example, 6 ms left gives
                        ' a 4 ms wait followed by about 2 ms of spinning.
                        TimeRemaining = Math.Max((NextRenderTime - HRT.Value), 0)
                        If TimeRemaining > 0 Then
                            TimeToWait = TimeRemaining / OneMillsecond

                            If TimeToWait > 3 Then
                                TimeToSleep = TimeSpan.FromMilliseconds(TimeToWait - 2)
                                TimingEvent.WaitOne(TimeToSleep)

                            End If
                            ExitLoopTime = HRT.Value
                            While ExitLoopTime < NextRenderTime
                                ExitLoopTime = HRT.Value
                            End While
                        End If

                        ' The deadline advances by a fixed step rather than from the current time,
                        ' so a late pass is followed by zero-wait passes until the schedule
                        ' catches up.
                        NextRenderTime += RenderOffset
                    Catch ex As Exception
                        ' An error in one pass shows a box on this thread and the loop goes on
                        ' with the next pass.
                        MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "")
                    End Try

                Loop While mvarShowGraph = True
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "")
            End Try
        Finally

        End Try
        Thread.EndThreadAffinity()
        Trace.WriteLine("Exit", "QuaviRio.DrawBarDX")
    End Sub
    ''' <summary>
    ''' Ignored while SelectLead is setting the buttons. Otherwise it sends the LEAD command and
    ''' posts ECGLEAD to this form, so the highlight is applied through SelectLead on a later tick.
    ''' GraphQ is cleared so that queued samples of the previous lead are not drawn.
    ''' </summary>
    Private Sub LeadCheckedChanged(ByVal leadName As String, ByVal leadId As String)


        If Not _InSelectLead Then
            Dim txt As String

            If Not Net_Client Is Nothing Then
                If Net_Client.IsConnected Then
                    txt = "<LEAD>" & leadName & "</LEAD>"
                    Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(txt))
                    Call AddMessage("ECGLEAD", leadId)
                End If
            End If

            SyncLock GraphQLock
                GraphQ.Clear()
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Each lead handler acts only on the button that becomes checked, which skips the uncheck
    ''' event of the button that was selected before. Each passes the lead name and its id from 10
    ''' to 16.
    ''' </summary>
    Private Sub rbI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbI.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("I", "10")
        End If
    End Sub

    Private Sub rbII_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbII.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("II", "11")
        End If
    End Sub

    Private Sub rbIII_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbIII.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("III", "12")
        End If
    End Sub

    Private Sub rbVL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbVL.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("VL", "13")
        End If
    End Sub

    Private Sub rbVF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbVF.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("VF", "14")
        End If
    End Sub

    Private Sub rbVR_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbVR.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("VR", "15")
        End If
    End Sub

    Private Sub rbV1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbV1.CheckedChanged
        If CType(sender, System.Windows.Forms.RadioButton).Checked Then
            Call LeadCheckedChanged("V1", "16")
        End If
    End Sub

    ''' <summary>
    ''' Only sends the request; the Record button's colour changes when RECORDING, RECORDED or ECG
    ''' STARTRECG/STOPRECG entries come back.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Dim txt As String

        If Not Net_Client Is Nothing Then
            If Net_Client.IsConnected Then
                txt = "<ECGRECORD></ECGRECORD>"
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(txt))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws on a fresh bitmap the size of the graph and installs it as pbGraph's background,
    ''' disposing the previous background. Errors are written to Trace and not raised.
    ''' </summary>
    Public Sub DrawGrid(ByVal imgECG As Image)
        Dim br As Brush = New SolidBrush(Color.OldLace)
        Dim gr As Graphics
        Dim pn As Pen = New Pen(Color.LightCoral)
        Dim pnRed As Pen = New Pen(Color.Red)
        Dim X As Short
        Dim Y As Short

        Try
            imgECG = New Bitmap(pbGraph.Width, _GraphHeight)
            gr = Graphics.FromImage(imgECG)
            gr.FillRectangle(New SolidBrush(Color.White), 0, 0, imgECG.Width, imgECG.Height)
            ' Light lines every 5 px and red lines every 25 px (125 * 1 / 5). Horizontal lines
            ' start at yOffset; X and Y are Short, which caps the grid at 32767 px.
            For X = 0 To imgECG.Width Step 5
                gr.DrawLine(pn, X, yOffset, X, imgECG.Height)
            Next X
            For Y = yOffset To imgECG.Height Step 5
                gr.DrawLine(pn, 0, Y, imgECG.Width, Y)
            Next Y

            For X = 0 To imgECG.Width Step 125 * 1 / 5  ' 25mm/sec
                gr.DrawLine(pnRed, X, yOffset, X, imgECG.Height)
            Next X
            For Y = yOffset To imgECG.Height Step 5 * 5   '5mm * 5 = 25mm
                gr.DrawLine(pnRed, 0, Y, imgECG.Width, Y)
            Next Y

            br.Dispose()
            pn.Dispose()
            pnRed.Dispose()
            gr.Dispose()
            If pbGraph.BackgroundImage IsNot Nothing Then pbGraph.BackgroundImage.Dispose()
            pbGraph.BackgroundImage = imgECG
        Catch ex As Exception
            Trace.Write("Error Source " & ex.Source & vbCrLf & ex.Message)
        End Try
    End Sub
    Public Sub DrawScale()

        Dim br As Brush = New SolidBrush(Color.OldLace)

        Dim gr As Graphics
        Dim imgECG As Image
        Dim pn As Pen = New Pen(Color.LightCoral)
        Dim pnRed As Pen = New Pen(Color.Red)
        Dim X As Short
        Try
            imgECG = New Bitmap(pbGraph.Width, _GraphHeight)
            gr = Graphics.FromImage(imgECG)
            gr.FillRectangle(New SolidBrush(Color.Black), 0, 0, imgECG.Width, imgECG.Height)
            For X = 0 To imgECG.Width Step 5
                gr.DrawLine(pn, X, imgECG.Height - 13, X, imgECG.Height)
            Next X
            gr.DrawLine(pnRed, 0, imgECG.Height - 10, imgECG.Width, imgECG.Height - 10) ' 3mm

            For X = 0 To imgECG.Width Step 125 * 25 / 125    '25mm *5
                gr.DrawLine(pnRed, X, imgECG.Height - 15, X, imgECG.Height)
            Next X

            br.Dispose()
            pn.Dispose()
            pnRed.Dispose()
            gr.Dispose()
            If pbGraph.BackgroundImage IsNot Nothing Then pbGraph.BackgroundImage.Dispose()
            pbGraph.BackgroundImage = imgECG

        Catch ex As Exception
            Trace.Write("Error Source " & ex.Source & vbCrLf & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' When a still is showing, clears _ShowingStill, so the render loop draws again, and restores
    ''' the scale background. Otherwise a freeze starts only while transmitting;
    ''' _FreezeLeadValueCount is reset so the buffer refills from the current point.
    ''' </summary>
    Private Sub btnFreeze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFreeze.Click
        Try
            If _ShowingStill Then
                _ShowingStill = False
                Call DrawScale()

                UpdateButtons()
                Exit Sub
            End If

            If chkTransmitting.Checked Then
                _FreezeLeadValueCount = 0
                _Freezing = True
                UpdateButtons()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Northwind Vital Doctor")
        End Try
    End Sub

    ''' <summary>
    ''' Sends RESETECG and sets StartNIBP to False on the NIBP control. UpdateButtons always hides
    ''' this button.
    ''' </summary>
    Private Sub btnResetECG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetECG.Click
        Dim Txt As String, nibp As Object

        If Not Net_Client Is Nothing Then
            If Net_Client.IsConnected Then
                Txt = "<RESETECG></RESETECG>"
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(Txt))

                If VitalControls.ContainsKey("NIBP") Then
                    nibp = VitalControls.Item("NIBP")

                    nibp.StartNIBP = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' While the device is lost, the render thread skips drawing.
    ''' </summary>
    Private Sub _device_DeviceLost(ByVal sender As Object, ByVal e As System.EventArgs)
        dxReady = False
    End Sub
    ''' <summary>
    ''' Clears to black under the device lock and then reopens drawing, so the sweep continues on a
    ''' blank surface.
    ''' </summary>
    Private Sub _device_DeviceReset(ByVal sender As Object, ByVal e As System.EventArgs)

        SyncLock _deviceLock
            With _device
                .BeginScene()
                .Clear(ClearFlags.Target, Color.Black, 1, 0)
                .EndScene()
                .Present()
            End With

        End SyncLock

        dxReady = True
    End Sub
    ''' <summary>
    ''' Does the same clear as a reset and then sets dxReady; the resize is not cancelled.
    ''' </summary>
    Private Sub _device_DeviceResizing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        SyncLock _deviceLock
            With _device
                .BeginScene()
                .Clear(ClearFlags.Target, Color.Black, 1, 0)
                .EndScene()
                .Present()
            End With

        End SyncLock

        dxReady = True

    End Sub
    Private Sub _device_Disposing(ByVal sender As Object, ByVal e As System.EventArgs)
        dxReady = False
    End Sub

    Dim _ConnectionInfo As ConnectionInfo
    ''' <summary>
    ''' Holds a Boolean in an Object; LeadCheckedChanged tests it with Not through late binding.
    ''' </summary>
    Dim _InSelectLead As Object = False
    ''' <summary>
    ''' Written by the UI thread and the device events, and read by the render thread before each
    ''' segment.
    ''' </summary>
    Dim dxReady As Boolean = False
    Dim _sineData() As CustomVertex.TransformedColored
    Dim sw As System.Diagnostics.Stopwatch = Nothing
    Private Sub TLPVitals_AutoSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TLPVitals.AutoSizeChanged
        ' Widens the parent to the table width plus 20 px whenever the table outgrows it. The
        ' Resize handler below does the same.
        If TLPVitals.Parent IsNot Nothing AndAlso TLPVitals.Width > TLPVitals.Parent.Width Then
            TLPVitals.Parent.Width = TLPVitals.Width + 20
        End If
    End Sub

    Private Sub TLPVitals_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles TLPVitals.Resize
        If TLPVitals.Parent IsNot Nothing AndAlso TLPVitals.Width > TLPVitals.Parent.Width Then
            TLPVitals.Parent.Width = TLPVitals.Width + 20
        End If
    End Sub

    ''' <summary>
    ''' Refuses to open when no limits text has been loaded. After the dialog closes, LIMITS is
    ''' requested again for FLD_ID so the controls receive the current values through ChangeValue.
    ''' </summary>
    Private Sub SetupPatientToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetupPatientToolStripMenuItem.Click
        Dim FrmLim As frmLimits

        If String.IsNullOrEmpty(mvar_VitalLimits.Limits) Then
            MsgBox("No patient vital value limits available." & vbCrLf & vbCrLf & "Check that vitallimits database is correctly installed.", MsgBoxStyle.Exclamation, "Northwind Vital Doctor")
            Exit Sub
        End If

        FrmLim = New frmLimits(mvar_VitalLimits.Limits)
        FrmLim.ShowDialog()

        Net_Client.SendCommand("LIMITS", mvar_VitalLimits.FLD_ID, System.Text.Encoding.ASCII.GetBytes("LIMITS"))
    End Sub

    ''' <summary>
    ''' Sender is indexed by vital name, and each registered control gets its limits through
    ''' limitsadd. Hashtable.Item returns Nothing for a missing key, so unregistered vitals are
    ''' skipped.
    ''' </summary>
    Private Sub mvar_VitalLimits_ChangeValue(ByVal Sender As Object) Handles mvar_VitalLimits.ChangeValue
        Dim VC As Object

        VC = VitalControls.Item("NIBP")
        If VC IsNot Nothing Then
            VC.limitsadd("Systolic", Sender("Systolic"))
            VC.limitsadd("Diastolic", Sender("Diastolic"))
            VC.limitsadd("Mean", Sender("Mean"))
        End If

        VC = VitalControls.Item("SPO2")
        If VC IsNot Nothing Then

            VC.limitsadd("SPO2", Sender("SPO2"))
        End If

        VC = VitalControls.Item("PP")
        If VC IsNot Nothing Then

            VC.limitsadd("PP", Sender("PP"))
        End If

        VC = VitalControls.Item("HR")
        If VC IsNot Nothing Then
            VC.limitsadd("HR", Sender("HR"))
        End If

    End Sub


    ''' <summary>
    ''' Save stays disabled until a VITALSWASSAVED reply is posted as STOPSAVING.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Txt As String

        If Not Net_Client Is Nothing Then
            If Net_Client.IsConnected Then
                Txt = "<SAVEVITALS></SAVEVITALS>"
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(Txt))
                btnSave.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Like Save, this disables the Save button until STOPSAVING re-enables it.
    ''' </summary>
    Private Sub btnResetPB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPB.Click
        Dim Txt As String

        If Not Net_Client Is Nothing Then
            If Net_Client.IsConnected Then
                Txt = "<RESETPB></RESETPB>"
                Net_Client.SendCommand("CLIENTCOMMAND", _ConnectionInfo.Key, System.Text.Encoding.Default.GetBytes(Txt))
                btnSave.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Called from other threads as well, so off the UI thread it queues itself with BeginInvoke
    ''' and returns at once. On the UI thread it sets the freeze text, enables or disables the ECG
    ''' controls, sets the transmit button's colour and text, and sets the window title.
    ''' </summary>
    Public Sub UpdateButtons()
        Dim allowButtons As Boolean
        Dim transmitting As Boolean
        Dim interactive As Boolean

        If Me.InvokeRequired Then
            Dim d As New dlgUpdateButtons(AddressOf UpdateButtons)
            Me.BeginInvoke(d)
        Else
            allowButtons = AllowSessionButtons()
            transmitting = chkTransmitting.Checked

            If _Freezing Then
                btnFreeze.Text = "Freezing..."
            ElseIf _ShowingStill Then
                btnFreeze.Text = "Unfreeze ECG"
            Else
                btnFreeze.Text = "Freeze ECG"
            End If

            ' The lead, transmit and record controls are usable only when ECG is on, no still is
            ' shown or pending, and this client may control the session. For example, ECG on
            ' during another client's session with Transmitting unchecked disables them.
            interactive = ECG And Not _ShowingStill And Not _Freezing And allowButtons
            chkTransmitting.Enabled = interactive

            rbI.Enabled = interactive
            rbII.Enabled = interactive
            rbIII.Enabled = interactive
            rbVL.Enabled = interactive
            rbVF.Enabled = interactive
            rbVR.Enabled = interactive
            rbV1.Enabled = interactive
            btnRecord.Enabled = interactive
            ' Freeze is enabled while ECG is on and transmitting with no freeze pending, and also
            ' while a still is shown, so the still can be dismissed.
            btnFreeze.Enabled = (ECG And (transmitting And Not _Freezing)) Or _ShowingStill

            btnResetECG.Visible = False
            If _Freezing And transmitting Then
                chkTransmitting.BackColor = System.Drawing.SystemColors.Control
                chkTransmitting.UseVisualStyleBackColor = True
                chkTransmitting.Text = "Stop ECG"
            ElseIf transmitting Then
                chkTransmitting.BackColor = Color.FromArgb(255, 128, 128)
                chkTransmitting.Text = "Stop ECG"
            Else
                chkTransmitting.BackColor = System.Drawing.SystemColors.Control
                chkTransmitting.UseVisualStyleBackColor = True
                chkTransmitting.Text = "Start ECG"
            End If

            ' "In Other Session" means the connection is in a vital session while this client is
            ' not transmitting.
            If _ConnectionInfo IsNot Nothing AndAlso _ConnectionInfo.InVitalSession Then
                If chkTransmitting.Checked Then
                    Me.Text = "Vitals - In Session"
                Else
                    Me.Text = "Vitals - In Other Session"
                End If
            Else
                Me.Text = "Vitals"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the connection is in a vital session and Transmitting is unchecked;
    ''' with no connection info it returns True.
    ''' </summary>
    Private Function AllowSessionButtons() As Boolean
        Dim allow As Boolean

        allow = True
        If _ConnectionInfo IsNot Nothing Then
            If _ConnectionInfo.InVitalSession AndAlso Not chkTransmitting.Checked Then
                allow = False
            End If
        End If

        Return allow
    End Function

    ''' <summary>
    ''' Lets UpdateButtons queue itself onto the UI thread through BeginInvoke.
    ''' </summary>
    Private Delegate Sub dlgUpdateButtons()

    Private Sub pbGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbGraph.Click

    End Sub
End Class

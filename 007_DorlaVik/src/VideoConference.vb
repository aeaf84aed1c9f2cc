Imports System.Drawing.Color
Imports SoConfigFile
Imports Leadtools.Codecs
Imports Leadtools
Imports System.Threading
Imports System.Net.Sockets
Imports System.Net
Imports SONetClient
Imports System.IO
Imports Touchless.Vision.Camera
Imports System.ComponentModel
Imports System.Math
Imports System.Xml
Imports System.Text


''' <summary>
''' Runs a two-way video link between two peers. Camera frames are downscaled, compressed, and then
''' either shown locally or split into small UDP datagrams for the peer, while incoming datagrams
''' are reassembled and shown. Control messages such as start/stop video, still capture, size mode,
''' device lists, thumbnails, previews and file choices travel as named commands over a TCP
''' NetClient. The playback, sending and TCP listening threads each block on an AutoResetEvent and
''' trade single-slot buffers with the camera callback under their own lock objects.
''' Acknowledgements, dropped frames and latency feed back into the sending byte rate, which drives
''' both compression and pacing. Initialize must run before use, and Dispose ends the worker loops
''' through _StopRequested.
''' </summary>
Public Class VideoConference
    Implements IDisposable

    ' Constants
    Const QualityAdjustmentFactor As Integer = 20

    ' Events
    Public Class ConnectedEventArgs
        Inherits EventArgs
    End Class
    ''' <summary>
    ''' Carries no data; Disconnected is raised from NetClient_Disconnected after the UDP sender is
    ''' closed and the video flags are reset.
    ''' </summary>
    Public Class DisconnectedEventArgs
        Inherits EventArgs
    End Class
    ''' <summary>
    ''' Carries no data, so listeners re-read IsTransmittingVideo, VideoSource and the device
    ''' properties when it fires; the event does not say what changed.
    ''' </summary>
    Public Class VideoStateChangedEventArgs
        Inherits EventArgs
    End Class
    Public Class RemoteNumberOfFramesEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The count the peer reported in a NUMFRAMES command, which the peer computes by counting
        ''' the IMG still files in its own patient stills folder.
        ''' </summary>
        Public NumberOfFrames As Integer
    End Class
    ''' <summary>
    ''' Raised by SetCaptureSizeMode only when the mode really changes, whether the change came from
    ''' a local call or from a SIZEMODE command sent by the peer.
    ''' </summary>
    Public Class SizeModeChangedEventArgs
        Inherits EventArgs

        Public CaptureSizeMode As SizeMode
    End Class
    Public Class StatusMessageEventArgs
        Inherits EventArgs

        Public Message As String
    End Class
    Public Class FrameCapturedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' The reciprocal of the time between the starts of the last two camera callbacks;
        ''' callbacks 50 ms apart give 20.
        ''' </summary>
        Public FramesPerSecond As Double
        ''' <summary>
        ''' Byte length of the encoded preview-sized frame, which is the same buffer handed to the
        ''' sender thread when video is being transmitted.
        ''' </summary>
        Public NumFrameBytes As Integer
        ''' <summary>
        ''' The factor put on the JPEG save options for this frame: the bandwidth-table value while
        ''' connected, VideoLocalQuality otherwise.
        ''' </summary>
        Public QualityFactor As Integer
        ''' <summary>
        ''' Pixel size as the camera delivered it, taken before any downscale to the preview size.
        ''' </summary>
        Public CaptureSize As Size
    End Class
    Public Class FrameSentEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Sequence number stamped into the datagram headers, running 1 to 65535 and then back to
        ''' 1; during a connection test it carries the test packet index instead.
        ''' </summary>
        Public FrameNumber As Integer
        Public FrameSize As Integer
        Public BytesPerSecond As Integer
        ''' <summary>
        ''' Half of the mean acknowledgement round trip of recent frames, as last computed by
        ''' GetAverageFrameLatency; it keeps its previous value until the next acknowledgement
        ''' updates it.
        ''' </summary>
        Public AverageLatency As Long
    End Class
    Public Class FrameReceivedEventArgs
        Inherits EventArgs

        Public FrameNumber As Integer
        Public FrameSize As Integer
        ''' <summary>
        ''' Fraction from 0 to 1 of the last 20 recorded frame outcomes that were bad, and 0 until
        ''' 20 outcomes have been recorded.
        ''' </summary>
        Public ErrorRate As Double
    End Class
    Public Class FrameSavedEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Full path of the still file SaveSOSFile has just written into the patient stills folder.
        ''' </summary>
        Public PathName As String
    End Class
    Public Class FrameReadyForUploadEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Destination path in the patient upload folder after an UP choice moved the still there.
        ''' </summary>
        Public PathName As String
    End Class
    Public Class RemoteVideoDeviceListEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Names from the peer's DEVICE elements in the order it sent them, which are friendly
        ''' names wherever the peer has a mapping.
        ''' </summary>
        Public VideoDevices As List(Of String)
        ''' <summary>
        ''' Left as Nothing when the peer sent no ACTIVEDEVICE element, which it omits while it has
        ''' no camera selected.
        ''' </summary>
        Public ActiveVideoDeviceName As String
    End Class
    Public Class RemoteVideoInputListEventArgs
        Inherits EventArgs

        ''' <summary>
        ''' Names from the peer's INPUT elements, in the order received.
        ''' </summary>
        Public VideoInputs As List(Of String)
        ''' <summary>
        ''' Left as Nothing when the peer sent no ACTIVEINPUT element because its active input name
        ''' was empty.
        ''' </summary>
        Public ActiveVideoInputName As String
    End Class

    Public Event Connected(ByVal sender As VideoConference, ByVal e As ConnectedEventArgs)
    Public Event Disconnected(ByVal sender As VideoConference, ByVal e As DisconnectedEventArgs)
    Public Event VideoStateChanged(ByVal sender As VideoConference, ByVal e As VideoStateChangedEventArgs)
    Public Event RemoteNumberOfFrames(ByVal sender As VideoConference, ByVal e As RemoteNumberOfFramesEventArgs)

    Public Event SizeModeChanged(ByVal sender As VideoConference, ByVal e As SizeModeChangedEventArgs)
    Public Event StatusMessage(ByVal sender As VideoConference, ByVal e As StatusMessageEventArgs)
    Public Event FrameCaptured(ByVal sender As VideoConference, ByVal e As FrameCapturedEventArgs)
    ''' <summary>
    ''' Raised on the sender thread for video frames and on the connection test thread for test
    ''' packets, not on the thread that called Initialize.
    ''' </summary>
    Public Event FrameSent(ByVal sender As VideoConference, ByVal e As FrameSentEventArgs)
    ''' <summary>
    ''' Raised from the UDP receive callback while _UdpReceiveLockObject is held, so a handler that
    ''' blocks also holds up reassembly of the frames that follow.
    ''' </summary>
    Public Event FrameReceived(ByVal sender As VideoConference, ByVal e As FrameReceivedEventArgs)
    Public Event FrameSaved(ByVal sender As VideoConference, ByVal e As FrameSavedEventArgs)
    Public Event FrameReadyForUpload(ByVal sender As VideoConference, ByVal e As FrameReadyForUploadEventArgs)
    Public Event RemoteVideoDeviceList(ByVal sender As VideoConference, ByVal e As RemoteVideoDeviceListEventArgs)
    Public Event RemoteVideoInputList(ByVal sender As VideoConference, ByVal e As RemoteVideoInputListEventArgs)

    ''' <summary>
    ''' Wizard is an alias of Standard, so both values open the simple device-list dialog in
    ''' ShowConfiguration.
    ''' </summary>
    Enum ConfigurationModes
        Standard
        Wizard = Standard
        Advanced
    End Enum

    ' Members
    ' ConfigFile Settings
    Private TCP_PORT_NUM As Short
    ''' <summary>
    ''' UDP_PORT_NUM is the local port the receive socket binds. The REMOTE_ ports are where Connect
    ''' and AcceptTcpClient send, and they default to the local values when not configured.
    ''' </summary>
    Private UDP_PORT_NUM As Short
    Private REMOTE_TCP_PORT_NUM As Short
    Private REMOTE_UDP_PORT_NUM As Short
    Private _CtrlVideoCapture As CtrlVideoCapture
    Private _CtrlVideoPreview As CtrlVideoPreview
    Private _CtrlViewFrames As CtrlViewFrames
    ''' <summary>
    ''' Set by Dispose and cleared again when a camera starts. Each worker loop and the camera
    ''' pacing wait check it before blocking again.
    ''' </summary>
    Private _StopRequested
    Private _StillQuality As Short
    Private _VideoLocalQuality As Short
    Private _ThumbnailStillQuality As Integer
    Private _NumFramesToCapture As Integer
    Private _Session As String
    Private _ConferencingBytesPerSecond As Integer
    Private _MaxConferencingBytesPerSecond As Integer
    ''' <summary>
    ''' Offset from the last QUALITYADJUST command. Each unit shifts the bandwidth-table factor by
    ''' QualityAdjustmentFactor (20) before it is clamped to 10..140.
    ''' </summary>
    Private _RemoteQualityAdjustment As Short

    Private _IsConnected As Boolean
    Private _ShowVideoSource As ShowVideoSource
    Private _TransmitVideo As Boolean
    Private _SizeMode As SizeMode

    Private _FldId As String

    Private _VideoPreviewFrameSize As Size
    Private _VideoCodec As RasterImageFormat
    Private _VideoColorBit As Short
    Private _CaptureStopwatch As Stopwatch
    ''' <summary>
    ''' Written after every camera callback under _GrabFrameRateLockObject and reported through
    ''' FrameCaptured.
    ''' </summary>
    Private _GrabFrameRate As Double
    Private _GrabFrameLastMs As Long
    Private _GrabFrameRateLockObject As Object

    ''' <summary>
    ''' Single-slot mailbox between the producers (camera callback and UDP receive) and the
    ''' PlayFrames thread. A newer frame replaces and disposes one not yet shown, so the display
    ''' never queues a backlog.
    ''' </summary>
    Private _NextFrameToPlay As Image
    Private _NextFrameToPlayLockObject As Object
    Private _NextFrameToPlayWaitHandle As AutoResetEvent
    Private _NextFrameToPlayThread As Thread
    ''' <summary>
    ''' Set to the stopwatch time of the first camera callback that gets past the early exit; it is
    ''' written only while it is 0.
    ''' </summary>
    Public NextFrameToPlayAddedMs As Long

    ''' <summary>
    ''' The latest encoded frame waiting for the sender thread. Like the play slot it holds a single
    ''' frame.
    ''' </summary>
    Private _NextFrameToSend As Byte()
    Private _NextFrameToSendLockObject As Object
    Private _NextFrameToSendWaitHandle As AutoResetEvent
    Private _NextFrameToSendThread As Thread

    ''' <summary>
    ''' One codec instance shared by the camera callback, the UDP receive path and thumbnail
    ''' creation. Every use, including setting save options, must hold _CodecsLockObject, because
    ''' the options persist from one save to the next.
    ''' </summary>
    Private _Codecs As RasterCodecs
    Private _CodecsLockObject As Object

    Private _RemoteAddress As String
    Private _TcpListenerThread As Thread
    Private _TcpListenerWaitHandle As AutoResetEvent
    Private _NetClient As SONetClient.NetClient
    Private _UdpSend As UdpClient
    Private _UdpSendLockObject As Object
    Private _UdpReceive As UdpClient
    Private Culture As System.Globalization.CultureInfo

    ''' <summary>
    ''' Payload bytes per video datagram; with the 7-byte header, a full datagram is 127 bytes.
    ''' </summary>
    Private Const UDPPacketSize As Integer = 120
    ''' <summary>
    ''' Offsets: byte 0 is the type, bytes 1-2 the sequence, 3-4 the packet number and 5-6 the
    ''' packet count, each 16-bit value written and read with BitConverter on both ends.
    ''' </summary>
    Private Const UDPVideoFrameHeaderLen As Integer = 7 'byte, sequence, packet number,packet count
    ''' <summary>
    ''' Zero is never sent as a video sequence, because the receiver treats
    ''' _LastReceivedSequenceNumber = 0 as nothing received since the last reset.
    ''' </summary>
    Private _LastSendSequenceNumber As UInt16
    Private _LastReceivedSequenceNumber As UInt16
    ''' <summary>
    ''' Packets of the frame being reassembled, keyed by packet number; Nothing between frames.
    ''' </summary>
    Private _LastReceivedPacketNumberData As Dictionary(Of UInt16, Byte())
    Private _UdpReceiveLockObject As Object

    ''' <summary>
    ''' Each automatic increase adds 2% of the available maximum rate, at most once per
    ''' AutoIncreaseBandwithDelayMs.
    ''' </summary>
    Const FrameQualityIncreasePercent As Double = 0.02
    ''' <summary>
    ''' Multiplier applied on each decrease: the rate drops to 75% of its value, with UDPPacketSize
    ''' as the floor.
    ''' </summary>
    Const FrameQualityDecreasePercent As Double = 0.75
    ''' <summary>
    ''' A SLOWDOWN request goes to the peer once more than half of the last 20 received frames were
    ''' bad.
    ''' </summary>
    Const BadFramesThreshold As Double = 0.5
    ''' <summary>
    ''' Length of the frame quality window, and also the cap on the latency sample queue.
    ''' </summary>
    Const MaxFrameQualityHistory As Integer = 20
    Private _FrameQualityHistory As Queue(Of Boolean)
    Private _FrameQualityHistoryLockObject As Object

    ''' <summary>
    ''' Paths of stills already sent to the current peer as thumbnails. The list is reset on each
    ''' new connection and after frame choices are applied, so everything remaining is sent again.
    ''' </summary>
    Private _SentThumbs As List(Of String)
    Private _SentThumbsLockObject As Object
    Private _NumRemoteCapturedFrames As Integer
    ''' <summary>
    ''' Thumbnails and previews received from the peer, grouped by session stamp in sorted order and
    ''' then by the peer's file path. RemoteFrameSessionsLockObject guards it and is public so view
    ''' controls can lock while reading.
    ''' </summary>
    Private _RemoteFrameSessions As SortedList(Of String, RemoteFrameSession)
    Public RemoteFrameSessionsLockObject As Object
    Private _StillsPath As String
    Private _UploadPath As String
    Private _Disposed As Boolean
    Private _SelectedCamera As Camera

    ''' <summary>
    ''' Maps device names to friendly names from the config; devices with no entry are shown by
    ''' their own name.
    ''' </summary>
    Private _DeviceNameToFriendlyNameMap As Dictionary(Of String, String)
    Private _MaxFramesPerSecond As Integer
    ''' <summary>
    ''' Blocks the camera callback in two places: during the hand-off until the sender takes the
    ''' frame, and between frames for pacing. The sender thread and Dispose set it.
    ''' </summary>
    Private _GrabFrameWaitHandle As AutoResetEvent
    ''' <summary>
    ''' Minimum milliseconds per captured frame, from video/maxFramesPerSecond; 30 fps gives 1000 /
    ''' 30 = 33.3, stored as 33.
    ''' </summary>
    Private _MaxMsPerFrame As Integer
    Private _LastWakeupTimeMs As Object
    Private _UdpEndPoint As IPEndPoint
    Private _UdpBuffer As Byte()
    Private _ReceiveSocket As Socket


    Enum ShowVideoSource
        None
        Local
        Remote
    End Enum
    Enum SizeMode
        FastVideo
        LargeStill
    End Enum

    Public Class FrameLatencyInfo
        Public Sequence As UInt16
        Public SentMs As Long
        Public ReceivedMs As Long
    End Class
    Private _FrameLatency As Queue(Of FrameLatencyInfo)
    Private _FrameLatencyLockObject As Object
    ''' <summary>
    ''' When the average half round trip of acknowledged frames exceeds this limit,
    ''' ProcessUdpAckVideoFrame lowers the sending rate.
    ''' </summary>
    Private _MaxFrameLatencyAllowedMs As Object 'in milliseconds
    Private _AverageLatency As Long

    Private _TotalBytesSent As Long
    ''' <summary>
    ''' Stopwatch time of the last datagram sent, which UdpSend uses as the start point of its
    ''' pacing waits.
    ''' </summary>
    Private _LastTimeUdpSentMs As Long
    Private _LastAutoIncreaseBandwidthMs As Long
    ''' <summary>
    ''' Also serves in UdpSend as the 1000 ms factor that turns bytes per second into a wait in
    ''' milliseconds.
    ''' </summary>
    Private Const AutoIncreaseBandwithDelayMs As Long = 1000 'in ms
    Private _TestConnectionThread As Thread
    Private _InTestMode As Boolean
    ''' <summary>
    ''' Test packets sent (on the testing side) or received (on the responding side), guarded by
    ''' _FrameLatencyLockObject.
    ''' </summary>
    Private _TestStats As List(Of FrameLatencyInfo) 'capture stats when receiving

    Private Declare Function timeBeginPeriod Lib "winmm.dll" (ByRef period As UInteger) As UInteger
    Private Declare Function timeEndPeriod Lib "winmm.dll" (ByRef period As UInteger) As UInteger

    ''' <summary>
    ''' The first byte of every datagram; UdpReceive dispatches on it.
    ''' </summary>
    Private Enum UDPPacketType
        VideoFrame = 1
        AckVideoFrame = 2
        Test = 3
        AckTest = 4
    End Enum
    ''' <summary>
    ''' Command names sent over the TCP NetClient and matched in NetClient_ReceivedCommand.
    ''' Parameters travel as small XML strings, mostly a single &lt;VAL&gt; element, and thumbnail
    ''' and preview payloads travel as raw data.
    ''' </summary>
    Private Class ConferenceCommands
        Public Const CaptureFrames As String = "CAPFRAMES"
        Public Const NumFramesCaptured As String = "NUMFRAMES"
        Public Const StartVideo As String = "STARTVIDEO"
        Public Const StopVideo As String = "STOPVIDEO"
        Public Const SizeMode As String = "SIZEMODE"
        Public Const SlowDown As String = "SLOWDOWN"
        Public Const Thumbnail As String = "THUMBNAIL"
        Public Const GetThumbnails As String = "GETTHUMBNAILS"
        Public Const Preview As String = "PREVIEW"
        Public Const GetPreview As String = "GETPREVIEW"
        Public Const ApplyFrameChoices As String = "APPLY"
        Public Const QualityAdjustment As String = "QUALITYADJUST"
        Public Const VideoDeviceList As String = "VIDEODEVICES"
        Public Const SetCurrentVideoDevice As String = "SETVIDEODEVICE"
        Public Const VideoInputList As String = "VIDEOINPUTS"
        Public Const SetCurrentVideoInput As String = "SETVIDEOINPUT"

    End Class


    ' Public interface
#Region " Public interface "
    ''' <summary>
    ''' True from the time AcceptConnections starts the listener thread until that thread exits
    ''' after Dispose.
    ''' </summary>
    Public ReadOnly Property IsReady() As Boolean
        Get
            Return (Not _TcpListenerThread Is Nothing)
        End Get
    End Property

    Public Property VideoCapture() As CtrlVideoCapture
        Get
            Return _CtrlVideoCapture
        End Get
        Set(ByVal value As CtrlVideoCapture)
            _CtrlVideoCapture = value
        End Set
    End Property

    Public Property VideoPreview() As CtrlVideoPreview
        Get
            Return _CtrlVideoPreview
        End Get
        Set(ByVal value As CtrlVideoPreview)
            _CtrlVideoPreview = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the camera's own device name, not the friendly one, and the setter
    ''' expects that same kind of name. ChangeCamera ignores a value equal to the current camera.
    ''' </summary>
    Public Property CaptureDeviceName() As String
        Get
            If Not (_SelectedCamera Is Nothing) Then Return _SelectedCamera.Name
            Return Nothing
        End Get
        Set(ByVal deviceFriendlyName As String)
            ChangeCamera(deviceFriendlyName)
        End Set
    End Property
    ''' <summary>
    ''' Falls back to the raw device name when the configuration gives no friendly name for it.
    ''' </summary>
    Public Property CaptureDeviceFriendlyName() As String
        Get
            If Not (_SelectedCamera Is Nothing) Then
                If (_DeviceNameToFriendlyNameMap.ContainsKey(_SelectedCamera.Name)) Then
                    Return _DeviceNameToFriendlyNameMap(_SelectedCamera.Name)
                Else
                    Return _SelectedCamera.Name
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal deviceFriendlyName As String)
            ' Reverse lookup through the friendly-name map: the first device whose friendly name
            ' matches is opened. A name with no match changes nothing, and that includes cameras
            ' that have no entry in the configuration.
            For Each deviceName In _DeviceNameToFriendlyNameMap.Keys
                If _DeviceNameToFriendlyNameMap(deviceName) = deviceFriendlyName Then
                    ChangeCamera(deviceName)
                    Return
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' Returns an empty string rather than Nothing when no camera is selected, which
    ''' SendCommandVideoInputInfo relies on when it checks for an active input.
    ''' </summary>
    Public Property CaptureDeviceInputName() As String
        Get
            If Not (_SelectedCamera Is Nothing) Then Return _SelectedCamera.ActiveVideoInput
            Return String.Empty
        End Get
        Set(ByVal inputName As String)
            If Not (_SelectedCamera Is Nothing) Then
                ' Changing the input also sends the updated input list, so the peer's view of the
                ' active input stays in step.
                _SelectedCamera.ActiveVideoInput = inputName
                SendCommandVideoInputInfo()
            End If
        End Set
    End Property

    Public ReadOnly Property CaptureStopwatch() As Stopwatch
        Get
            ' Created on first use if no camera has started yet. InitializeVideoDevice replaces it
            ' with a fresh stopwatch, so timestamps taken before and after a camera change are not
            ' comparable.
            If (_CaptureStopwatch Is Nothing) Then _CaptureStopwatch = Stopwatch.StartNew
            Return _CaptureStopwatch
        End Get
    End Property

    Public Property ViewFrames() As CtrlViewFrames
        Get
            Return _CtrlViewFrames
        End Get
        Set(ByVal value As CtrlViewFrames)
            _CtrlViewFrames = value
        End Set
    End Property
    Public Property StillsPath() As String
        Get
            Return _StillsPath
        End Get
        Set(ByVal value As String)
            _StillsPath = value
        End Set
    End Property
    ''' <summary>
    ''' Per-record still folder: the stills path joined with FldId. FldId must be set before stills
    ''' are saved, counted or sent.
    ''' </summary>
    Public ReadOnly Property PatientStillsPath() As String
        Get
            Return Path.Combine(StillsPath, FldId)
        End Get
    End Property
    Public Property UploadPath() As String
        Get
            Return _UploadPath
        End Get
        Set(ByVal value As String)
            _UploadPath = value
        End Set
    End Property
    ''' <summary>
    ''' Per-record upload folder, built the same way from UploadPath and FldId; ApplyFrameChoices
    ''' moves stills here.
    ''' </summary>
    Public ReadOnly Property PatientUploadPath() As String
        Get
            Return Path.Combine(UploadPath, FldId)
        End Get
    End Property
    Public ReadOnly Property VideoPreviewFramesSize() As Size
        Get
            Return _VideoPreviewFrameSize
        End Get
    End Property
    ''' <summary>
    ''' 0 x 0 when no camera is selected; otherwise the size last requested from the camera, which
    ''' SetCaptureSizeMode and InitializeVideoDevice set.
    ''' </summary>
    Public ReadOnly Property VideoCaptureFrameSize() As Size
        Get
            Dim captureSizeFormat As Size
            If (Not (_SelectedCamera Is Nothing)) Then
                captureSizeFormat.Width = _SelectedCamera.CaptureWidth
                captureSizeFormat.Height = _SelectedCamera.CaptureHeight
            End If
            Return captureSizeFormat
        End Get
    End Property

    Public Property FldId() As String
        Get
            Return _FldId
        End Get
        Set(ByVal value As String)
            _FldId = value
        End Set
    End Property
    Public ReadOnly Property IsConnected() As Boolean
        Get
            Return _IsConnected
        End Get
    End Property
    Public ReadOnly Property IsTransmittingVideo() As Boolean
        Get
            Return _TransmitVideo
        End Get
    End Property
    Public Property VideoSource() As ShowVideoSource
        Get
            Return _ShowVideoSource
        End Get
        Set(ByVal value As ShowVideoSource)
            ' Raises VideoStateChanged only when the value differs. Code that writes
            ' _ShowVideoSource directly must raise the event itself, as the command handler does.
            Dim changed As Boolean = (value <> _ShowVideoSource)
            _ShowVideoSource = value
            If (changed) Then Me.RaiseVideoStateChanged()
        End Set
    End Property
    Public Property RemoteAddress() As String
        Get
            Return _RemoteAddress
        End Get
        Set(ByVal value As String)
            _RemoteAddress = value
        End Set
    End Property
    Public ReadOnly Property CaptureSizeMode() As SizeMode
        Get
            Return _SizeMode
        End Get
    End Property
    Public Property VideoLocalQuality() As Short
        Get
            Return _VideoLocalQuality
        End Get
        Set(ByVal value As Short)
            _VideoLocalQuality = value
        End Set
    End Property
    Public Property ConferencingBytesPerSecond() As Integer
        Get
            Return _ConferencingBytesPerSecond
        End Get
        Set(ByVal value As Integer)
            _ConferencingBytesPerSecond = value
        End Set
    End Property
    Public Property MaxConferencingBytesPerSecond() As Integer
        Get
            Return _MaxConferencingBytesPerSecond
        End Get
        Set(ByVal value As Integer)
            _MaxConferencingBytesPerSecond = value
            ' Setting the ceiling also resets the current rate to the ceiling minus the upload
            ' bandwidth requested elsewhere through NetManager; 3500 minus 1000 gives 2500 bytes
            ' per second.
            ConferencingBytesPerSecond = _MaxConferencingBytesPerSecond - SONetClient.NetManager.Instance.TotalRequestedUploadBandwidth
        End Set
    End Property
    Public Property MaxLatencyMs() As Long
        Get
            Return _MaxFrameLatencyAllowedMs
        End Get
        Set(ByVal value As Long)
            _MaxFrameLatencyAllowedMs = value
            ' Old samples are dropped so they are not judged against the new limit.
            ClearFrameLatency()
        End Set
    End Property

    Public ReadOnly Property QualityHistory() As List(Of Boolean)
        Get
            ' A copy taken under the lock, so callers can enumerate it while the receive callback
            ' keeps adding outcomes.
            Dim history As New List(Of Boolean)
            SyncLock _FrameQualityHistoryLockObject
                history.AddRange(_FrameQualityHistory)
            End SyncLock
            Return history
        End Get
    End Property
    Public ReadOnly Property LatencyHistory() As List(Of FrameLatencyInfo)
        Get
            ' The list is new but holds the same FrameLatencyInfo objects, whose ReceivedMs a late
            ' acknowledgement can still set.
            Dim history As New List(Of FrameLatencyInfo)
            SyncLock _FrameLatencyLockObject
                history.AddRange(_FrameLatency)
            End SyncLock
            Return history
        End Get
    End Property
    Public ReadOnly Property RemoteFrameSessions() As SortedList(Of String, RemoteFrameSession)
        Get
            Return _RemoteFrameSessions
        End Get
    End Property
    Public ReadOnly Property NumRemoteCapturedFrames() As Integer
        Get
            Return _NumRemoteCapturedFrames
        End Get
    End Property
    Public ReadOnly Property NumRemoteLocalFrames() As Integer
        Get
            ' Sum of the frames received from the peer across all sessions, unlike
            ' NumRemoteCapturedFrames, which is the peer's own reported count.
            Dim localFrameCount As Integer = 0
            SyncLock (Me.RemoteFrameSessionsLockObject)
                If (Not Me.RemoteFrameSessions Is Nothing) Then
                    'Iterate over the sessions
                    For Each session In Me.RemoteFrameSessions
                        'Add the number of frames in each session
                        localFrameCount += session.Value.Count
                    Next
                End If
            End SyncLock
            Return localFrameCount
        End Get
    End Property
    Public ReadOnly Property NetClient() As NetClient
        Get
            Return _NetClient
        End Get
    End Property

    ''' <summary>
    ''' Sets up only lock objects and defaults; Initialize creates the sockets, threads, codecs and
    ''' camera. Ports 5556 and 5557 are defaults that the config may override.
    ''' </summary>
    Public Sub New()
        _GrabFrameRateLockObject = New Object
        _NextFrameToPlayLockObject = New Object
        _NextFrameToSendLockObject = New Object
        _CodecsLockObject = New Object
        _UdpSendLockObject = New Object
        _UdpReceiveLockObject = New Object
        _FrameQualityHistoryLockObject = New Object
        _FrameLatencyLockObject = New Object
        _SentThumbsLockObject = New Object
        RemoteFrameSessionsLockObject = New Object
        _SentThumbs = New List(Of String)
        _VideoPreviewFrameSize = New Size(320, 240)
        _SizeMode = SizeMode.LargeStill
        TCP_PORT_NUM = 5556
        UDP_PORT_NUM = 5557
    End Sub

    ''' <summary>
    ''' Call once before use. The controls bind to this instance first, the config then sets paths
    ''' and ports, the codecs start before the playback thread and the camera because the camera
    ''' callback encodes and posts frames, and the listeners start last.
    ''' </summary>
    Public Overloads Sub Initialize(ByVal ctrlVideoPreview As CtrlVideoPreview, ByVal ctrlVideoCapture As CtrlVideoCapture, ByVal ctrlViewFrames As CtrlViewFrames)
        Culture = System.Threading.Thread.CurrentThread.CurrentUICulture
        _CtrlVideoCapture = ctrlVideoCapture
        _CtrlViewFrames = ctrlViewFrames

        ' A preview control is created when none is given, because PlayFrames and Connect write to
        ' _CtrlVideoPreview without checking it.
        If (ctrlVideoPreview Is Nothing) Then ctrlVideoPreview = New CtrlVideoPreview
        If (Not _CtrlVideoCapture Is Nothing) Then
            _CtrlVideoCapture.VideoPreview = ctrlVideoPreview
            _CtrlVideoCapture.Initialize(Me)
        End If
        If (Not _CtrlViewFrames Is Nothing) Then _CtrlViewFrames.Initialize(Me)
        _CtrlVideoPreview = ctrlVideoPreview
        _CtrlVideoPreview.Initialize(Me)
        _CtrlVideoPreview.Update()


        Dim config As ConfigFile = ConfigFile.Instance
        Me.StillsPath = config.GetString("video/stillPath", Application.StartupPath & "\Stills")
        Me.UploadPath = config.GetString("video/uploadPath", Application.StartupPath & "\Upload")
        Me.TCP_PORT_NUM = config.GetInteger("video/dataTcpPort", Me.TCP_PORT_NUM)
        Me.UDP_PORT_NUM = config.GetInteger("video/videoUdpPort", Me.UDP_PORT_NUM)
        ' Remote ports fall back to the local values just read, so two peers with the same config
        ' use the same ports in both directions.
        Me.REMOTE_TCP_PORT_NUM = config.GetInteger("video/remoteDataTcpPort", Me.TCP_PORT_NUM)
        Me.REMOTE_UDP_PORT_NUM = config.GetInteger("video/remoteVideoUdpPort", Me.UDP_PORT_NUM)

        InitializeLeadtools()
        InitializeVideoPlayback()
        InitializeVideoCapture()
        AcceptConnections()

        ctrlVideoPreview.SetImageAndStatus(Nothing, String.Empty)
        RaiseVideoStateChanged()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Setting _StopRequested first makes each worker loop exit the next time it wakes, and each
    ''' wait handle is then set so threads blocked in WaitOne wake up and see it. The grab handle is
    ''' set before the camera stops, to free a callback held in the hand-off, and set again
    ''' afterwards.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If _Disposed Then Exit Sub
        _StopRequested = True

        If Not (_GrabFrameWaitHandle Is Nothing) Then _GrabFrameWaitHandle.Set()

        ChangeCamera(Nothing)
        Disconnect()
        If Not (_TcpListenerWaitHandle Is Nothing) Then _TcpListenerWaitHandle.Set()
        If Not (_GrabFrameWaitHandle Is Nothing) Then _GrabFrameWaitHandle.Set()
        If Not (_NextFrameToPlayWaitHandle Is Nothing) Then _NextFrameToPlayWaitHandle.Set()
        If Not (_NextFrameToSendWaitHandle Is Nothing) Then _NextFrameToSendWaitHandle.Set()

        ' Codecs are released only on the explicit Dispose path; the camera, connection and
        ' threads are stopped in either case.
        If (disposing) Then
            _Disposed = True

            Try
                SyncLock _CodecsLockObject
                    If Not _Codecs Is Nothing Then
                        _Codecs.Dispose()
                        _Codecs = Nothing
                    End If
                End SyncLock
                RasterCodecs.Shutdown()

            Catch ex As Exception
                Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            End Try
        End If
    End Sub

#End Region

    ' Initialize video playback
#Region " Initialize video playback "
    ''' <summary>
    ''' Started before the camera so the first camera callback finds the play wait handle already
    ''' created.
    ''' </summary>
    Private Sub InitializeVideoPlayback()
        _NextFrameToPlayWaitHandle = New AutoResetEvent(False)
        _NextFrameToPlayThread = New Thread(AddressOf PlayFrames)
        _NextFrameToPlayThread.Name = "DorlaVik PlayFrames"
        _NextFrameToPlayThread.Start()
    End Sub
    ''' <summary>
    ''' Takes and clears the slot under the lock, then shows the frame outside the lock so producers
    ''' are not held up by the control. A frame posted during display is picked up right away
    ''' because the AutoResetEvent stays set.
    ''' </summary>
    Private Sub PlayFrames()
        Dim frameToPlay As Image = Nothing
        SetCurrentThreadCulture()
        While (Not _StopRequested)
            SyncLock _NextFrameToPlayLockObject
                frameToPlay = _NextFrameToPlay
                _NextFrameToPlay = Nothing
            End SyncLock

            If Not frameToPlay Is Nothing Then
                _CtrlVideoPreview.SetImageAndStatus(frameToPlay, Nothing)
            End If
            If (Not _StopRequested) Then _NextFrameToPlayWaitHandle.WaitOne()
        End While
    End Sub
#End Region

    ' Initialize Leadtools components
#Region " Initialize Leadtools components "
    Private Sub InitializeLeadtools()
        RasterSupport.Unlock(CType(13, RasterSupportType), "LEADTOOLS_UNLOCK_KEY_1")
        RasterSupport.Unlock(CType(22, RasterSupportType), "LEADTOOLS_UNLOCK_KEY_2")

        ' Startup comes before the RasterCodecs instance is created; Dispose disposes that
        ' instance and then calls Shutdown.
        RasterCodecs.Startup()
        SyncLock _CodecsLockObject
            _Codecs = New RasterCodecs()
        End SyncLock
    End Sub
#End Region

    ' Initialize video capture devices
#Region " Initialize video capture devices "
    ''' <summary>
    ''' "None" comes first so a device picker can offer running without a camera, which
    ''' InitializeVideoDevice accepts without error.
    ''' </summary>
    Public Function GetVideoDevices() As List(Of String)
        Dim devices As New List(Of String)
        devices.Add("None")

        For Each _iCurrentCamera As Camera In CameraService.AvailableCameras
            devices.Add(_iCurrentCamera.Name)
        Next
        Return devices
    End Function
    ''' <summary>
    ''' No "None" entry here. These are the names SendCommandVideoDevicesInfo sends, and the names
    ''' the peer may send back in SETVIDEODEVICE.
    ''' </summary>
    Public Function GetVideoDevicesFriendlyNames() As List(Of String)
        Dim devices As New List(Of String)
        For Each _iCurrentCamera As Camera In CameraService.AvailableCameras
            If (_DeviceNameToFriendlyNameMap.ContainsKey(_iCurrentCamera.Name)) Then
                devices.Add(_DeviceNameToFriendlyNameMap(_iCurrentCamera.Name))
            Else
                devices.Add(_iCurrentCamera.Name)
            End If

        Next
        Return devices
    End Function
    Private Sub InitializeVideoCapture()
        Dim videoCodecString As String
        Dim config As ConfigFile = ConfigFile.Instance
        Dim deviceName As String = config.GetString("video/device", String.Empty)
        _StillQuality = config.GetInteger("video/stillQuality", 75)
        ' Read as a string with the current value as its default, then converted to Short on
        ' assignment.
        _VideoLocalQuality = config.GetString("video/localQuality", CStr(_VideoLocalQuality))
        Me.MaxConferencingBytesPerSecond = config.GetInteger("video/maxBytesPerSecond", 3500)
        _MaxFramesPerSecond = config.GetInteger("video/maxFramesPerSecond", 30)
        _MaxMsPerFrame = 1000 / _MaxFramesPerSecond
        _MaxFrameLatencyAllowedMs = config.GetInteger("video/maxLatencyMs", 1000)
        videoCodecString = config.GetString("video/codec", "J2K")
        ' Any value other than "JPEG", including a missing one, selects JPEG 2000 for video
        ' frames.
        Select Case videoCodecString
            Case "JPEG"
                _VideoCodec = RasterImageFormat.Jpeg
            Case Else
                _VideoCodec = RasterImageFormat.J2k
        End Select
        Me.LoadDeviceFriendlyNameMap(config)
        Me.InitializeVideoDevice(config, deviceName)
    End Sub
    ''' <summary>
    ''' Each &lt;deviceConfig name="..."&gt; under &lt;video&gt; maps its name to its
    ''' &lt;friendlyName&gt; text, or to itself when that is missing or empty. Entries with no name
    ''' are skipped, and a repeated name makes Dictionary.Add throw, which stops loading.
    ''' </summary>
    Private Sub LoadDeviceFriendlyNameMap(ByVal config As ConfigFile)
        Dim nameNode, deviceNode As XmlNode
        Dim nameAttribute As XmlAttribute
        Dim deviceList As XmlNodeList
        _DeviceNameToFriendlyNameMap = New Dictionary(Of String, String)
        Dim videoNode As XmlNode = config.GetNode("video")
        If Not (videoNode Is Nothing) Then
            deviceList = videoNode.SelectNodes("deviceConfig")
            For Each deviceNode In deviceList
                nameNode = deviceNode.SelectSingleNode("friendlyName")
                nameAttribute = deviceNode.Attributes("name")
                If ((Not nameAttribute Is Nothing) AndAlso (Not String.IsNullOrEmpty(nameAttribute.Value))) Then
                    If ((Not nameNode Is Nothing) AndAlso (Not String.IsNullOrEmpty(nameNode.InnerText))) Then
                        _DeviceNameToFriendlyNameMap.Add(nameAttribute.Value, nameNode.InnerText)
                    Else
                        _DeviceNameToFriendlyNameMap.Add(nameAttribute.Value, nameAttribute.Value)
                    End If

                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Finds the camera by exact name, applies the configured capture size, resets the timing state
    ''' and starts capture. If that fails it forgets the camera and throws.
    ''' </summary>
    Private Sub InitializeVideoDevice(ByVal config As ConfigFile, ByVal deviceName As String)
        _SelectedCamera = Nothing
        For Each CurrentCamera In CameraService.AvailableCameras
            If (CurrentCamera.Name = deviceName) Then
                _SelectedCamera = CurrentCamera
                Exit For
            End If
        Next
        If (Not _SelectedCamera Is Nothing) Then
            Dim captureHeight, captureWidth As Integer
            Dim deviceNodeName As String = "video/deviceConfig[@name=""" & deviceName & """]"
            ' A per-device value overrides the global one, with -1 marking a missing value. A
            ' device node with captureWidth 640 and no captureHeight takes its height from
            ' video/captureHeight, or 0 when that is missing too.
            captureWidth = config.GetInteger(deviceNodeName & "/captureWidth", -1)
            If (captureWidth < 0) Then
                captureWidth = config.GetInteger("video/captureWidth", 0)
            End If
            captureHeight = config.GetInteger(deviceNodeName & "/captureHeight", -1)
            If (captureHeight < 0) Then
                captureHeight = config.GetInteger("video/captureHeight", 0)
            End If
            _SelectedCamera.CaptureWidth = captureWidth
            _SelectedCamera.CaptureHeight = captureHeight
            ' Timing state is reset so the first rate measurement after a change is not taken
            ' against the old camera's times.
            _StopRequested = False
            _CaptureStopwatch = Stopwatch.StartNew
            _GrabFrameLastMs = 0
            _GrabFrameRate = 0
            _LastWakeupTimeMs = 0

            _GrabFrameWaitHandle = New AutoResetEvent(False)
            ' The handler is attached before StartCapture so the first frame is not missed;
            ' ChangeCamera removes it when switching.
            AddHandler _SelectedCamera.OnImageCaptured, AddressOf OnImageCaptured
            Try
                _SelectedCamera.StartCapture()
            Catch e As Exception
                _SelectedCamera = Nothing
                Dim errMessage As String = String.Format(My.Resources.Error_UnableToInitializeVideoCapture, deviceName, e.Message)
                Trace.WriteLine(errMessage)
                Throw New ApplicationException(errMessage)
            End Try
            ' Tells a connected peer about the new device and its inputs; both calls do nothing
            ' while disconnected.
            SendCommandVideoDevicesInfo()
            SendCommandVideoInputInfo()
        ElseIf deviceName <> "None" Then
            Throw New ApplicationException(String.Format(My.Resources.Error_VideoDeviceNotInstalled, deviceName))
        End If
    End Sub
    ''' <summary>
    ''' Asking for the current camera does nothing. Passing Nothing only stops and unhooks the
    ''' current camera, which is how Dispose releases it.
    ''' </summary>
    Private Sub ChangeCamera(ByVal deviceName As String)
        If (Not _SelectedCamera Is Nothing) Then
            If (deviceName = _SelectedCamera.Name) Then Exit Sub
            _SelectedCamera.StopCapture()
            RemoveHandler _SelectedCamera.OnImageCaptured, AddressOf OnImageCaptured
        End If
        If Not (deviceName Is Nothing) Then
            Dim config As ConfigFile = ConfigFile.Instance
            Me.InitializeVideoDevice(config, deviceName)
        End If
    End Sub

    ''' <summary>
    ''' Builds a 24-bit BGR, bottom-up image of the camera's capture size over the given buffer
    ''' pointer and size.
    ''' </summary>
    Private Function GetLeadRaster(ByVal dataSize As Integer, ByVal data As IntPtr) As RasterImage
        Return New RasterImage(RasterMemoryFlags.User, _SelectedCamera.CaptureWidth, _SelectedCamera.CaptureHeight, 24, RasterByteOrder.Bgr, RasterViewPerspective.BottomLeft, Nothing, data, dataSize)
    End Function

    ''' <summary>
    ''' Runs for each camera frame. It may save pending stills, downscales to preview size, encodes
    ''' at a factor chosen from the bandwidth, hands the bytes to the sender and/or the local
    ''' player, raises FrameCaptured, and then blocks so the next frame comes no sooner than the
    ''' frame-rate and byte-rate limits allow.
    ''' </summary>
    Private Sub OnImageCaptured(ByVal sender As Object, e As CameraEventArgs)
        Dim ltRaster As RasterImage = Nothing
        Dim ltRaster_small As RasterImage
        Dim msSinceLastWakeUp As Long
        Dim memStream As New MemoryStream
        Dim resizeCommand As New Leadtools.ImageProcessing.ResizeCommand
        Dim frameSizeBytes As Integer
        Dim targetMsPerFrame As Integer
        Dim startFrameToGrabMs As Long = Me.CaptureStopwatch.ElapsedMilliseconds
        Dim elapsedMs As Long
        SetCurrentThreadCulture()
        ' When neither displaying nor sending, the callback returns before any timing work, so no
        ' pacing wait happens either.
        If (Me.VideoSource = ShowVideoSource.None) AndAlso (Not Me.IsTransmittingVideo) Then Exit Sub
        If (Me.NextFrameToPlayAddedMs = 0) Then Me.NextFrameToPlayAddedMs = Me.CaptureStopwatch.ElapsedMilliseconds
        Try
            If Not e.Image Is Nothing Then
                ' Frames arrive either as a managed image or as a raw pointer and size; the raw
                ' case uses the camera's configured capture size.
                ltRaster = New RasterImage(e.Image)
            Else
                ltRaster = New RasterImage(RasterMemoryFlags.User, _SelectedCamera.CaptureWidth, _SelectedCamera.CaptureHeight, 24, RasterByteOrder.Bgr, RasterViewPerspective.BottomLeft, Nothing, e.Frame, e.FrameSize)
            End If
            If ltRaster Is Nothing Then Exit Sub
            Dim frameCaptureSize As Size
            frameCaptureSize.Width = ltRaster.Width
            frameCaptureSize.Height = ltRaster.Height
            If (_NumFramesToCapture > 0) Then
                ' One still is taken from the pending count per callback, so a request for 3
                ' stills consumes 3 consecutive frames.
                Interlocked.Decrement(_NumFramesToCapture)
                Dim bytes As Byte()
                Dim scaleFactor As Double
                Dim width_percentage, height_percentage As Int16

                SyncLock _CodecsLockObject
                    _Codecs.Options.Jpeg2000.Save.CompressionControl = CodecsJpeg2000CompressionControl.QualityFactor
                    _Codecs.Options.Jpeg.Save.QualityFactor = _StillQuality
                    ' The full-resolution still is saved as JPEG at _StillQuality, whatever codec
                    ' video uses.
                    _Codecs.Save(ltRaster, memStream, RasterImageFormat.Jpeg, 24)
                End SyncLock
                memStream.Seek(0, SeekOrigin.Begin)
                ReDim bytes(CInt(memStream.Length) - 1)
                memStream.Read(bytes, 0, bytes.Length)
                memStream = New MemoryStream
                ' Small-image size from the aspect ratio: 640x480 gives 1.33, so 100x75 pixels;
                ' 480x640 gives 0.75, so 75x100.
                scaleFactor = ltRaster.Width / ltRaster.Height
                If (scaleFactor < 1) Then
                    width_percentage = CShort(scaleFactor * 100)
                    height_percentage = 100
                Else
                    width_percentage = 100
                    height_percentage = CShort(100 / scaleFactor)
                End If
                resizeCommand.Flags = RasterSizeFlags.Resample
                resizeCommand.DestinationImage = New RasterImage(RasterMemoryFlags.Conventional, width_percentage, height_percentage, ltRaster.BitsPerPixel, ltRaster.Order, ltRaster.ViewPerspective, ltRaster.GetPalette, IntPtr.Zero, 0)
                resizeCommand.Run(ltRaster)
                ltRaster_small = resizeCommand.DestinationImage

                SyncLock _CodecsLockObject
                    _Codecs.Options.Jpeg2000.Save.CompressionControl = CodecsJpeg2000CompressionControl.QualityFactor
                    _Codecs.Save(ltRaster_small, memStream, RasterImageFormat.Jpeg, 24)
                End SyncLock
                ltRaster_small.Dispose()
                memStream.Seek(0, SeekOrigin.Begin)
                Dim bytesLarge() As Byte
                ReDim bytesLarge(CInt(memStream.Length) - 1)
                memStream.Read(bytesLarge, 0, bytesLarge.Length)
                ' The full still and the small image go into one still file for the current FldId
                ' and session.
                SaveSOSFile(FldId, bytes, bytesLarge)
                ' Reports the new count to the peer only after the last requested still is
                ' written.
                If _NumFramesToCapture = 0 Then Me.SendCommandCapturedFrames()
                memStream = New MemoryStream
            End If

            ' A frame larger than the preview size on either side is resampled to exactly 320x240,
            ' so a 640x360 frame also becomes 320x240.
            If (ltRaster.Width > _VideoPreviewFrameSize.Width) Or (ltRaster.Height > _VideoPreviewFrameSize.Height) Then
                resizeCommand.Flags = RasterSizeFlags.Resample
                resizeCommand.DestinationImage = New RasterImage(RasterMemoryFlags.Conventional, _VideoPreviewFrameSize.Width, _VideoPreviewFrameSize.Height, ltRaster.BitsPerPixel, ltRaster.Order, ltRaster.ViewPerspective, ltRaster.GetPalette, IntPtr.Zero, 0)
                resizeCommand.Run(ltRaster)
                ltRaster.Dispose()
                ltRaster = resizeCommand.DestinationImage
            End If

            'Save and send
            Dim qualityFactor As Integer = 0
            SyncLock _CodecsLockObject
                _Codecs.Options.Jpeg2000.Save.CompressionControl = CodecsJpeg2000CompressionControl.QualityFactor
                ' A connected peer gets the bandwidth-table factor; local-only display uses
                ' VideoLocalQuality.
                If (Me.IsConnected) Then
                    qualityFactor = GetQualityFactorForCurrentTargetBandwidth()
                Else
                    qualityFactor = Me.VideoLocalQuality
                End If
                _Codecs.Options.Jpeg.Save.QualityFactor = qualityFactor
                _Codecs.Save(ltRaster, memStream, _VideoCodec, _VideoColorBit)
            End SyncLock
            memStream.Seek(0, SeekOrigin.Begin)
            Dim bytesDst() As Byte
            ReDim bytesDst(CInt(memStream.Length) - 1)
            memStream.Read(bytesDst, 0, bytesDst.Length)
            frameSizeBytes = memStream.Length
            ' Hand-off: the frame goes into the slot, the sender wakes, and the callback blocks
            ' until the sender takes the frame and sets the grab handle, so at most one frame is
            ' ever pending.
            If (_TransmitVideo) Then
                SyncLock _NextFrameToSendLockObject
                    _NextFrameToSend = bytesDst
                End SyncLock
                _NextFrameToSendWaitHandle.Set()
                If Not _StopRequested Then _GrabFrameWaitHandle.WaitOne()
            End If
            ' Local display decodes the encoded bytes, so the preview shows the same compression
            ' the peer receives.
            If Not _StopRequested AndAlso Me.VideoSource = ShowVideoSource.Local Then
                memStream.Seek(0, SeekOrigin.Begin)
                AddNextFrameToPlay(memStream)
            End If

            memStream.Close()
            memStream.Dispose()

            Dim captureEventArgs As New FrameCapturedEventArgs()
            captureEventArgs.NumFrameBytes = frameSizeBytes
            captureEventArgs.FramesPerSecond = _GrabFrameRate
            captureEventArgs.QualityFactor = qualityFactor
            captureEventArgs.CaptureSize = frameCaptureSize
            RaiseEvent FrameCaptured(Me, captureEventArgs)

        Catch ex As Exception
            Trace.WriteLine(ex.ToString(), "DorlaVik.VideoConference")
        Finally
            If Not (ltRaster Is Nothing) Then
                ltRaster.Dispose()
                ltRaster = Nothing
            End If
        End Try

        ' Rate from the gap between this start and the previous one, at least 1 ms; starts 40 ms
        ' apart give 25 frames per second.
        msSinceLastWakeUp = Max(startFrameToGrabMs - _LastWakeupTimeMs, 1)
        SyncLock _GrabFrameRateLockObject
            _GrabFrameRate = 1000 / (msSinceLastWakeUp)
        End SyncLock

        elapsedMs = Me.CaptureStopwatch.ElapsedMilliseconds
        targetMsPerFrame = _MaxMsPerFrame
        ' While sending, a frame may take no less time than its bytes need at the current rate: a
        ' 1750-byte frame at 3500 bytes per second needs 500 ms, and if processing took 40 ms the
        ' wait is 460 ms. The 33 ms floor still applies.
        If (Me.IsTransmittingVideo) Then targetMsPerFrame = Max((1000 * frameSizeBytes) / _ConferencingBytesPerSecond, _MaxMsPerFrame)
        Dim timeToSleep As TimeSpan = TimeSpan.FromMilliseconds(Max(targetMsPerFrame - (elapsedMs - startFrameToGrabMs), 1))
        _LastWakeupTimeMs = startFrameToGrabMs

        ' Waiting on the grab handle instead of sleeping lets Dispose or the sender thread end the
        ' wait early.
        _GrabFrameWaitHandle.WaitOne(timeToSleep)
    End Sub

    ''' <summary>
    ''' FastVideo requests 320x240 from the camera and LargeStill requests 10000x10000. A camera
    ''' must be selected when the mode changes.
    ''' </summary>
    Public Sub SetCaptureSizeMode(ByVal captureSizeMode As SizeMode)
        If Not (_SizeMode = captureSizeMode) Then
            _SizeMode = captureSizeMode
            If _SizeMode = SizeMode.FastVideo Then
                _SelectedCamera.CaptureWidth = 320
                _SelectedCamera.CaptureHeight = 240
            Else
                _SelectedCamera.CaptureWidth = 10000
                _SelectedCamera.CaptureHeight = 10000
            End If
            Dim args As New SizeModeChangedEventArgs()
            args.CaptureSizeMode = _SizeMode
            RaiseEvent SizeModeChanged(Me, args)
        End If
    End Sub

    ''' <summary>
    ''' An empty list when no camera is selected.
    ''' </summary>
    Public Function GetVideoDeviceInputs() As List(Of String)
        Dim devices As New List(Of String)
        If Not (_SelectedCamera Is Nothing) Then
            Return _SelectedCamera.GetVideoInputs
        End If
        Return devices
    End Function
    ''' <summary>
    ''' "None" counts as installed, because GetVideoDevices lists it.
    ''' </summary>
    Private Function IsVideoDeviceInstalled(ByVal deviceName As String) As Boolean
        Dim devices As List(Of String) = Me.GetVideoDevices()
        If devices.Contains(deviceName) Then Return True
        Return False
    End Function
    ''' <summary>
    ''' The first row whose threshold is at or above the current rate gives the factor. The peer's
    ''' adjustment times 20 is then added and the result clamped to 10..140. For example, 3500 bytes
    ''' per second matches 30000, giving 75, and an adjustment of -1 makes it 55. Rates above 288800
    ''' get 10, and lower rates get larger factors.
    ''' </summary>
    Private Function GetQualityFactorForCurrentTargetBandwidth() As Integer
        Dim targetBandwidthMap As Integer(,)
        Dim index As Integer
        Dim qfactor As Integer
        'Key=target bitrate
        'Value=jpeg quality factor
        ReDim targetBandwidthMap(6, 1)
        targetBandwidthMap(0, 0) = 2000
        targetBandwidthMap(0, 1) = 140
        targetBandwidthMap(1, 0) = 2500
        targetBandwidthMap(1, 1) = 125
        targetBandwidthMap(2, 0) = 3000
        targetBandwidthMap(2, 1) = 100
        targetBandwidthMap(3, 0) = 30000
        targetBandwidthMap(3, 1) = 75
        targetBandwidthMap(4, 0) = 59800
        targetBandwidthMap(4, 1) = 50
        targetBandwidthMap(5, 0) = 147200
        targetBandwidthMap(5, 1) = 25
        targetBandwidthMap(6, 0) = 288800
        targetBandwidthMap(6, 1) = 15
        For index = 0 To targetBandwidthMap.GetLength(0) - 1
            If Me.ConferencingBytesPerSecond <= targetBandwidthMap(index, 0) Then
                qfactor = targetBandwidthMap(index, 1) + (_RemoteQualityAdjustment * QualityAdjustmentFactor)
                Return Min(140, Max(10, qfactor))
            End If
        Next
        Return 10 'minimum
    End Function

    ''' <summary>
    ''' Converts the image so the control can draw it. A previous image not yet shown is disposed
    ''' here, since only the newest is kept.
    ''' </summary>
    Private Sub AddNextFrameToPlay(ByVal ltRaster As RasterImage)
        If Not (ltRaster Is Nothing) Then
            SyncLock _NextFrameToPlayLockObject
                If Not _NextFrameToPlay Is Nothing Then _NextFrameToPlay.Dispose()
                _NextFrameToPlay = ltRaster.ConvertToGdiPlusImage
            End SyncLock
            _NextFrameToPlayWaitHandle.Set()
        End If
    End Sub
    ''' <summary>
    ''' Decodes under the codecs lock and returns quietly once Dispose has cleared the codecs. The
    ''' decoded raster is disposed after conversion because only the converted image is posted.
    ''' </summary>
    Private Sub AddNextFrameToPlay(ByVal memStream As MemoryStream)
        Try
            Dim ltRaster As RasterImage = Nothing
            SyncLock _CodecsLockObject
                If (_Codecs Is Nothing) Then Exit Sub
                ltRaster = _Codecs.Load(memStream)
            End SyncLock
            AddNextFrameToPlay(ltRaster)
            ltRaster.Dispose()
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
        End Try
    End Sub

#End Region

    ' Public methods
#Region " Public methods "
    ''' <summary>
    ''' Standard shows the device list in the simple dialog; Advanced hands this instance to the
    ''' advanced dialog.
    ''' </summary>
    Public Sub ShowConfiguration(ByVal mode As ConfigurationModes)
        Select Case mode
            Case ConfigurationModes.Standard
                Dim frm As New FrmWizard()
                frm.lbDev.DataSource = Me.GetVideoDevices()
                frm.ShowDialog()
                frm.Dispose()

            Case ConfigurationModes.Advanced
                Dim frm As New FrmAdvWizard()
                frm.VideoConference = Me
                frm.ShowDialog()
                frm.Dispose()

        End Select
    End Sub

    ''' <summary>
    ''' Reuses an existing NetClient if there is one and connects TCP only when it is not already
    ''' connected, but always re-creates the UDP sender. Failures are shown in message boxes rather
    ''' than thrown.
    ''' </summary>
    Public Sub Connect()
        Try
            _CtrlVideoPreview.SetImageAndStatus(Nothing, My.Resources.Status_ConnectingToRemote)
            If (NetClient Is Nothing) Then
                _NetClient = New SONetClient.NetClient()
                AddEventHandlers(_NetClient)
            End If
            If Not (_NetClient.IsConnected) Then
                _NetClient.Connect(Me.RemoteAddress, REMOTE_TCP_PORT_NUM)
            End If
            ConnectUsingUdp(RemoteAddress, REMOTE_UDP_PORT_NUM)
            _CtrlVideoPreview.SetImageAndStatus(Nothing, String.Empty)
        Catch e As SocketException
            Select Case e.ErrorCode
                Case SocketError.ConnectionRefused
                    MsgBox(My.Resources.Error_UnableToConnect, MsgBoxStyle.Exclamation)
                Case Else
                    MsgBox(e.Message, MsgBoxStyle.Exclamation)
            End Select
        Catch er As Exception
            MsgBox(er.ToString, MsgBoxStyle.Exclamation)
            Trace.WriteLine(er.ToString, "DorlaVik.VideoConference")
        End Try
    End Sub
    ''' <summary>
    ''' The listener thread is started only once; StartUdpListen does nothing if the receive socket
    ''' is already open.
    ''' </summary>
    Public Sub AcceptConnections()
        If (_TcpListenerThread Is Nothing) Then
            _TcpListenerThread = New Thread(AddressOf Me.TcpListen)
            _TcpListenerThread.Name = "DorlaVik TcpListen"
            _TcpListenerThread.Start()
        End If
        StartUdpListen()
    End Sub
    ''' <summary>
    ''' Posts one BeginAcceptSocket per pass, then waits until AcceptTcpClient signals so the next
    ''' accept is posted. On stop it closes the listener and clears both fields, which turns IsReady
    ''' false.
    ''' </summary>
    Private Sub TcpListen()
        _TcpListenerWaitHandle = New AutoResetEvent(False)
        SetCurrentThreadCulture()
        Dim bListener As New TcpListener(IPAddress.Any, Me.TCP_PORT_NUM)

        bListener.Start()
        While Not _StopRequested
            Try
                bListener.BeginAcceptSocket(AddressOf AcceptTcpClient, bListener)
                If Not _StopRequested Then _TcpListenerWaitHandle.WaitOne()
            Catch e As Exception
                Trace.WriteLine(e.ToString(), "DorlaVik.VideoConference")
            Finally
            End Try
        End While

        bListener.Stop()
        _TcpListenerWaitHandle = Nothing
        _TcpListenerThread = Nothing
    End Sub

    Private Sub AcceptTcpClient(ByVal result As IAsyncResult)
        ' The loop is signalled first so the next accept is posted even if this one then fails.
        If Not (_TcpListenerWaitHandle Is Nothing) Then _TcpListenerWaitHandle.Set()
        If Not _StopRequested Then
            Dim listener As TcpListener = result.AsyncState
            Dim acceptedClient As TCPClientEX

            acceptedClient = New SONetClient.TCPClientEX()
            acceptedClient.Client = listener.EndAcceptSocket(result)
            ' A new incoming connection replaces and disposes any existing NetClient, so only one
            ' peer is served at a time.
            If Not _NetClient Is Nothing Then _NetClient.Dispose()
            _NetClient = New NetClient()
            AddEventHandlers(_NetClient)
            _NetClient.AttachAndMonitor(acceptedClient)
            Trace.WriteLine("Connected to remote client", "DorlaVik.VideoConference")
            ' Video is sent back to the caller's IP on the configured remote UDP port, not on the
            ' port the TCP connection came from.
            Me.ConnectUsingUdp(_NetClient.RemoteIPAddress, REMOTE_UDP_PORT_NUM)
        End If
    End Sub

    ''' <summary>
    ''' Makes sure the receiver is listening, then closes the old sender and resets reassembly
    ''' before connecting a new sender. On a UdpClient, Connect only fixes the default destination.
    ''' </summary>
    Private Sub ConnectUsingUdp(ByVal address As String, ByVal port As Short)
        StartUdpListen()
        DisconnectUDP()
        _UdpSend = New UdpClient()
        _UdpSend.Connect(address, port)
    End Sub
    Private Sub StartUdpListen()
        Const BufferSize As Integer = 50000
        ' Only one receive socket exists; Disconnect clears it so the next call opens a new one.
        If (Not _ReceiveSocket Is Nothing) Then Exit Sub
        Try
            _UdpEndPoint = New IPEndPoint(IPAddress.Any, UDP_PORT_NUM)
            _ReceiveSocket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            _ReceiveSocket.ReceiveBufferSize = 500000
            ' ReuseAddress allows binding the same port again after Disconnect has closed the
            ' previous socket.
            _ReceiveSocket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
            _ReceiveSocket.Bind(_UdpEndPoint)
            ' New Byte(50000) allocates 50001 bytes, far above the 127-byte video datagrams and
            ' 121-byte test datagrams.
            _UdpBuffer = New Byte(BufferSize) {}
            _LastReceivedSequenceNumber = 0
            _ReceiveSocket.BeginReceiveFrom(_UdpBuffer, 0, _UdpBuffer.Length, _
                SocketFlags.None, _UdpEndPoint, AddressOf UdpReceive, Nothing)
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Copies the datagram out of the shared buffer, then re-arms the receive in Finally before
    ''' dispatching, even after an error. The next datagram can therefore be handled on another
    ''' thread while this one is processed, which is why reassembly takes a lock. Datagrams of 0 or
    ''' 1 byte are ignored.
    ''' </summary>
    Private Sub UdpReceive(ByVal ar As IAsyncResult)
        Dim receiveBytes As Byte() = Nothing
        If _StopRequested OrElse _ReceiveSocket Is Nothing Then Exit Sub
        Try
            Dim bytesRead As Integer = _ReceiveSocket.EndReceiveFrom(ar, _UdpEndPoint)
            ReDim receiveBytes(bytesRead - 1)
            System.Buffer.BlockCopy(_UdpBuffer, 0, receiveBytes, 0, bytesRead)
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
            Exit Sub
        Finally
            If (Not _StopRequested) AndAlso (Not _ReceiveSocket Is Nothing) Then
                _ReceiveSocket.BeginReceiveFrom(_UdpBuffer, 0, _UdpBuffer.Length, _
                    SocketFlags.None, _UdpEndPoint, AddressOf UdpReceive, Nothing)
            End If
        End Try
        Try
            If receiveBytes.Length > 1 Then
                Select Case CType(receiveBytes(0), UDPPacketType)
                    Case UDPPacketType.VideoFrame
                        Me.ProcessUdpVideoFrame(receiveBytes)

                    Case UDPPacketType.AckVideoFrame
                        ProcessUdpAckVideoFrame(receiveBytes)

                    Case UDPPacketType.Test
                        ProcessUdpTest(receiveBytes)

                    Case UDPPacketType.AckTest
                        ProcessUdpAckTest(receiveBytes)

                    Case Else
                        RaiseStatus("Unknown video packet type: " & CStr(receiveBytes(0)))

                End Select
            End If
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString())
        End Try
    End Sub
    ''' <summary>
    ''' An acknowledgement is the type byte plus the 2-byte sequence. If the average half round trip
    ''' then exceeds the limit, the rate is cut to 75% and the samples are cleared, so the next
    ''' decision uses only fresh samples.
    ''' </summary>
    Private Sub ProcessUdpAckVideoFrame(ByVal receiveBytes As Byte())
        Dim latency As Long
        Dim sequence As UInt16

        If receiveBytes.Length < 1 + 2 Then Exit Sub
        sequence = BitConverter.ToUInt16(receiveBytes, 1)
        Me.UpdateAckFrameLatency(sequence)
        latency = GetAverageFrameLatency()
        If (latency > _MaxFrameLatencyAllowedMs) Then
            Me.AutoDecreaseBandwidth()
            Me.ClearFrameLatency()
        End If
    End Sub
    ''' <summary>
    ''' Reassembles a frame from its packets. Packets of one sequence collect in a dictionary until
    ''' packet 0, the last one sent, arrives. At that point the frame is either complete and shown
    ''' or counted as dropped. Bad outcomes feed the window that triggers SLOWDOWN.
    ''' </summary>
    Private Sub ProcessUdpVideoFrame(ByVal receiveBytes As Byte())
        Dim sendAck As Boolean = False
        If receiveBytes.Length < UDPVideoFrameHeaderLen Then
            AddFrameQuality(False)
            Exit Sub
        End If
        Dim sequence, packetNumber, packetCount As UInt16 'each value is 2 bytes long
        sequence = BitConverter.ToUInt16(receiveBytes, 1)  'byte 1, 2
        packetNumber = BitConverter.ToUInt16(receiveBytes, 3) 'byte 3, 4
        packetCount = BitConverter.ToUInt16(receiveBytes, 5) 'byte 5, 6
        'Process header bytes
        SyncLock _UdpReceiveLockObject
            ' A nonzero value means a frame was already seen since the last reset. With last =
            ' 65535 and sequence = 1, the difference is 65534, so the frame is accepted as a wrap;
            ' last = 10 and sequence = 8 is discarded.
            If _LastReceivedSequenceNumber Then
                If sequence < _LastReceivedSequenceNumber AndAlso _LastReceivedSequenceNumber - sequence < 32768 Then Exit Sub 'discard old frame; a far lower number is a wrap
                ' A new sequence arriving while packets of another are still pending means a
                ' packet of the older frame was lost, so that partial frame is dropped and counted
                ' as bad below.
                If (sequence <> _LastReceivedSequenceNumber) And (Not _LastReceivedPacketNumberData Is Nothing) Then
                    'lost packet
                    _LastReceivedPacketNumberData = Nothing
                    sendAck = True
                End If
            End If
            _LastReceivedSequenceNumber = sequence
            'Collect raw frame data packets
            If (_LastReceivedPacketNumberData Is Nothing) Then _LastReceivedPacketNumberData =
                    New Dictionary(Of UInt16, Byte())
            ' A duplicated packet number keeps the first copy received.
            If Not _LastReceivedPacketNumberData.ContainsKey(packetNumber) Then
                _LastReceivedPacketNumberData.Add(packetNumber, receiveBytes)
            End If
            'Process and deliver collected frame
            If (packetNumber = 0) Then
                ' Fewer packets than the header's count means a loss. A complete frame is
                ' assembled only while showing remote video; otherwise its packets are discarded
                ' with no ack and no quality entry.
                If _LastReceivedPacketNumberData.Count <> packetCount Then
                    sendAck = True
                ElseIf (Me.VideoSource = ShowVideoSource.Remote) Then
                    Dim frameMemory As New MemoryStream
                    Dim packetIndex As Integer = 0
                    'we got all the packets; process them
                    'packets arrive in reverse order and we need to insert them in proper order
                    For idx As Integer = _LastReceivedPacketNumberData.Count - 1 To 0 Step -1
                        ' For a 300-byte frame, packet 2 holds bytes 0-119, packet 1 bytes 120-239
                        ' and packet 0 bytes 240-299, so writing from the highest index down to 0
                        ' restores the byte order. Each header is skipped.
                        frameMemory.Write(_LastReceivedPacketNumberData(CType(idx, UInt16)), UDPVideoFrameHeaderLen, _LastReceivedPacketNumberData(CType(idx, UInt16)).Length - UDPVideoFrameHeaderLen)
                    Next
                    ' Only complete, displayed frames are acknowledged; the sender uses the
                    ' acknowledgement for its latency samples.
                    SendAckVideoFrame(sequence)
                    'send frame to display
                    frameMemory.Seek(0, SeekOrigin.Begin)
                    AddNextFrameToPlay(frameMemory)

                    AddFrameQuality(True)
                    Dim receivedArgs As New FrameReceivedEventArgs()
                    receivedArgs.FrameNumber = sequence
                    receivedArgs.FrameSize = frameMemory.Length
                    receivedArgs.ErrorRate = GetPercentBadFrames()
                    RaiseEvent FrameReceived(Me, receivedArgs)
                    frameMemory.Dispose()
                End If
                _LastReceivedPacketNumberData = Nothing
            End If
        End SyncLock

        ' Records the drop and reports it. Once the window is full and more than half bad (11 of
        ' 20 gives 0.55), the peer is asked to slow down and the window starts over, so the
        ' request is not repeated on every following drop.
        If sendAck Then
            AddFrameQuality(False)
            RaiseStatus("DROPPED FRAME #" & CStr(sequence))
            If GetPercentBadFrames() > BadFramesThreshold Then
                SendCommandSlowDown()
                ClearFrameQuality()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stamps the send time for a sequence. The queue keeps only the newest 20, so an
    ''' acknowledgement for an older frame finds no sample.
    ''' </summary>
    Private Sub AddFrameLatency(ByVal sequence As UInt16)
        Dim latencyInfo As New FrameLatencyInfo
        latencyInfo.Sequence = sequence
        latencyInfo.SentMs = _CaptureStopwatch.ElapsedMilliseconds
        latencyInfo.ReceivedMs = 0
        SyncLock _FrameLatencyLockObject
            If (_FrameLatency Is Nothing) Then _FrameLatency = New Queue(Of FrameLatencyInfo)
            _FrameLatency.Enqueue(latencyInfo)
            While (_FrameLatency.Count > MaxFrameQualityHistory)
                _FrameLatency.Dequeue()
            End While
        End SyncLock
    End Sub
    ''' <summary>
    ''' An acknowledgement for a sequence no longer in the queue, for example one cleared after a
    ''' rate cut, is ignored.
    ''' </summary>
    Private Sub UpdateAckFrameLatency(ByVal sequence As UInt16)
        SyncLock _FrameLatencyLockObject
            For Each latencyInfo In _FrameLatency
                If latencyInfo.Sequence = sequence Then
                    latencyInfo.ReceivedMs = _CaptureStopwatch.ElapsedMilliseconds
                    Return
                End If
            Next
        End SyncLock
    End Sub
    ''' <summary>
    ''' Needs at least 3 samples and counts only acknowledged ones, each as half its round trip.
    ''' Acknowledged round trips of 100, 140 and 180 ms give 50, 70 and 90, so 70. The result is
    ''' also kept in _AverageLatency for FrameSent.
    ''' </summary>
    Private Function GetAverageFrameLatency() As Long
        If _FrameLatency Is Nothing Then Return 0
        Dim msum, mavg As Long
        Dim numGoodSamples As Integer
        msum = 0
        numGoodSamples = 0
        SyncLock _FrameLatencyLockObject
            If (_FrameLatency.Count < 3) Then Return 0
            For Each latencyInfo In _FrameLatency
                If latencyInfo.ReceivedMs Then
                    msum += (latencyInfo.ReceivedMs - latencyInfo.SentMs) / 2
                    numGoodSamples += 1
                End If
            Next
        End SyncLock
        If numGoodSamples = 0 Then Return 0
        mavg = msum / numGoodSamples
        _AverageLatency = mavg
        Return _AverageLatency
    End Function

    Private Sub ClearFrameLatency()
        SyncLock _FrameLatencyLockObject
            If Not _FrameLatency Is Nothing Then _FrameLatency.Clear()
        End SyncLock
    End Sub
    ''' <summary>
    ''' Appends one outcome and trims the queue to the newest 20.
    ''' </summary>
    Private Sub AddFrameQuality(ByVal isGoodFrame As Boolean)
        SyncLock _FrameQualityHistoryLockObject
            If (_FrameQualityHistory Is Nothing) Then _FrameQualityHistory = New Queue(Of Boolean)
            _FrameQualityHistory.Enqueue(isGoodFrame)
            While (_FrameQualityHistory.Count > MaxFrameQualityHistory)
                _FrameQualityHistory.Dequeue()
            End While
        End SyncLock
    End Sub
    ''' <summary>
    ''' Returns 0 until the window holds 20 outcomes, so a few early drops can never trigger
    ''' SLOWDOWN.
    ''' </summary>
    Private Function GetPercentBadFrames() As Double
        Dim badCount As Integer
        Dim wasGoodFrame As Boolean
        SyncLock _FrameQualityHistoryLockObject
            If (_FrameQualityHistory Is Nothing) OrElse _FrameQualityHistory.Count < MaxFrameQualityHistory Then
                Return 0
            End If
            For Each wasGoodFrame In _FrameQualityHistory
                If (Not wasGoodFrame) Then badCount += 1
            Next
            Return badCount / _FrameQualityHistory.Count
        End SyncLock
    End Function
    Private Sub ClearFrameQuality()
        SyncLock _FrameQualityHistoryLockObject
            If Not _FrameQualityHistory Is Nothing Then _FrameQualityHistory.Clear()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Started on the first connection and kept for later ones; NetClient_Connected checks the
    ''' thread field before calling.
    ''' </summary>
    Private Sub InitializeVideoSend()
        _NextFrameToSendWaitHandle = New AutoResetEvent(False)
        _NextFrameToSendThread = New Thread(AddressOf SendNextVideoFrame)
        _NextFrameToSendThread.Name = "DorlaVik SendFrames"
        _NextFrameToSendThread.Start()
    End Sub

    ''' <summary>
    ''' Takes the pending frame and releases the camera callback, splits the frame into datagrams
    ''' numbered from high to low and sends them paced by UdpSend, then records a latency sample,
    ''' raises FrameSent and may raise the rate. Continue While still runs Finally, which waits for
    ''' the next frame.
    ''' </summary>
    Private Sub SendNextVideoFrame()
        Dim bytes As Byte() = Nothing
        SetCurrentThreadCulture()
        While Not _StopRequested
            Try
                SyncLock _NextFrameToSendLockObject
                    bytes = _NextFrameToSend
                    _NextFrameToSend = Nothing
                    ' Setting the grab handle here is what frees the camera callback blocked in
                    ' the hand-off.
                    _GrabFrameWaitHandle.Set()

                End SyncLock
                If Not (bytes Is Nothing) AndAlso Not (_UdpSend Is Nothing) Then
                    Dim startFrameToSendMs As Long = CaptureStopwatch.ElapsedMilliseconds

                    ' Advances the sequence and skips 0, so 65535 is followed by 1.
                    _LastSendSequenceNumber = (_LastSendSequenceNumber + 1) Mod 65536
                    If _LastSendSequenceNumber = 0 Then _LastSendSequenceNumber = 1
                    If bytes.Length > UDPPacketSize Then
                        Dim packetCount As UInt16
                        Dim packetNumber As Integer
                        Dim dgram As Byte()
                        Dim pkgSize As Short

                        ' A 300-byte frame gives ceiling(300 / 120) = 3 packets, numbered 2, 1, 0
                        ' in send order, so packet 0 always travels last.
                        packetCount = CType(Ceiling([Decimal].Divide(bytes.Length, UDPPacketSize)), UInt16)
                        packetNumber = packetCount - 1
                        dgram = New Byte(UDPPacketSize + UDPVideoFrameHeaderLen - 1) {}
                        Using bmemstream As New MemoryStream(bytes)
                            ' Each read fills the payload area after the header in the same
                            ' buffer. The last read may be short, and the length passed reflects
                            ' it, such as 60 + 7 = 67 bytes.
                            pkgSize = CShort(bmemstream.Read(dgram, UDPVideoFrameHeaderLen, UDPPacketSize))
                            While pkgSize > 0 AndAlso Not _UdpSend Is Nothing
                                SendVideoFramePacket(dgram, packetNumber, packetCount, CShort(pkgSize + UDPVideoFrameHeaderLen))
                                packetNumber -= 1
                                pkgSize = CShort(bmemstream.Read(dgram, UDPVideoFrameHeaderLen, UDPPacketSize))
                            End While
                        End Using
                    Else
                        ' A frame of 120 bytes or less goes as a single packet, number 0 of 1.
                        Dim dgram As Byte() = New Byte(bytes.Length + UDPVideoFrameHeaderLen - 1) {}
                        Array.Copy(bytes, 0, dgram, UDPVideoFrameHeaderLen, bytes.Length)
                        SendVideoFramePacket(dgram, 0, 1, CShort(bytes.Length + UDPVideoFrameHeaderLen))
                    End If

                    ' The sample is recorded after all packets are sent, under the same sequence
                    ' the acknowledgement will carry.
                    AddFrameLatency(_LastSendSequenceNumber)
                    Dim sentArgs As New FrameSentEventArgs()
                    sentArgs.FrameNumber = _LastSendSequenceNumber
                    sentArgs.FrameSize = bytes.Length
                    sentArgs.BytesPerSecond = ConferencingBytesPerSecond
                    sentArgs.AverageLatency = _AverageLatency
                    RaiseEvent FrameSent(Me, sentArgs)
                    AutoIncreaseBandwidth()

                End If
                Continue While

            Catch ex As Exception
                Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
                RaiseStatus(ex.ToString)
            Finally
                If Not _StopRequested Then _NextFrameToSendWaitHandle.WaitOne()
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Paces datagrams to the current rate. Bytes sent since the last wait are turned into
    ''' milliseconds, and if that exceeds 2 ms the call waits until that long has passed since the
    ''' last datagram and then takes those bytes off the counter. For example, 700 bytes at 3500
    ''' bytes per second is 200 ms.
    ''' </summary>
    Private Sub UdpSend(ByVal dgram As Byte(), ByVal bytes As Integer)
        If _UdpSend Is Nothing Then Exit Sub
        Dim totalSendBytesBeforeSleep As Long = _TotalBytesSent
        Dim sleepNeededMs As Integer = CInt((totalSendBytesBeforeSleep * AutoIncreaseBandwithDelayMs) / ConferencingBytesPerSecond)
        If sleepNeededMs > 2 Then
            WaitForTotalMs(_LastTimeUdpSentMs, sleepNeededMs)
            Interlocked.Add(_TotalBytesSent, -totalSendBytesBeforeSleep)
        End If
        SyncLock _UdpSendLockObject
            If (Not _UdpSend Is Nothing) Then
                _UdpSend.Send(dgram, bytes)
                _TotalBytesSent += bytes
                _LastTimeUdpSentMs = CaptureStopwatch.ElapsedMilliseconds
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' A 3-byte datagram: the type byte and the 2-byte sequence of the completed frame.
    ''' </summary>
    Private Sub SendAckVideoFrame(ByVal sequenceNumber As UInt16)
        If _StopRequested OrElse (_UdpSend Is Nothing) Then Exit Sub
        Try
            Dim sbytes As Byte() = New Byte(2) {}
            sbytes(0) = CType(UDPPacketType.AckVideoFrame, Byte)
            Dim bytesSeq() As Byte
            bytesSeq = BitConverter.GetBytes(sequenceNumber)
            Array.Copy(bytesSeq, 0, sbytes, 1, 2)
            UdpSend(sbytes, sbytes.Length)
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Raises the rate by 2% of the available maximum at most once a second, capped at that
    ''' maximum. With a maximum of 3500 and a rate of 2000, the rate becomes 2070.
    ''' </summary>
    Private Sub AutoIncreaseBandwidth()
        Dim maxBandwidth As Integer
        maxBandwidth = MaxConferencingBytesPerSecond - NetManager.Instance.TotalRequestedUploadBandwidth

        If (Me.ConferencingBytesPerSecond < maxBandwidth) AndAlso (_CaptureStopwatch.ElapsedMilliseconds >= _LastAutoIncreaseBandwidthMs + AutoIncreaseBandwithDelayMs) Then
            _ConferencingBytesPerSecond = CInt(Me.ConferencingBytesPerSecond + (maxBandwidth * FrameQualityIncreasePercent))
            _LastAutoIncreaseBandwidthMs = _CaptureStopwatch.ElapsedMilliseconds
        End If
        ' The clamp also lowers the rate when other uploads through NetManager have since claimed
        ' bandwidth.
        ConferencingBytesPerSecond = Min(ConferencingBytesPerSecond, maxBandwidth)

    End Sub
    Private Sub AutoDecreaseBandwidth()
        ' Cuts the rate to 75%, so 2000 becomes 1500, with a floor of 120 bytes per second.
        ConferencingBytesPerSecond = CInt(Max(Me.ConferencingBytesPerSecond * FrameQualityDecreasePercent, UDPPacketSize))
    End Sub
    Private Sub WaitForTotalMs(ByVal wakeupTimeMs As Long, ByVal targetTotalMs As Long)
        'This function will return control to the caller such that the total time since "wakeupTimeMs" has elapsed is at least "targetTotalMs" in length.
        Dim currentTimeMs As Long = CaptureStopwatch.ElapsedMilliseconds
        Dim elapsedMs As Long = currentTimeMs - wakeupTimeMs
        If (elapsedMs >= targetTotalMs) Then Exit Sub 'we've already waited long enough
        Dim delayMs As Long 'absolute delay time needed from current time
        Dim pauseWaitHandle As AutoResetEvent
        ' The wait is kept between 1 ms and 10 s.
        delayMs = Min(Max(targetTotalMs - elapsedMs, 1), 10000)
        pauseWaitHandle = New AutoResetEvent(False)
        pauseWaitHandle.WaitOne(delayMs)
        pauseWaitHandle.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the 7-byte header into the start of b and sends length bytes. The sequence comes from
    ''' _LastSendSequenceNumber, so this must run after the sequence has advanced for the current
    ''' frame.
    ''' </summary>
    Private Sub SendVideoFramePacket(ByVal b As Byte(), ByVal packetNumber As UInt16, ByVal packetCount As UInt16, _
        ByVal length As Short)
        Dim bytesPacketNumber() As Byte
        Dim bytesPacketCount() As Byte
        Dim bytesSequence() As Byte

        bytesSequence = BitConverter.GetBytes(_LastSendSequenceNumber)
        bytesPacketNumber = BitConverter.GetBytes(packetNumber)
        bytesPacketCount = BitConverter.GetBytes(packetCount)
        b(0) = CType(UDPPacketType.VideoFrame, Byte)
        Array.Copy(bytesSequence, 0, b, 1, 2)
        Array.Copy(bytesPacketNumber, 0, b, 3, 2)
        Array.Copy(bytesPacketCount, 0, b, 5, 2)
        UdpSend(b, length)

    End Sub

#End Region

    ' Event handlers for NetClient
#Region " Event handlers for NetClient "
    ''' <summary>
    ''' Marks the link as up and clears the sent-thumbnail list. It starts the sender thread once,
    ''' then sends STARTVIDEO, which makes the peer transmit and show remote video, along with this
    ''' side's devices, inputs and still count.
    ''' </summary>
    Public Sub NetClient_Connected(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ConnectedEventArgs)
        _IsConnected = True
        _SentThumbs = New List(Of String)
        If _NextFrameToSendThread Is Nothing Then InitializeVideoSend()

        Dim args As New ConnectedEventArgs
        RaiseEvent Connected(Me, args)
        SendCommandStartVideo()
        SendCommandVideoDevicesInfo()
        SendCommandVideoInputInfo()
        If Not FldId Is Nothing Then SendCommandNumFramesCaptured()
    End Sub

    ''' <summary>
    ''' Drops the UDP sender and the client reference, stops transmitting and returns the display to
    ''' local video; the VideoSource setter raises VideoStateChanged if that changes it.
    ''' </summary>
    Public Sub NetClient_Disconnected(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.DisconnectedEventArgs)
        Try
            DisconnectUDP()
            _NetClient = Nothing
            _IsConnected = False
            _TransmitVideo = False
            Me.VideoSource = ShowVideoSource.Local

            Dim args As New DisconnectedEventArgs
            RaiseEvent Disconnected(Me, args)
        Catch er As Exception
            Trace.WriteLine(er.ToString, "DorlaVik.VideoConference")
            RaiseStatus(er.ToString())
        End Try
    End Sub
    Private Sub NetClient_Received(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ReceivedEventArgs)
        'Do nothing
    End Sub

    Public Sub NetClient_Receiving(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ReceivingEventArgs)
        'Do nothing
    End Sub

    Public Sub NetClient_StartReceivingCommand(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.StartReceivingCommandEventArgs)
        'Do nothing
    End Sub


    Public Sub NetClient_StartReceivingFile(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.StartReceivingFileEventArgs)
        'Do nothing
    End Sub

    ''' <summary>
    ''' Dispatches peer commands. XmlResolver is Nothing, so no external resources are fetched while
    ''' parsing. Any failure, such as bad XML or a non-numeric value, is logged and reported as a
    ''' status message instead of reaching NetClient.
    ''' </summary>
    Private Sub NetClient_ReceivedCommand(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ReceivedCommandEventArgs)
        Dim docx As New XmlDocument
        docx.XmlResolver = Nothing
        Try
            Select Case e.CommandName
                Case ConferenceCommands.CaptureFrames
                    docx.LoadXml(e.Parameters)
                    CaptureFrames(docx.InnerText)

                Case ConferenceCommands.NumFramesCaptured
                    docx.LoadXml(e.Parameters)
                    ' The conversion throws on non-numeric text, and the Catch below reports it.
                    _NumRemoteCapturedFrames = CType(docx.InnerText, Integer)
                    Dim args As New RemoteNumberOfFramesEventArgs()
                    args.NumberOfFrames = _NumRemoteCapturedFrames
                    RaiseEvent RemoteNumberOfFrames(Me, args)

                Case ConferenceCommands.StartVideo
                    _TransmitVideo = True
                    ' The peer asked for video, so this side starts transmitting and shows the
                    ' peer's stream. The fields are written directly, hence the explicit raise.
                    _ShowVideoSource = ShowVideoSource.Remote
                    ClearFrameLatency()
                    ClearFrameQuality()
                    RaiseVideoStateChanged()

                Case ConferenceCommands.StopVideo
                    _TransmitVideo = False
                    ' A display set to None, as during a connection test, stays None.
                    If (_ShowVideoSource <> ShowVideoSource.None) Then _ShowVideoSource = ShowVideoSource.Local
                    ClearFrameLatency()
                    ClearFrameQuality()
                    RaiseVideoStateChanged()

                Case ConferenceCommands.SizeMode
                    docx.LoadXml(e.Parameters)
                    If docx.InnerText = "V" Then
                        SetCaptureSizeMode(SizeMode.FastVideo)
                    Else
                        SetCaptureSizeMode(SizeMode.LargeStill)
                    End If

                Case ConferenceCommands.SlowDown
                    AutoDecreaseBandwidth()

                Case ConferenceCommands.Thumbnail
                    ' Thumbnail and preview payloads arrive in Data, not in Parameters.
                    AddRemoteFrame(e.Data, False)

                Case ConferenceCommands.GetThumbnails
                    SendThumbnails()

                Case ConferenceCommands.Preview
                    AddRemoteFrame(e.Data, True)

                Case ConferenceCommands.GetPreview
                    docx.LoadXml(e.Parameters)
                    SendPreview(docx.InnerText)

                Case ConferenceCommands.ApplyFrameChoices
                    ApplyFrameChoices(e.Parameters)

                Case ConferenceCommands.QualityAdjustment
                    docx.LoadXml(e.Parameters)
                    _RemoteQualityAdjustment = CType(docx.InnerText, Short)

                Case ConferenceCommands.VideoDeviceList
                    docx.LoadXml(e.Parameters)
                    NotifyRemoteVideoDeviceList(docx)

                Case ConferenceCommands.SetCurrentVideoDevice
                    docx.LoadXml(e.Parameters)
                    ' The peer names the device by friendly name, so the request goes through the
                    ' friendly-name reverse lookup.
                    CaptureDeviceFriendlyName = docx.InnerText

                Case ConferenceCommands.VideoInputList
                    docx.LoadXml(e.Parameters)
                    NotifyRemoteVideoInputList(docx)

                Case ConferenceCommands.SetCurrentVideoInput
                    docx.LoadXml(e.Parameters)
                    CaptureDeviceInputName = docx.InnerText

            End Select
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString())
        End Try
    End Sub



    Public Sub NetClient_ReceivedFile(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ReceivedFileEventArgs)
        'Nothing to do
    End Sub
    ''' <summary>
    ''' Reads only the direct children of the root element, in the format
    ''' SendCommandVideoDevicesInfo builds; unknown element names are ignored.
    ''' </summary>
    Private Sub NotifyRemoteVideoDeviceList(ByVal docx As XmlDocument)
        Dim nodex As XmlNode
        Dim args As New RemoteVideoDeviceListEventArgs()
        args.VideoDevices = New List(Of String)
        For Each nodex In docx.DocumentElement
            If (nodex.Name = "DEVICE") Then
                args.VideoDevices.Add(nodex.InnerText)
            ElseIf (nodex.Name = "ACTIVEDEVICE") Then
                args.ActiveVideoDeviceName = nodex.InnerText
            End If
        Next
        RaiseEvent RemoteVideoDeviceList(Me, args)
        Me.RaiseVideoStateChanged()
    End Sub
    Private Sub NotifyRemoteVideoInputList(ByVal docx As XmlDocument)
        Dim nodex As XmlNode
        Dim args As New RemoteVideoInputListEventArgs()
        args.VideoInputs = New List(Of String)
        For Each nodex In docx.DocumentElement
            If (nodex.Name = "INPUT") Then
                args.VideoInputs.Add(nodex.InnerText)
            ElseIf (nodex.Name = "ACTIVEINPUT") Then
                args.ActiveVideoInputName = nodex.InnerText
            End If
        Next
        RaiseEvent RemoteVideoInputList(Me, args)
        Me.RaiseVideoStateChanged()
    End Sub

#End Region

    ' SendCommand* Methods
#Region " SendCommand* Methods "
    ''' <summary>
    ''' Closing the receive socket ends the receive callback chain, since UdpReceive exits when it
    ''' finds the socket field is Nothing; StartUdpListen opens a new socket next time.
    ''' </summary>
    Public Sub Disconnect()
        If Not (_NetClient Is Nothing) Then
            _NetClient.Dispose()
            _NetClient = Nothing
        End If
        If (Not _ReceiveSocket Is Nothing) Then
            _ReceiveSocket.Close()
            _ReceiveSocket = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The peer adds this count to its pending stills, but only while it is transmitting video.
    ''' </summary>
    Public Sub SendCommandCaptureFrames(ByVal numFramesToCapture As Short)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.CaptureFrames, "<VAL>" & CStr(numFramesToCapture) & "</VAL>", Nothing)
        End If
    End Sub
    Public Sub SendCommandSetQualityAdjustment(ByVal qualityAdjustment As Short)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.QualityAdjustment, "<VAL>" & CStr(qualityAdjustment) & "</VAL>", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Counts files matching IMG*. in the patient stills folder, using the prefix StillFileName
    ''' gives every still, and sends 0 when the folder does not exist.
    ''' </summary>
    Private Sub SendCommandNumFramesCaptured()
        Dim numFrames As Integer
        If Directory.Exists(Me.PatientStillsPath) Then
            Dim files As String()
            files = Directory.GetFiles(Me.PatientStillsPath, "IMG*.")
            numFrames = files.Length
        End If
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.NumFramesCaptured, "<VAL>" & CStr(numFrames) & "</VAL>", Nothing)
        End If
    End Sub
    Private Sub SendCommandCapturedFrames()
        SendCommandNumFramesCaptured()
    End Sub

    Public Sub SendCommandGetThumbnails()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.GetThumbnails, "", Nothing)
        End If
    End Sub
    Public Sub SendCommandGetPreview(ByVal pathName As String)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.GetPreview, "<VAL>" & pathName & "</VAL>", Nothing)
        End If
    End Sub
    Public Sub SendCommandApplyFrameChoices(ByVal params As String)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.ApplyFrameChoices, "<VAL>" & params & "</VAL>", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Statistics are cleared before the peer is told, so stale drops and latencies from earlier
    ''' video do not trigger rate changes.
    ''' </summary>
    Public Sub SendCommandStartVideo()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            ClearFrameLatency()
            ClearFrameQuality()
            _NetClient.SendCommand(ConferenceCommands.StartVideo, "", Nothing)
            _TransmitVideo = True
            RaiseVideoStateChanged()
        End If
    End Sub
    Public Sub SendCommandStopVideo()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _TransmitVideo = False
            _NetClient.SendCommand(ConferenceCommands.StopVideo, "", Nothing)
            RaiseVideoStateChanged()
            ClearFrameLatency()
            ClearFrameQuality()
        End If
    End Sub

    Public Sub SendCommandSizeMode(ByVal sizeMode As SizeMode)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            Dim mode As String = "S"
            If sizeMode = SizeMode.FastVideo Then mode = "V"
            _NetClient.SendCommand(ConferenceCommands.SizeMode, "<VAL>" & mode & "</VAL>", Nothing)
        End If
    End Sub

    Public Sub SendCommandSlowDown()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.SlowDown, "", Nothing)
        End If
    End Sub

    Public Sub SendCommandThumbnail(ByVal data As Byte())
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.Thumbnail, String.Empty, data)
        End If
    End Sub
    Public Sub SendCommandPreview(ByVal data As Byte())
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.Preview, String.Empty, data)
        End If
    End Sub
    ''' <summary>
    ''' A new session stamp begins only when no stills are pending. A request for 3 gives session S
    ''' and a count of 3; after one still, a request for 2 raises the count to 4, still in session
    ''' S.
    ''' </summary>
    Private Sub CaptureFrames(ByVal numFramesToCapture As String)
        If _TransmitVideo Then
            Dim numFrames As Short = CType(numFramesToCapture, Short)
            If _NumFramesToCapture = 0 AndAlso numFrames > 0 Then _Session = DTStamp()
            Interlocked.Add(_NumFramesToCapture, CInt(numFrames))
        End If
    End Sub
    ''' <summary>
    ''' Sends &lt;DEVICES&gt; with one &lt;DEVICE&gt; per friendly name, plus &lt;ACTIVEDEVICE&gt;
    ''' when a camera is selected.
    ''' </summary>
    Private Sub SendCommandVideoDevicesInfo()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            Dim deviceName As String
            Dim sb As New StringBuilder()
            Dim devices As List(Of String) = Me.GetVideoDevicesFriendlyNames()
            For Each deviceName In devices
                sb.Append("<DEVICE>")
                sb.Append(deviceName)
                sb.Append("</DEVICE>")
            Next
            If (Not String.IsNullOrEmpty(Me.CaptureDeviceName)) Then
                sb.Append("<ACTIVEDEVICE>")
                sb.Append(Me.CaptureDeviceFriendlyName)
                sb.Append("</ACTIVEDEVICE>")
            End If
            _NetClient.SendCommand(ConferenceCommands.VideoDeviceList, "<DEVICES>" & sb.ToString & "</DEVICES>", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' The name should be one of the friendly names from the peer's RemoteVideoDeviceList event,
    ''' since the peer looks it up by friendly name.
    ''' </summary>
    Public Sub SendCommandSetCurrentVideoDevice(ByVal deviceName As String)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.SetCurrentVideoDevice, "<VAL>" & deviceName & "</VAL>", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Sends nothing when no camera is selected, because inputs belong to the selected camera.
    ''' </summary>
    Private Sub SendCommandVideoInputInfo()
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected AndAlso (Not _SelectedCamera Is Nothing) Then
            Dim deviceName As String
            Dim sb As New StringBuilder()
            Dim deviceInputs As List(Of String) = Me.GetVideoDeviceInputs()
            For Each deviceName In deviceInputs
                sb.Append("<INPUT>")
                sb.Append(deviceName)
                sb.Append("</INPUT>")
            Next
            If (Not String.IsNullOrEmpty(Me.CaptureDeviceInputName)) Then
                sb.Append("<ACTIVEINPUT>")
                sb.Append(Me.CaptureDeviceInputName)
                sb.Append("</ACTIVEINPUT>")
            End If
            _NetClient.SendCommand(ConferenceCommands.VideoInputList, "<INPUTS>" & sb.ToString & "</INPUTS>", Nothing)
        End If
    End Sub

    Public Sub SendCommandSetCurrentVideoInput(ByVal inputName As String)
        If Not _NetClient Is Nothing AndAlso _NetClient.IsConnected Then
            _NetClient.SendCommand(ConferenceCommands.SetCurrentVideoInput, "<VAL>" & inputName & "</VAL>", Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Receive state is reset so that low sequence numbers from a new peer are not discarded as old
    ''' frames.
    ''' </summary>
    Private Sub DisconnectUDP()
        If Not _UdpSend Is Nothing Then
            SyncLock _UdpSendLockObject
                _UdpSend.Close()
                _UdpSend = Nothing
            End SyncLock
        End If
        SyncLock _UdpReceiveLockObject
            _LastReceivedSequenceNumber = 0
            _LastReceivedPacketNumberData = Nothing
        End SyncLock
    End Sub
    ''' <summary>
    ''' Every new NetClient needs these handlers; both Connect and AcceptTcpClient call this before
    ''' connecting or attaching.
    ''' </summary>
    Private Sub AddEventHandlers(ByVal netObject As SONetClient.NetClient)
        AddHandler netObject.Connected, AddressOf Me.NetClient_Connected
        AddHandler netObject.Disconnected, AddressOf Me.NetClient_Disconnected
        AddHandler netObject.Received, AddressOf Me.NetClient_Received
        AddHandler netObject.ReceivedCommand, AddressOf Me.NetClient_ReceivedCommand
        AddHandler netObject.ReceivedFile, AddressOf Me.NetClient_ReceivedFile
        AddHandler netObject.Receiving, AddressOf Me.NetClient_Receiving
        AddHandler netObject.StartReceivingCommand, AddressOf Me.NetClient_StartReceivingCommand
        AddHandler netObject.StartReceivingFile, AddressOf Me.NetClient_StartReceivingFile
    End Sub

#End Region

    ' Test Connection stuff
#Region " Test Connection stuff "
    ''' <summary>
    ''' Stops video both ways and blanks the display so the test datagrams are not mixed with frame
    ''' traffic.
    ''' </summary>
    Public Sub TestConnection()
        RaiseStatus("Testing connection. Sending 1000 packets...")
        _InTestMode = True
        Me.VideoSource = ShowVideoSource.None
        Me.SendCommandStopVideo()
        _TestConnectionThread = New Thread(AddressOf Me.TestConnectionThread)
        _TestConnectionThread.Name = "DorlaVik TestConnectionThread"
        _TestConnectionThread.Start()
    End Sub
    ''' <summary>
    ''' Sends 1000 test packets back to back. After a fixed 10 second wait, it reports how many were
    ''' acknowledged and their average round trip.
    ''' </summary>
    Public Sub TestConnectionThread()
        SetCurrentThreadCulture()
        _TestStats = New List(Of FrameLatencyInfo)
        Dim totalMs, startMs, endMs As Long
        Dim receivedPackets As Integer
        Dim latencyMsTotal As Integer
        startMs = Me.CaptureStopwatch.ElapsedMilliseconds
        ' Sequence 0 comes first, which makes the responder start a fresh list.
        For seqNo As UInt16 = 0 To 999
            Dim seqStartMs As Long = Me.CaptureStopwatch.ElapsedMilliseconds
            Me.SendTest(seqNo)
            Dim latencyInfo As New FrameLatencyInfo
            latencyInfo.Sequence = seqNo
            latencyInfo.SentMs = _CaptureStopwatch.ElapsedMilliseconds
            latencyInfo.ReceivedMs = 0
            SyncLock _FrameLatencyLockObject
                _TestStats.Add(latencyInfo)
            End SyncLock
            Dim sentArgs As New FrameSentEventArgs()
            sentArgs.FrameNumber = seqNo
            sentArgs.FrameSize = 0
            sentArgs.BytesPerSecond = 0
            sentArgs.AverageLatency = _AverageLatency
            RaiseEvent FrameSent(Me, sentArgs)
        Next seqNo
        endMs = Me.CaptureStopwatch.ElapsedMilliseconds
        totalMs = endMs - startMs
        RaiseStatus("Sent in " & CStr(totalMs) & " ms. Waiting 10 sec. for test results...")
        Thread.Sleep(10000)
        receivedPackets = 0
        latencyMsTotal = 0

        SyncLock _FrameLatencyLockObject
            For Each latencyInfo In _TestStats
                If latencyInfo.ReceivedMs > 0 Then
                    receivedPackets += 1
                    ' The full round trip is summed here, unlike GetAverageFrameLatency, which
                    ' halves it.
                    latencyMsTotal += latencyInfo.ReceivedMs - latencyInfo.SentMs
                End If
            Next
        End SyncLock
        If receivedPackets > 0 Then
            Dim avgLatencyMs As Integer = latencyMsTotal / receivedPackets
            RaiseStatus("Total Sent: " & _TestStats.Count & vbCrLf & _
                    "Received: " & CStr(receivedPackets) & vbCrLf & _
                    "Avg Latency: " & CStr(avgLatencyMs))
        Else
            RaiseStatus("Total Sent: " & _TestStats.Count & vbCrLf & _
                    "No replies received")
        End If
        _InTestMode = False
    End Sub

    ''' <summary>
    ''' A 121-byte datagram: the type byte, the 2-byte sequence, and filler bytes.
    ''' </summary>
    Private Sub SendTest(ByVal sequenceNumber As UInt16)
        If _StopRequested OrElse (_UdpSend Is Nothing) Then Exit Sub
        Try
            Dim packet As Byte()
            Dim idx As Integer
            Dim bytes() As Byte
            ReDim packet(120)
            packet(0) = CType(UDPPacketType.Test, Byte)
            For idx = 1 To packet.Length - 1
                packet(idx) = &HAA
            Next
            bytes = BitConverter.GetBytes(sequenceNumber)
            Array.Copy(bytes, 0, packet, 1, 2)
            UdpSend(packet, packet.Length)
        Catch ex As Exception
            Trace.WriteLine(ex.ToString(), "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString())
        End Try
    End Sub

    Private Sub SendAckTest(ByVal sequenceNumber As UInt16)
        If _StopRequested OrElse (_UdpSend Is Nothing) Then Exit Sub
        Try
            Dim sbytes As Byte() = New Byte(2) {}
            sbytes(0) = CType(UDPPacketType.AckTest, Byte)
            Dim bytesSeq() As Byte
            bytesSeq = BitConverter.GetBytes(sequenceNumber)
            Array.Copy(bytesSeq, 0, sbytes, 1, 2)
            UdpSend(sbytes, sbytes.Length)
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Acknowledges each test packet at once and logs its arrival; sequence 0 starts a new list.
    ''' Datagrams shorter than 3 bytes count as bad frames.
    ''' </summary>
    Private Sub ProcessUdpTest(ByVal receiveBytes As Byte())
        Dim sequence As UInt16 = 0
        If receiveBytes.Length < 3 Then
            AddFrameQuality(False)
        Else
            sequence = BitConverter.ToUInt16(receiveBytes, 1)
            SendAckTest(sequence)
            If (sequence = 0) Then
                _InTestMode = True
                SyncLock _FrameLatencyLockObject
                    _TestStats = New List(Of FrameLatencyInfo)
                End SyncLock
            End If
            Dim latencyInfo As New FrameLatencyInfo
            latencyInfo.Sequence = sequence
            latencyInfo.SentMs = _CaptureStopwatch.ElapsedMilliseconds
            latencyInfo.ReceivedMs = 0
            SyncLock _FrameLatencyLockObject
                If _TestStats Is Nothing Then _TestStats = New List(Of FrameLatencyInfo)
                _TestStats.Add(latencyInfo)
            End SyncLock

            RaiseStatus("Got " & _TestStats.Count & " test packets")
        End If
    End Sub

    ''' <summary>
    ''' Marks every sample with the acknowledged sequence as received.
    ''' </summary>
    Private Sub ProcessUdpAckTest(ByVal receiveBytes As Byte())
        If receiveBytes.Length < 3 Then
            Exit Sub
        Else
            Dim sequence As UInt16 = BitConverter.ToUInt16(receiveBytes, 1)
            SyncLock _FrameLatencyLockObject
                For Each latencyInfo In _TestStats
                    If latencyInfo.Sequence = sequence Then
                        latencyInfo.ReceivedMs = _CaptureStopwatch.ElapsedMilliseconds
                    End If
                Next
            End SyncLock
        End If
    End Sub

#End Region

    ' Utility classes
#Region " Utility classes "
    ''' <summary>
    ''' The millisecond stamp that serves as the session key grouping stills and as the DT value in
    ''' still files.
    ''' </summary>
    Private Function DTStamp() As String
        Return DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss.fff")
    End Function
    ''' <summary>
    ''' IMG plus a millisecond timestamp, with no extension, so SendCommandNumFramesCaptured's
    ''' pattern matches it.
    ''' </summary>
    Private Function StillFileName() As String
        Return "IMG" & DateTime.Now.ToString("yyyyMMddHHmmssfff")
    End Function
    Private Function GetId() As String
        Return Guid.NewGuid.ToString("N")
    End Function
    ''' <summary>
    ''' Writes one still as an XML document holding the record id, a new document id, timestamps,
    ''' the session, and the full image and small image as base64. It then raises FrameSaved.
    ''' </summary>
    Private Sub SaveSOSFile(ByVal recordId As String, ByVal imageData As Byte(), ByVal thumbnailData As Byte())
        CreateRequiredDirectories()
        Dim stream As FileStream
        Dim soscontent As String
        Dim sosbytecontent As Byte()
        Dim filePathName = Path.Combine(Me.PatientStillsPath, Me.StillFileName)

        ' CreateNew throws if the file already exists, so an existing still is never overwritten.
        stream = File.Open(filePathName, FileMode.CreateNew, FileAccess.Write, FileShare.ReadWrite)

        soscontent = "<PDOC>" & _
                "<FLDID>" & recordId & "</FLDID>" & _
                "<DOCID>" & GetId() & "</DOCID>" & _
                "<TIMESTAMP>" & DateTime.Now.ToString & "</TIMESTAMP>" & _
                "<DT>" & DTStamp() & "</DT>" & _
                "<SESSION>" & _Session & "</SESSION>" & _
                "<DATA>" & Convert.ToBase64String(imageData) & "</DATA>" & _
                "<THUMB>" & Convert.ToBase64String(thumbnailData) & "</THUMB>" & _
                "</PDOC>"
        sosbytecontent = Encoding.Default.GetBytes(soscontent)
        Try
            stream.Write(sosbytecontent, 0, sosbytecontent.Length)
        Finally
            stream.Close()
        End Try

        Dim args As New FrameSavedEventArgs()
        args.PathName = filePathName
        RaiseEvent FrameSaved(Me, args)
    End Sub

    Private Sub RaiseVideoStateChanged()
        Dim args As New VideoStateChangedEventArgs()
        RaiseEvent VideoStateChanged(Me, args)
    End Sub

    Private Sub RaiseStatus(ByVal message As String)
        Dim args As New StatusMessageEventArgs()
        args.Message = message
        RaiseEvent StatusMessage(Me, args)
    End Sub

    Private Sub CreateRequiredDirectories()
        If Not Directory.Exists(_StillsPath) Then Directory.CreateDirectory(_StillsPath)
        If Not Directory.Exists(_UploadPath) Then Directory.CreateDirectory(_UploadPath)
        If Not Directory.Exists(PatientStillsPath) Then Directory.CreateDirectory(PatientStillsPath)
        If Not Directory.Exists(PatientUploadPath) Then Directory.CreateDirectory(PatientUploadPath)
    End Sub

    ''' <summary>
    ''' Worker threads take the UI culture captured in Initialize, so resource strings and formatted
    ''' values match the main thread.
    ''' </summary>
    Private Sub SetCurrentThreadCulture()
        If Not (Me.Culture Is Nothing) Then
            System.Threading.Thread.CurrentThread.CurrentUICulture = Me.Culture
            System.Threading.Thread.CurrentThread.CurrentCulture = Me.Culture
        End If
    End Sub

    ''' <summary>
    ''' Under its lock, sends a 100x75 thumbnail for each still not yet sent.
    ''' </summary>
    Public Sub SendThumbnails()
        SyncLock _SentThumbsLockObject
            If Directory.Exists(PatientStillsPath) Then
                Dim files As String()
                Dim imagedata As Byte()
                Dim stillFile As String
                Dim docx As New XmlDocument
                docx.XmlResolver = Nothing
                Dim docFldId, docDate, session, thumbnailxml As String
                Dim fileimagedata As MemoryStream
                Dim docnode As XmlNode
                Dim thumbnailbytecontent As Byte()
                files = Directory.GetFiles(PatientStillsPath)
                For Each stillFile In files
                    ' A file that fails to load or send is not recorded, so the next call tries it
                    ' again.
                    If Not _SentThumbs.Contains(stillFile) Then
                        Try
                            docx.Load(stillFile)
                            docnode = docx("PDOC")
                            imagedata = Convert.FromBase64String(docnode("DATA").InnerText)
                            docFldId = docnode("FLDID").InnerText
                            docDate = docnode("DT").InnerText
                            session = docnode("SESSION").InnerText

                            fileimagedata = New MemoryStream()
                            fileimagedata.Write(imagedata, 0, imagedata.Length)
                            imagedata = CreateSmallImage(fileimagedata, True)

                            ' PATH carries this side's full file path. The peer sends it back in
                            ' GETPREVIEW and APPLY, where IsInPatientStillsPath checks it.
                            thumbnailxml = "<MDOC><KEY>" & docFldId & "</KEY><DT>" & docDate & "</DT><SESSION>" & session & "</SESSION><PATH>" & stillFile & "</PATH><DATA>" & Convert.ToBase64String(imagedata) & "</DATA></MDOC>"
                            thumbnailbytecontent = Encoding.Default.GetBytes(thumbnailxml)
                            SendCommandThumbnail(thumbnailbytecontent)
                            If Not _SentThumbs.Contains(stillFile) Then _SentThumbs.Add(stillFile)

                        Catch ex As Exception
                            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
                            RaiseStatus(ex.ToString)

                        End Try
                    End If
                Next
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Sends a preview-size copy of one still, wrapped like a thumbnail, after checking the
    ''' requested path.
    ''' </summary>
    Private Sub SendPreview(ByVal fileName As String)
        If Directory.Exists(PatientStillsPath) Then
            Dim imagedata As Byte()
            Dim docx As New XmlDocument
            docx.XmlResolver = Nothing
            Dim docFldId, docDate, session, thumbnailxml As String
            Dim fileimagedata As MemoryStream
            Dim docnode As XmlNode
            Dim thumbnailbytecontent As Byte()
            Try
                ' The path from the peer must resolve inside the patient stills folder.
                If Not IsInPatientStillsPath(fileName) Then Exit Sub
                docx.Load(fileName)
                docnode = docx("PDOC")
                imagedata = Convert.FromBase64String(docnode("DATA").InnerText)
                docFldId = docnode("FLDID").InnerText
                docDate = docnode("DT").InnerText
                session = docnode("SESSION").InnerText

                fileimagedata = New MemoryStream()
                fileimagedata.Write(imagedata, 0, imagedata.Length)
                imagedata = CreateSmallImage(fileimagedata, False)
                thumbnailxml = "<MDOC><KEY>" & docFldId & "</KEY><DT>" & docDate & "</DT><SESSION>" & session & "</SESSION><PATH>" & fileName & "</PATH><DATA>" & Convert.ToBase64String(imagedata) & "</DATA></MDOC>"
                thumbnailbytecontent = Encoding.Default.GetBytes(thumbnailxml)
                SendCommandPreview(thumbnailbytecontent)
            Catch ex As Exception
                Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
                RaiseStatus(ex.ToString)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Decodes the image and resamples it to 100x75, or to the preview size, then encodes the
    ''' result, all under the codecs lock. It returns Nothing when any step fails.
    ''' </summary>
    Public Function CreateSmallImage(ByVal memStream As MemoryStream, ByVal thumbnailSize As Boolean) As Byte()
        Dim bytes As Byte()
        Dim ltRaster As RasterImage
        Dim resizeCommand As New Leadtools.ImageProcessing.ResizeCommand()
        Dim memStreamSmall As New MemoryStream()

        bytes = Nothing
        Try
            memStream.Seek(0, SeekOrigin.Begin)
            SyncLock _CodecsLockObject
                ltRaster = _Codecs.Load(memStream)
                _Codecs.Options.Jpeg.Save.QualityFactor = _ThumbnailStillQuality
                resizeCommand.Flags = RasterSizeFlags.Resample
                If (thumbnailSize) Then
                    resizeCommand.DestinationImage = New RasterImage(RasterMemoryFlags.Conventional, 100, 75, ltRaster.BitsPerPixel, ltRaster.Order, ltRaster.ViewPerspective, ltRaster.GetPalette, IntPtr.Zero, 0)
                Else
                    resizeCommand.DestinationImage = New RasterImage(RasterMemoryFlags.Conventional, _VideoPreviewFrameSize.Width, _VideoPreviewFrameSize.Height, ltRaster.BitsPerPixel, ltRaster.Order, ltRaster.ViewPerspective, ltRaster.GetPalette, IntPtr.Zero, 0)
                End If
                resizeCommand.Run(ltRaster)
                ltRaster.Dispose()
                ltRaster = resizeCommand.DestinationImage
                _Codecs.Save(ltRaster, memStreamSmall, CType(98, RasterImageFormat), 24)
                memStreamSmall.Seek(0, SeekOrigin.Begin)
                ReDim bytes(CInt(memStreamSmall.Length) - 1)
                memStreamSmall.Read(bytes, 0, bytes.Length)
                ltRaster.Dispose()
            End SyncLock
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
        End Try
        Return bytes
    End Function

    ''' <summary>
    ''' Parses a thumbnail or preview from the peer and files it by session and by the peer's path;
    ''' the view control is updated afterwards.
    ''' </summary>
    Private Sub AddRemoteFrame(ByVal data As Byte(), ByVal isPreview As Boolean)
        Dim docx As New XmlDocument
        docx.XmlResolver = Nothing
        Dim bytecontent As Byte()
        Try
            Dim stringcontent As String
            docx.LoadXml(Encoding.Default.GetString(data))
            Dim docnode As XmlNode = docx("MDOC")
            stringcontent = docnode("DATA").InnerText
            bytecontent = Convert.FromBase64String(stringcontent)
            Dim docFldId, session, docDate, filePath As String
            docFldId = docnode("KEY").InnerText
            session = docnode("SESSION").InnerText
            docDate = docnode("DT").InnerText
            filePath = docnode("PATH").InnerText
            Dim frame As RemoteFrame
            SyncLock RemoteFrameSessionsLockObject
                If _RemoteFrameSessions Is Nothing Then _RemoteFrameSessions = New SortedList(Of String, RemoteFrameSession)()
                Dim frames As RemoteFrameSession = Nothing
                If (_RemoteFrameSessions.ContainsKey(session)) Then
                    frames = _RemoteFrameSessions(session)
                Else
                    frames = New RemoteFrameSession
                    _RemoteFrameSessions.Add(session, frames)
                End If
                ' A preview for a path already held as a thumbnail replaces that entry's image and
                ' flag in place.
                If Not frames.ContainsKey(filePath) Then
                    frame = New RemoteFrame()
                    frames.Add(filePath, frame)
                Else
                    frame = frames.Item(filePath)
                End If
                'fill the remote frame
                frame.Path = filePath
                frame.FrameImage = Me.GetImageFromData(bytecontent)
                frame.IsPreview = isPreview
            End SyncLock
            ' The view control is told after the lock is released, so it can take the lock itself
            ' while redrawing.
            If Not (_CtrlViewFrames Is Nothing) Then _CtrlViewFrames.UpdateFrames()
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' With a base of C:\Stills\42\, the name C:\Stills\42\..\43\IMG1 resolves to C:\Stills\43\IMG1
    ''' and is rejected. The trailing separator also rejects a sibling folder such as C:\Stills\420.
    ''' </summary>
    Private Function IsInPatientStillsPath(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then Return False
        Dim basePath As String = Path.GetFullPath(PatientStillsPath).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(fileName)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' The stream is not disposed here, because an Image created by Image.FromStream keeps reading
    ''' from its stream.
    ''' </summary>
    Private Function GetImageFromData(ByVal data As Byte()) As Image
        Dim memStream As New MemoryStream()
        memStream.Write(data, 0, data.Length)
        memStream.Seek(0, SeekOrigin.Begin)
        Return Image.FromStream(memStream)
    End Function

    ''' <summary>
    ''' Applies the peer's choices: UP moves a still into the upload folder and raises
    ''' FrameReadyForUpload, and DEL deletes it. It then resends the still count and all remaining
    ''' thumbnails.
    ''' </summary>
    Private Sub ApplyFrameChoices(ByVal choices As String)
        Dim commandnode As XmlNode
        Dim docx As New XmlDocument
        docx.XmlResolver = Nothing
        Try
            Dim fileName, executeType As String
            docx.LoadXml(choices)
            If docx.HasChildNodes Then
                ' The first child is the <VAL> wrapper added by SendCommandApplyFrameChoices; the
                ' loop starts at its first COM element and walks the siblings that follow.
                commandnode = docx.FirstChild("COM")
                While (Not commandnode Is Nothing)
                    fileName = commandnode("FILE").InnerText
                    executeType = commandnode("EXEC").InnerText
                    Select Case executeType
                        Case "UP"
                            If IsInPatientStillsPath(fileName) AndAlso File.Exists(fileName) Then
                                Dim targetFile, targetpath As String
                                targetFile = Path.GetFileName(fileName)
                                'make sure the upload directory exists
                                CreateRequiredDirectories()
                                targetpath = Path.Combine(Me.PatientUploadPath, targetFile)
                                ' Move throws if the target exists; the Catch below then reports
                                ' it, and the remaining choices and the resend are skipped.
                                File.Move(fileName, targetpath)

                                Dim args As New FrameReadyForUploadEventArgs()
                                args.PathName = targetpath
                                RaiseEvent FrameReadyForUpload(Me, args)
                            End If

                        Case "DEL"
                            If IsInPatientStillsPath(fileName) AndAlso File.Exists(fileName) Then
                                File.Delete(fileName)
                            End If

                    End Select
                    commandnode = commandnode.NextSibling
                End While
            End If

            ' Clearing the list makes SendThumbnails send every still still in the folder again.
            SyncLock _SentThumbsLockObject
                _SentThumbs.Clear()
            End SyncLock

            SendCommandNumFramesCaptured()
            SendThumbnails()
        Catch ex As Exception
            Trace.WriteLine(ex.ToString, "DorlaVik.VideoConference")
            RaiseStatus(ex.ToString)
        End Try
    End Sub

#End Region

End Class

' Stand-in for the camera SDK Touchless.Vision.Camera (a device SDK that cannot be had here).
' CameraService lists one synthetic camera; once started it generates frames (a moving picture
' with the time and frame number) on its own thread and hands each to OnImageCaptured.
Imports System.Drawing.Drawing2D

''' <summary>
''' Generates synthetic camera frames for code that expects a camera SDK. CameraService offers one
''' Camera, whose StartCapture starts a background thread that draws a frame, raises OnImageCaptured
''' with it and sleeps so frames come no faster than about every 33 ms; StopCapture sets the stop
''' flag and, unless called from that thread, waits up to three seconds for it. Each bitmap is
''' disposed once the handlers return, so a handler that keeps a frame must copy it, and exceptions
''' from handlers are only traced. If either requested dimension is 0 or less, or above 640 by 480,
''' the frame is 640x480.
''' </summary>
Public Class CameraEventArgs
    Inherits EventArgs

    Private ReadOnly _Image As Bitmap

    Public Sub New(ByVal image As Bitmap)
        _Image = image
    End Sub

    ''' <summary>The captured frame.</summary>
    Public ReadOnly Property Image() As Bitmap
        Get
            Return _Image
        End Get
    End Property

    ''' <summary>Raw frame memory; the synthetic camera always delivers Image, so this is empty.</summary>
    Public ReadOnly Property Frame() As IntPtr
        Get
            Return IntPtr.Zero
        End Get
    End Property

    Public ReadOnly Property FrameSize() As Integer
        Get
            Return 0
        End Get
    End Property
End Class

Public Class CameraService
    Private Shared ReadOnly _Cameras As New List(Of Camera)(New Camera() {New Camera("Synthetic Camera")})

    Public Shared ReadOnly Property AvailableCameras() As IList(Of Camera)
        Get
            Return _Cameras.AsReadOnly()
        End Get
    End Property
End Class

Public Class Camera
    Private Const MaxWidth As Integer = 640
    Private Const MaxHeight As Integer = 480
    Private Const MinMsPerFrame As Integer = 33

    Private ReadOnly _Name As String
    Private ReadOnly _Inputs As New List(Of String)(New String() {"Moving Ball", "Color Bars"})
    Private _ActiveInput As String = "Moving Ball"
    Private _CaptureWidth As Integer
    Private _CaptureHeight As Integer
    Private _Thread As Thread
    Private _Stop As Boolean
    Private _FrameNumber As Long

    Public Event OnImageCaptured As EventHandler(Of CameraEventArgs)

    Public Sub New(ByVal name As String)
        _Name = name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return _Name
        End Get
    End Property

    ''' <summary>Requested width; 0 or more than the camera gives means its largest size.</summary>
    Public Property CaptureWidth() As Integer
        Get
            Return FrameSize().Width
        End Get
        Set(ByVal value As Integer)
            _CaptureWidth = value
        End Set
    End Property

    Public Property CaptureHeight() As Integer
        Get
            Return FrameSize().Height
        End Get
        Set(ByVal value As Integer)
            _CaptureHeight = value
        End Set
    End Property

    Public Property ActiveVideoInput() As String
        Get
            Return _ActiveInput
        End Get
        Set(ByVal value As String)
            If _Inputs.Contains(value) Then _ActiveInput = value
        End Set
    End Property

    Public Function GetVideoInputs() As List(Of String)
        Return New List(Of String)(_Inputs)
    End Function

    Public Sub StartCapture()
        SyncLock Me
            If Not _Thread Is Nothing Then Exit Sub
            _Stop = False
            _Thread = New Thread(AddressOf CaptureLoop)
            _Thread.Name = "Synthetic camera"
            _Thread.IsBackground = True
            _Thread.Start()
        End SyncLock
    End Sub

    Public Sub StopCapture()
        Dim t As Thread
        SyncLock Me
            t = _Thread
            _Thread = Nothing
            _Stop = True
        End SyncLock
        If Not t Is Nothing AndAlso Not t Is Thread.CurrentThread Then t.Join(3000)
    End Sub

    Private Function FrameSize() As Size
        Dim w As Integer = _CaptureWidth
        Dim h As Integer = _CaptureHeight
        If w <= 0 OrElse h <= 0 OrElse w > MaxWidth OrElse h > MaxHeight Then Return New Size(MaxWidth, MaxHeight)
        Return New Size(w, h)
    End Function

    Private Sub CaptureLoop()
        Dim clock As Stopwatch = Stopwatch.StartNew()
        While Not _Stop
            Dim startMs As Long = clock.ElapsedMilliseconds
            Dim frame As Bitmap = DrawFrame(FrameSize(), clock.ElapsedMilliseconds)
            Try
                RaiseEvent OnImageCaptured(Me, New CameraEventArgs(frame))
            Catch ex As Exception
                Trace.WriteLine(ex.ToString(), "Synthetic camera")
            Finally
                frame.Dispose()
            End Try
            Dim waitMs As Long = MinMsPerFrame - (clock.ElapsedMilliseconds - startMs)
            If waitMs > 0 Then Thread.Sleep(CInt(waitMs))
        End While
    End Sub

    Private Function DrawFrame(ByVal size As Size, ByVal ms As Long) As Bitmap
        _FrameNumber += 1
        Dim bmp As New Bitmap(size.Width, size.Height, Imaging.PixelFormat.Format24bppRgb)
        Using g As Graphics = Graphics.FromImage(bmp)
            Dim w As Integer = size.Width, h As Integer = size.Height
            If _ActiveInput = "Color Bars" Then
                Dim colors As Color() = {Color.White, Color.Yellow, Color.Cyan, Color.Lime, Color.Magenta, Color.Red, Color.Blue}
                For i As Integer = 0 To colors.Length - 1
                    Using b As New SolidBrush(colors(i))
                        g.FillRectangle(b, CInt(i * w / colors.Length), 0, CInt(w / colors.Length) + 1, h)
                    End Using
                Next
            Else
                Dim hue As Integer = CInt((ms \ 40) Mod 256)
                Using b As New LinearGradientBrush(New Rectangle(0, 0, w, h), Color.FromArgb(20, hue \ 2, 90), Color.FromArgb(hue, 60, 160 - hue \ 2), LinearGradientMode.ForwardDiagonal)
                    g.FillRectangle(b, 0, 0, w, h)
                End Using
                Dim angle As Double = ms / 700.0
                Dim r As Integer = Math.Max(h \ 8, 4)
                Dim cx As Integer = CInt(w / 2 + Math.Cos(angle) * (w / 2 - r * 1.5))
                Dim cy As Integer = CInt(h / 2 + Math.Sin(angle * 1.3) * (h / 2 - r * 1.5))
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.FillEllipse(Brushes.Orange, cx - r, cy - r, 2 * r, 2 * r)
            End If
            Using f As New Font(FontFamily.GenericSansSerif, Math.Max(h / 16.0F, 6.0F), FontStyle.Bold)
                Dim text As String = _Name & " - " & _ActiveInput & vbCrLf & DateTime.Now.ToString("HH:mm:ss.f") & "  #" & _FrameNumber & vbCrLf & w & "x" & h
                g.DrawString(text, f, Brushes.Black, 6, 6)
                g.DrawString(text, f, Brushes.White, 4, 4)
            End Using
        End Using
        Return bmp
    End Function
End Class

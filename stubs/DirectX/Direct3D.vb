' Stand-in for Managed DirectX's Direct3D (Microsoft.DirectX.Direct3D): a plain renderer with the
' members the vitals window calls. The device keeps a back buffer the size of its device window;
' Clear and DrawUserPrimitives draw into it with System.Drawing, and Present copies it onto the
' window on the window's own thread.
Namespace Direct3D

    Public Enum DeviceType
        Hardware = 1
        Reference = 2
        Software = 3
    End Enum

    <Flags()> Public Enum CreateFlags
        SoftwareVertexProcessing = &H20
        HardwareVertexProcessing = &H40
        MixedVertexProcessing = &H80
    End Enum

    Public Enum PresentInterval
        [Default] = 0
        One = 1
        Immediate = &H80000000
    End Enum

    Public Enum SwapEffect
        Discard = 1
        Flip = 2
        Copy = 3
    End Enum

    Public Enum Format
        Unknown = 0
    End Enum

    <Flags()> Public Enum ClearFlags
        Target = 1
        ZBuffer = 2
        Stencil = 4
    End Enum

    Public Enum PrimitiveType
        PointList = 1
        LineList = 2
        LineStrip = 3
    End Enum

    <Flags()> Public Enum VertexFormats
        None = 0
        Transformed = 4
        Diffuse = &H40
    End Enum

    Public Class PresentParameters
        Public EnableAutoDepthStencil As Boolean
        Public BackBufferCount As Integer
        Public DeviceWindow As Control
        Public PresentationInterval As PresentInterval
        Public SwapEffect As SwapEffect
        Public Windowed As Boolean
        Public BackBufferHeight As Integer
        Public BackBufferWidth As Integer
        Public BackBufferFormat As Format
    End Class

    Public Class CustomVertex
        ''' <summary>
        ''' A vertex already in screen pixels (X, Y) with an ARGB colour.
        ''' </summary>
        Public Structure TransformedColored
            Public X As Single
            Public Y As Single
            Public Z As Single
            Public Rhw As Single
            Public Color As Integer
            Public Const Format As VertexFormats = VertexFormats.Transformed Or VertexFormats.Diffuse
        End Structure
    End Class

    Public Class Device
        Implements IDisposable

        Public Event DeviceLost As EventHandler
        Public Event DeviceReset As EventHandler
        Public Event DeviceResizing As System.ComponentModel.CancelEventHandler
        Public Event Disposing As EventHandler

        Public VertexFormat As VertexFormats

        Private _window As Control
        Private _params As PresentParameters
        Private _backBuffer As Bitmap
        Private ReadOnly _bufferLock As New Object
        Private _presentPending As Boolean

        ''' <summary>
        ''' Adapter, deviceType and behaviorFlags are ignored, and only the first PresentParameters
        ''' entry is read; Managed DirectX creates the device on that adapter with those settings.
        ''' </summary>
        Public Sub New(ByVal adapter As Integer, ByVal deviceType As DeviceType, ByVal renderWindow As Control, ByVal behaviorFlags As CreateFlags, ByVal ParamArray presentationParameters() As PresentParameters)
            _window = renderWindow
            _params = presentationParameters(0)
            _backBuffer = NewBuffer()
            AddHandler _window.Resize, AddressOf Window_Resize
        End Sub

        Private Function NewBuffer() As Bitmap
            Dim w As Integer = _params.BackBufferWidth
            Dim h As Integer = _params.BackBufferHeight
            If w <= 0 Then w = _window.ClientSize.Width
            If h <= 0 Then h = _window.ClientSize.Height
            Return New Bitmap(Math.Max(w, 1), Math.Max(h, 1))
        End Function

        Private Sub Window_Resize(ByVal sender As Object, ByVal e As EventArgs)
            If _window.ClientSize.Width <= 0 OrElse _window.ClientSize.Height <= 0 Then Exit Sub
            Dim args As New System.ComponentModel.CancelEventArgs
            SyncLock _bufferLock
                _backBuffer.Dispose()
                _backBuffer = NewBuffer()
            End SyncLock
            ' DeviceResizing fires after the back buffer has already been rebuilt, so setting
            ' Cancel changes nothing here, whereas Managed DirectX skips its automatic reset when
            ' a handler cancels.
            RaiseEvent DeviceResizing(Me, args)
        End Sub

        ''' <summary>
        ''' BeginScene and EndScene do nothing in this stub; Clear and DrawUserPrimitives draw
        ''' straight into the back buffer.
        ''' </summary>
        Public Sub BeginScene()
        End Sub

        Public Sub EndScene()
        End Sub

        Public Sub Clear(ByVal flags As ClearFlags, ByVal color As Color, ByVal zdepth As Single, ByVal stencil As Integer)
            Clear(flags, color, zdepth, stencil, Nothing)
        End Sub

        ''' <summary>
        ''' Only the Target flag has an effect: there is no depth or stencil buffer, so zdepth and
        ''' stencil are ignored.
        ''' </summary>
        Public Sub Clear(ByVal flags As ClearFlags, ByVal color As Color, ByVal zdepth As Single, ByVal stencil As Integer, ByVal regions() As Rectangle)
            If (flags And ClearFlags.Target) = 0 Then Exit Sub
            SyncLock _bufferLock
                Using g As Graphics = Graphics.FromImage(_backBuffer), br As New SolidBrush(color)
                    If regions Is Nothing Then
                        g.FillRectangle(br, 0, 0, _backBuffer.Width, _backBuffer.Height)
                    Else
                        For Each r As Rectangle In regions
                            g.FillRectangle(br, r)
                        Next
                    End If
                End Using
            End SyncLock
        End Sub

        ''' <summary>
        ''' Draws primitiveCount primitives from the vertex array (TransformedColored) into the back
        ''' buffer: line strips, line lists or points.
        ''' </summary>
        Public Sub DrawUserPrimitives(ByVal primitiveType As PrimitiveType, ByVal primitiveCount As Integer, ByVal vertexStreamZeroData As Object)
            Dim v() As CustomVertex.TransformedColored = CType(vertexStreamZeroData, CustomVertex.TransformedColored())
            SyncLock _bufferLock
                Using g As Graphics = Graphics.FromImage(_backBuffer)
                    For i As Integer = 0 To primitiveCount - 1
                        Select Case primitiveType
                            Case PrimitiveType.LineStrip
                                DrawLine(g, v(i), v(i + 1))
                            Case PrimitiveType.LineList
                                DrawLine(g, v(2 * i), v(2 * i + 1))
                            Case PrimitiveType.PointList
                                Using br As New SolidBrush(Color.FromArgb(v(i).Color))
                                    g.FillRectangle(br, v(i).X, v(i).Y, 1, 1)
                                End Using
                        End Select
                    Next
                End Using
            End SyncLock
        End Sub

        ''' <summary>
        ''' Each line is drawn in its first vertex's colour, whereas Direct3D by default blends the
        ''' two vertex colours along the line.
        ''' </summary>
        Private Sub DrawLine(ByVal g As Graphics, ByVal a As CustomVertex.TransformedColored, ByVal b As CustomVertex.TransformedColored)
            Using pn As New Pen(Color.FromArgb(a.Color))
                g.DrawLine(pn, a.X, a.Y, b.X, b.Y)
            End Using
        End Sub

        ''' <summary>
        ''' Shows the back buffer on the device window. From another thread the copy is posted to the
        ''' window's thread; a copy still pending is not posted twice.
        ''' </summary>
        Public Sub Present()
            If _window.IsDisposed OrElse Not _window.IsHandleCreated Then Exit Sub
            If _window.InvokeRequired Then
                SyncLock _bufferLock
                    If _presentPending Then Exit Sub
                    _presentPending = True
                End SyncLock
                _window.BeginInvoke(New MethodInvoker(AddressOf PresentNow))
            Else
                PresentNow()
            End If
        End Sub

        Private Sub PresentNow()
            If _window.IsDisposed Then Exit Sub
            SyncLock _bufferLock
                _presentPending = False
                Using g As Graphics = _window.CreateGraphics()
                    g.DrawImageUnscaled(_backBuffer, 0, 0)
                End Using
            End SyncLock
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            RaiseEvent Disposing(Me, EventArgs.Empty)
            RemoveHandler _window.Resize, AddressOf Window_Resize
            SyncLock _bufferLock
                _backBuffer.Dispose()
            End SyncLock
        End Sub
    End Class

End Namespace

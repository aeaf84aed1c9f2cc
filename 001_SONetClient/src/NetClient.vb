''' <summary>
''' Command link over one TCP connection: to the central comm server, or between two
''' conference ends. A command is a name, a parameter string and optional bytes.
''' On the wire each command is: name and parameters as length-prefixed UTF-8 strings
''' (BinaryWriter.Write(String)), then an Int32 data length (-1 when no data was given)
''' followed by that many bytes.
''' Events are raised on the client's own reading thread; Disconnected is raised once per
''' connection, by the reading thread when the other end goes away, or by the thread that
''' calls Disconnect/Dispose.
''' </summary>
Public Class NetClient
    Implements IDisposable

#Region " EventArgs "
    Public Class ConnectedEventArgs
        Inherits EventArgs
    End Class

    Public Class DisconnectedEventArgs
        Inherits EventArgs
    End Class

    Public Class ReceivedCommandEventArgs
        Inherits EventArgs
        Private mvar_CommandName As String
        Private mvar_Parameters As String
        Private mvar_Data As Byte()
        Public Sub New(ByVal CommandName As String, ByVal Parameters As String, ByVal Data As Byte())
            mvar_CommandName = CommandName
            mvar_Parameters = Parameters
            mvar_Data = Data
        End Sub
        Public ReadOnly Property CommandName As String
            Get
                Return mvar_CommandName
            End Get
        End Property
        Public ReadOnly Property Parameters As String
            Get
                Return mvar_Parameters
            End Get
        End Property
        ''' <summary>Nothing when the sender gave no data.</summary>
        Public ReadOnly Property Data As Byte()
            Get
                Return mvar_Data
            End Get
        End Property
    End Class

    Public Class ReceivedEventArgs
        Inherits EventArgs
    End Class

    Public Class ReceivingEventArgs
        Inherits EventArgs
    End Class

    Public Class StartReceivingCommandEventArgs
        Inherits EventArgs
    End Class

    Public Class StartReceivingFileEventArgs
        Inherits EventArgs
    End Class

    Public Class ReceivedFileEventArgs
        Inherits EventArgs
    End Class
#End Region

#Region " Events "
    Public Event Connected(ByVal sender As NetClient, ByVal e As ConnectedEventArgs)
    Public Event Disconnected(ByVal sender As NetClient, ByVal e As DisconnectedEventArgs)
    Public Event ReceivedCommand(ByVal sender As NetClient, ByVal e As ReceivedCommandEventArgs)
    ' A whole command has been read.
    Public Event Received(ByVal sender As NetClient, ByVal e As ReceivedEventArgs)
    ' A chunk of a command's data has been read.
    Public Event Receiving(ByVal sender As NetClient, ByVal e As ReceivingEventArgs)
    ' A command's name has been read; its parameters and data follow.
    Public Event StartReceivingCommand(ByVal sender As NetClient, ByVal e As StartReceivingCommandEventArgs)
    ' Nothing sends files over this link, so these two are never raised.
    Public Event StartReceivingFile(ByVal sender As NetClient, ByVal e As StartReceivingFileEventArgs)
    Public Event ReceivedFile(ByVal sender As NetClient, ByVal e As ReceivedFileEventArgs)
#End Region

    Private _Client As TCPClientEX
    Private _Stream As NetworkStream
    Private ReadOnly _StateLock As New Object
    Private ReadOnly _SendLock As New Object

    ' Read by NetManager's bandwidth totals.
    Public Property RequestedUploadBandwidth As Integer
    Public Property RequestedDownloadBandwidth As Integer

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Connects to host:port; a refused connection throws the SocketException.
    ''' </summary>
    Public Sub Connect(ByVal host As String, ByVal port As Integer)
        AttachAndMonitor(New TCPClientEX(host, port))
    End Sub

    ''' <summary>
    ''' Takes over an already connected client (the accept path) and starts reading it.
    ''' </summary>
    Public Sub AttachAndMonitor(ByVal client As TCPClientEX)
        Disconnect()
        SyncLock _StateLock
            _Client = client
            _Stream = client.GetStream()
        End SyncLock
        NetManager.Instance.AddNetClient(Me)
        Dim reader As New Thread(AddressOf ReadLoop)
        reader.Name = "SONetClient reader"
        reader.IsBackground = True
        reader.Start(client)
    End Sub

    Public ReadOnly Property IsConnected As Boolean
        Get
            Dim client As TCPClientEX = _Client
            Return Not client Is Nothing AndAlso client.IsConnected()
        End Get
    End Property

    Public ReadOnly Property LocalIPAddress As String
        Get
            Dim client As TCPClientEX = _Client
            If client Is Nothing Then Return String.Empty
            Return client.LocalIPAddress
        End Get
    End Property

    Public ReadOnly Property RemoteIPAddress As String
        Get
            Dim client As TCPClientEX = _Client
            If client Is Nothing Then Return String.Empty
            Return client.RemoteIPAddress
        End Get
    End Property

    Public Sub SendCommand(ByVal name As String, ByVal parameters As String, Optional ByVal data As Byte() = Nothing)
        Dim client As TCPClientEX
        Dim stream As NetworkStream
        SyncLock _StateLock
            client = _Client
            stream = _Stream
        End SyncLock
        If stream Is Nothing Then Throw New InvalidOperationException("NetClient is not connected.")

        Dim frame As New MemoryStream()
        Dim writer As New BinaryWriter(frame, Text.Encoding.UTF8)
        writer.Write(If(name, String.Empty))
        writer.Write(If(parameters, String.Empty))
        If data Is Nothing Then
            writer.Write(-1)
        Else
            writer.Write(data.Length)
            writer.Write(data)
        End If
        writer.Flush()

        Try
            SyncLock _SendLock
                stream.Write(frame.GetBuffer(), 0, CInt(frame.Length))
            End SyncLock
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is SocketException OrElse TypeOf ex Is ObjectDisposedException
            ' The connection is gone: end it, which tells the owner through Disconnected.
            EndConnection(client)
        End Try
    End Sub

    Public Sub Disconnect()
        EndConnection(_Client)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Disconnect()
    End Sub

    ''' <summary>
    ''' Closes the given connection if it is still the current one, and raises Disconnected
    ''' for it; later calls for the same connection do nothing.
    ''' </summary>
    Private Sub EndConnection(ByVal client As TCPClientEX)
        If client Is Nothing Then Exit Sub
        SyncLock _StateLock
            If Not client Is _Client Then Exit Sub
            _Client = Nothing
            _Stream = Nothing
        End SyncLock
        Try
            client.Close()
        Catch ex As Exception
        End Try
        NetManager.Instance.RemoveNetClient(Me)
        RaiseEvent Disconnected(Me, New DisconnectedEventArgs())
    End Sub

    Private Sub ReadLoop(ByVal state As Object)
        Dim client As TCPClientEX = CType(state, TCPClientEX)
        Try
            Dim reader As New BinaryReader(client.GetStream(), Text.Encoding.UTF8)
            Try
                If client Is _Client Then RaiseEvent Connected(Me, New ConnectedEventArgs())
            Catch ex As Exception
                Trace.WriteLine(ex.ToString(), "SONetClient.NetClient")
            End Try
            Do
                Dim name As String = reader.ReadString()
                RaiseEvent StartReceivingCommand(Me, New StartReceivingCommandEventArgs())
                Dim parameters As String = reader.ReadString()
                Dim length As Integer = reader.ReadInt32()
                Dim data As Byte() = Nothing
                If length >= 0 Then
                    data = New Byte(length - 1) {}
                    Dim offset As Integer = 0
                    While offset < length
                        Dim count As Integer = reader.Read(data, offset, Math.Min(READ_BUFFER_SIZE, length - offset))
                        If count <= 0 Then Throw New EndOfStreamException()
                        offset += count
                        RaiseEvent Receiving(Me, New ReceivingEventArgs())
                    End While
                End If
                RaiseEvent Received(Me, New ReceivedEventArgs())
                Try
                    RaiseEvent ReceivedCommand(Me, New ReceivedCommandEventArgs(name, parameters, data))
                Catch ex As Exception
                    Trace.WriteLine(ex.ToString(), "SONetClient.NetClient")
                End Try
            Loop
        Catch ex As Exception
            ' End of stream, closed socket or a broken frame: the connection is over.
        End Try
        EndConnection(client)
    End Sub

End Class

''' <summary>
''' Extends TcpClient with a connection check that also notices a remote close, and with local and
''' remote addresses rendered as dotted text. The endpoint and host constructors turn off Nagle's
''' algorithm and size the send buffer to READ_BUFFER_SIZE. The parameterless constructor leaves the
''' base defaults.
''' </summary>
Public Class TCPClientEX
    Inherits System.Net.Sockets.TcpClient

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal LocalEP As System.Net.IPEndPoint)
        MyBase.New(LocalEP)
        MyBase.NoDelay = True
        MyBase.SendBufferSize = READ_BUFFER_SIZE
    End Sub

    Public Sub New(ByVal HostName As String, ByVal Port As Integer)
        ' This base constructor connects immediately, so the options are applied to an already
        ' connected socket.
        MyBase.New(HostName, Port)
        MyBase.NoDelay = True
        MyBase.SendBufferSize = READ_BUFFER_SIZE
    End Sub

    Public ReadOnly Property IsActive() As Boolean
        Get
            Return MyBase.Active
        End Get
    End Property

    ''' <summary>
    ''' Any exception during the check is swallowed and reported as not connected.
    ''' </summary>
    Public Function IsConnected() As Boolean

        Try
            If Not MyBase.Client Is Nothing Then
                Dim s As System.Net.Sockets.Socket = MyBase.Client
                ' This checks if connected returns false when disconnected
                If Not s.Connected Then
                    Return False
                Else
                    ' This detects when the remote party has disconnected
                    If s.Poll(0, Net.Sockets.SelectMode.SelectRead) Then
                        Dim peekBuffer As Byte() = New Byte(1) {}
                        If s.Receive(peekBuffer, Net.Sockets.SocketFlags.Peek) = 0 Then
                            Return False
                        End If
                    End If
                    Return True
                End If
            End If
        Catch e As Exception
        End Try
        Return False
    End Function


    Public ReadOnly Property RemoteIPAddress() As String
        Get
            Dim s As System.Net.Sockets.Socket = MyBase.Client
            If Not s Is Nothing Then
                Dim rep As System.Net.EndPoint = s.RemoteEndPoint
                Dim sa As System.Net.SocketAddress = rep.Serialize
                ' Joins the serialized address bytes at positions 4 through 7 with dots, which is
                ' the address part of an IPv4 endpoint.
                Return sa(4) & "." & sa(5) & "." & sa(6) & "." & sa(7)
            End If
            Return String.Empty
        End Get
    End Property
    Public ReadOnly Property LocalIPAddress() As String
        Get
            Dim s As System.Net.Sockets.Socket = MyBase.Client
            If Not s Is Nothing Then
                Dim localEP As System.Net.EndPoint = s.LocalEndPoint
                Dim sa As System.Net.SocketAddress = localEP.Serialize
                Return sa(4) & "." & sa(5) & "." & sa(6) & "." & sa(7)
            End If
            Return String.Empty
        End Get
    End Property

End Class

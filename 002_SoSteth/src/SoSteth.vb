''' <summary>
''' The doctor's stethoscope: its setup dialog and its session. A session carries the sound
''' between the stethoscope named by the settings (steth/type, steth/port, steth/speed) and the
''' station, through the NetClient it was opened with, as STETHDATA commands: empty parameters,
''' the sound bytes as data. Bytes read from the stethoscope go out as STETHDATA; STETHDATA
''' arriving from the station is written to the stethoscope.
''' </summary>
Public Class SoSteth

    ''' <summary>Which stethoscope a session opens.</summary>
    Public Enum BluetoothStethChannelInfo
        LocalSteth
    End Enum

    Public Const STETHDATA As String = "STETHDATA"

    Private Const READ_BUFFER_SIZE As Integer = 1024
    Private Const READ_TIMEOUT As Integer = 500

    Private _Type As String
    Private _PortName As String
    Private _Speed As Integer
    Private _NetClient As NetClient

    Private ReadOnly _Lock As New Object
    Private _SerialPort As SerialPort
    Private _ReadStream As Stream
    Private _WriteStream As Stream

    ''' <summary>Whether frmSetup offers the speakers as the output of received sound.</summary>
    Public Property AllowRecieveToSpeakers As Boolean = False

    ''' <summary>Whether a stethoscope is configured: steth/port names one ("0" and "None" name none).</summary>
    Public Shared ReadOnly Property IsAvailable As Boolean
        Get
            Dim port As String = ConfigFile.Instance().GetString("steth/port", "None")
            Return port <> "" AndAlso port <> "0" AndAlso port <> "None"
        End Get
    End Property

    Public ReadOnly Property IsOpen As Boolean
        Get
            Return _ReadStream IsNot Nothing
        End Get
    End Property

    ''' <summary>Reads the stethoscope settings that the next session opens.</summary>
    Public Sub Initialize()
        Dim config As ConfigFile = ConfigFile.Instance()
        _Type = config.GetString("steth/type", StethoscopeType.COM.ToString())
        _PortName = config.GetString("steth/port", "None")
        _Speed = config.GetInteger("steth/speed", 9600)
    End Sub

    ''' <summary>
    ''' Opens the configured stethoscope and starts carrying its sound over client. Only a COM
    ''' stethoscope is opened; when it can't be, the session stays closed (IsOpen is False).
    ''' </summary>
    Public Sub OpenSerialPort(ByVal client As NetClient, ByVal channel As BluetoothStethChannelInfo)
        If IsOpen Then Exit Sub
        _NetClient = client
        If _Type <> StethoscopeType.COM.ToString() Then
            Trace.WriteLine("A " & _Type & " stethoscope is not opened; only a COM stethoscope carries sound here.", "SoSteth")
            Exit Sub
        End If

        Try
            OpenPort()
        Catch ex As Exception
            Trace.WriteLine("Could not open stethoscope port " & _PortName & ": " & ex.Message, "SoSteth")
            Exit Sub
        End Try

        Dim reader As New Thread(AddressOf ReadPort)
        reader.Name = "SoSteth reader"
        reader.IsBackground = True
        reader.Start(_ReadStream)
    End Sub

    Public Sub CloseSerialPort()
        ClosePort(_ReadStream)
    End Sub

    ''' <summary>
    ''' Handles a command from the station: True when it was a stethoscope command. Its sound
    ''' goes to the stethoscope while a session is open and is dropped otherwise.
    ''' </summary>
    Public Function Check_ReceivedCommand(ByVal sender As NetClient, ByVal e As NetClient.ReceivedCommandEventArgs) As Boolean
        If e.CommandName <> STETHDATA Then Return False

        Dim stream As Stream = _WriteStream
        If stream IsNot Nothing AndAlso e.Data IsNot Nothing Then
            Try
                stream.Write(e.Data, 0, e.Data.Length)
                stream.Flush()
            Catch ex As Exception
                Trace.WriteLine("Could not write to stethoscope port " & _PortName & ": " & ex.Message, "SoSteth")
            End Try
        End If
        Return True
    End Function

    ''' <summary>Shows the stethoscope setup dialog.</summary>
    Public Sub ShowConfiguration()
        Using frm As New frmSetup(Me)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub OpenPort()
        Dim port As New SerialPort(_PortName, _Speed)
        port.ReadTimeout = READ_TIMEOUT
        Try
            port.Open()
            SyncLock _Lock
                _SerialPort = port
                _ReadStream = port.BaseStream
                _WriteStream = port.BaseStream
            End SyncLock
        Catch ex As IOException When File.Exists(_PortName)
            ' Mono's SerialPort can't open a pseudo-terminal (it fails setting the modem lines),
            ' so a port named by its device path is then opened as that file: one stream for
            ' each direction, since a FileStream must not be read and written at once.
            Dim readStream As New FileStream(_PortName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
            Dim writeStream As New FileStream(_PortName, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
            SyncLock _Lock
                _ReadStream = readStream
                _WriteStream = writeStream
            End SyncLock
        End Try
    End Sub

    ''' <summary>Ends the session of readStream if it is still the open one.</summary>
    Private Sub ClosePort(ByVal readStream As Stream)
        Dim port As SerialPort
        Dim writeStream As Stream
        SyncLock _Lock
            If readStream Is Nothing OrElse readStream IsNot _ReadStream Then Exit Sub
            port = _SerialPort
            writeStream = _WriteStream
            _SerialPort = Nothing
            _ReadStream = Nothing
            _WriteStream = Nothing
        End SyncLock
        Try
            If port IsNot Nothing Then
                port.Close()
            Else
                writeStream.Close()
                readStream.Close()
            End If
        Catch ex As Exception
            Trace.WriteLine("Could not close stethoscope port " & _PortName & ": " & ex.Message, "SoSteth")
        End Try
    End Sub

    ''' <summary>Sends what the stethoscope gives to the station until the session ends.</summary>
    Private Sub ReadPort(ByVal state As Object)
        Dim stream As Stream = CType(state, Stream)
        Dim buffer(READ_BUFFER_SIZE - 1) As Byte
        Do
            Dim count As Integer
            Try
                count = stream.Read(buffer, 0, buffer.Length)
            Catch ex As TimeoutException
                Continue Do
            Catch ex As Exception
                ' Closed, or the device went away.
                Exit Do
            End Try
            ' A device file's read only returns with data, which is dropped once the session ended.
            If count <= 0 OrElse stream IsNot _ReadStream Then Exit Do

            Dim data(count - 1) As Byte
            Array.Copy(buffer, data, count)
            Try
                _NetClient.SendCommand(STETHDATA, "", data)
            Catch ex As InvalidOperationException
                ' Not connected: this sound is lost.
            End Try
        Loop
        ClosePort(stream)
    End Sub

End Class

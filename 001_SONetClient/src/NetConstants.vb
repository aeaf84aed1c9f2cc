''' <summary>
''' Sizes shared by the TCP classes of this library.
''' </summary>
Friend Module NetConstants
    ' Send buffer of TCPClientEX and the chunk size in which NetClient reads command data.
    Public Const READ_BUFFER_SIZE As Integer = 8192
End Module

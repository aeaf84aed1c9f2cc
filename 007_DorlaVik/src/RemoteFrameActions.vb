''' <summary>
''' Defines three integer-backed action codes; the default value zero is None.
''' </summary>
Public Enum RemoteFrameActions As Integer
    None = 0
    Accept = 1
    Delete = 2
End Enum

''' <summary>
''' Holds one frame's image, path, preview flags and action; RemoteFrameSession keeps such frames
''' sorted by string key.
''' </summary>
Public Class RemoteFrame
    Public Path As String
    Public FrameImage As System.Drawing.Image
    Public IsPreview As Boolean = False
    Public IsPreviewRequested As Boolean = False
    Public Action As RemoteFrameActions = RemoteFrameActions.None
End Class

Public Class RemoteFrameSession
    Inherits Collections.Generic.SortedList(Of String, RemoteFrame)
End Class

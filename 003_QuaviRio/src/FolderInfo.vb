''' <summary>
''' A patient folder: its id, description, visible id and creation date as the server sends them.
''' </summary>
Public Class FolderInfo
    Public Property FolderId As String = String.Empty
    Public Property Description As String = String.Empty
    Public Property VisibleId As String = String.Empty
    Public Property CreatedDt As String = String.Empty
End Class

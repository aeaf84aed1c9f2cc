' Stand-in for the Document Manager application that the doctor's program (003 QuaviRio,
' mdlMain.OpenManager) reaches by GetObject/CreateObject("manager.Application.1"). Under Mono
' those calls make the class with this ProgId from the DLLs beside the program, so this library
' only has to sit in the program's folder. It holds the members OpenManager calls: Visible,
' Activate, Quit, SecurityManager.Login, AllFolders.Find/Locate and the folder's open. Its users
' and folders come from DocManager.xml beside this DLL; its window lists the folders and shows
' the one opened.

<System.Runtime.InteropServices.ProgId("manager.Application.1")>
Public Class ManagerApplication

    ' One manager window per process, as the application runs once.
    Private Shared _Window As Form
    Private Shared _FolderList As ListBox
    Private Shared _Status As Label

    Private ReadOnly _Data As New XmlDocument
    Private ReadOnly _SecurityManager As SecurityManager
    Private ReadOnly _AllFolders As Folders

    Public Sub New()
        _Data.Load(Path.Combine(Path.GetDirectoryName(GetType(ManagerApplication).Assembly.Location), "DocManager.xml"))
        _SecurityManager = New SecurityManager(_Data)
        _AllFolders = New Folders(Me, _SecurityManager, _Data)
    End Sub

    Public ReadOnly Property SecurityManager As SecurityManager
        Get
            Return _SecurityManager
        End Get
    End Property

    Public ReadOnly Property AllFolders As Folders
        Get
            Return _AllFolders
        End Get
    End Property

    Public Property Visible As Boolean
        Get
            Return _Window IsNot Nothing AndAlso _Window.Visible
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Window().Show()
            ElseIf _Window IsNot Nothing Then
                _Window.Hide()
            End If
        End Set
    End Property

    Public Sub Activate()
        Window().Activate()
    End Sub

    Public Sub Quit()
        _SecurityManager.Logout()
        If _Window IsNot Nothing Then
            _Window.Close()
            _Window = Nothing
        End If
    End Sub

    ' Shows the folder as the open one in the manager window.
    Friend Sub ShowFolder(ByVal folder As Folder)
        Window()
        _FolderList.SelectedItem = folder.Id & "  " & folder.Description
        _Status.Text = "Open folder: " & folder.Description & " (" & folder.Id & ")"
        _Window.Show()
    End Sub

    Private Function Window() As Form
        If _Window Is Nothing OrElse _Window.IsDisposed Then
            _Window = New Form()
            _Window.Text = "Document Manager"
            _Window.Size = New Drawing.Size(420, 300)
            _FolderList = New ListBox()
            _FolderList.Dock = DockStyle.Fill
            For Each node As XmlElement In _Data.SelectNodes("/DOCMANAGER/FOLDERS/FOLDER")
                _FolderList.Items.Add(node.GetAttribute("id") & "  " & node.GetAttribute("description"))
            Next
            _Status = New Label()
            _Status.Dock = DockStyle.Bottom
            _Status.Text = "No folder open"
            _Window.Controls.Add(_FolderList)
            _Window.Controls.Add(_Status)
        End If
        Return _Window
    End Function

End Class

Public Class SecurityManager
    Private ReadOnly _Data As XmlDocument
    Private _User As String

    Friend Sub New(ByVal data As XmlDocument)
        _Data = data
    End Sub

    Friend ReadOnly Property LoggedIn As Boolean
        Get
            Return _User IsNot Nothing
        End Get
    End Property

    Public Function Login(ByVal user As String, ByVal password As String) As Boolean
        _User = Nothing
        For Each node As XmlElement In _Data.SelectNodes("/DOCMANAGER/USERS/USER")
            If node.GetAttribute("name") = user AndAlso node.GetAttribute("password") = password Then _User = user
        Next
        Return LoggedIn
    End Function

    Friend Sub Logout()
        _User = Nothing
    End Sub
End Class

Public Class Folders
    Private ReadOnly _Application As ManagerApplication
    Private ReadOnly _SecurityManager As SecurityManager
    Private ReadOnly _Data As XmlDocument

    Friend Sub New(ByVal application As ManagerApplication, ByVal securityManager As SecurityManager, ByVal data As XmlDocument)
        _Application = application
        _SecurityManager = securityManager
        _Data = data
    End Sub

    ' Only a logged-in user sees the folders. The second argument (search flags) is not used.
    Public Function Find(ByVal id As String, ByVal flags As Integer) As Boolean
        Return Locate(id, flags) IsNot Nothing
    End Function

    Public Function Locate(ByVal id As String, ByVal flags As Integer) As Folder
        If Not _SecurityManager.LoggedIn Then Return Nothing
        For Each node As XmlElement In _Data.SelectNodes("/DOCMANAGER/FOLDERS/FOLDER")
            If node.GetAttribute("id") = id Then Return New Folder(_Application, id, node.GetAttribute("description"))
        Next
        Return Nothing
    End Function
End Class

Public Class Folder
    Private ReadOnly _Application As ManagerApplication

    Friend Sub New(ByVal application As ManagerApplication, ByVal id As String, ByVal description As String)
        _Application = application
        Me.Id = id
        Me.Description = description
    End Sub

    Public ReadOnly Property Id As String
    Public ReadOnly Property Description As String

    Public Sub Open()
        _Application.ShowFolder(Me)
    End Sub
End Class

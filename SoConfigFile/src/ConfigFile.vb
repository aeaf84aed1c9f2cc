''' <summary>
''' The settings of one program, kept as nested XML elements in one file. Reads take XPath
''' paths from the root element, such as "connection/hostAddress" or
''' "video/deviceConfig[@name=""Synthetic Camera""]/captureWidth". One shared instance per process.
''' </summary>
Public Class ConfigFile

    Private Const ROOT_NAME As String = "configuration"

    ''' <summary>
    ''' The single shared instance, created on first call to Instance.
    ''' </summary>
    Private Shared _instance As ConfigFile
    Private Shared ReadOnly _instanceLock As New Object()

    ''' <summary>
    ''' Always has a root element: "configuration" until Load replaces the document with a file's
    ''' own content.
    ''' </summary>
    Private _document As XmlDocument
    Private _fileName As String

    ''' <summary>
    ''' Private, so Instance is the only way to obtain an object.
    ''' </summary>
    Private Sub New()
        _document = NewDocument()
    End Sub

    Public Shared Function Instance() As ConfigFile
        SyncLock _instanceLock
            ' Creation happens under the lock, so two threads cannot each build an instance.
            If _instance Is Nothing Then _instance = New ConfigFile()
            Return _instance
        End SyncLock
    End Function

    ''' <summary>Loads fileName from folder under the common application data folder; a missing file starts empty.</summary>
    Public Sub LoadCommon(ByVal folder As String, ByVal fileName As String)
        Dim commonFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        ' Backslashes in folder become the platform separator, so "Vendor\App" also works where
        ' the separator is "/".
        Load(Path.Combine(commonFolder, folder.Replace("\"c, Path.DirectorySeparatorChar), fileName))
    End Sub

    Private Sub Load(ByVal fileName As String)
        SyncLock Me
            ' The name is remembered even when the file is missing, so a later Save creates it.
            _fileName = fileName
            _document = NewDocument()
            If File.Exists(fileName) Then _document.Load(fileName)
        End SyncLock
    End Sub

    Public Sub Save(Optional ByVal fileName As String = Nothing)
        SyncLock Me
            If fileName Is Nothing Then fileName = _fileName
            ' A Save without arguments before any Load throws here.
            If fileName Is Nothing Then Throw New InvalidOperationException("No settings file was loaded.")
            Dim folder As String = Path.GetDirectoryName(Path.GetFullPath(fileName))
            If Not Directory.Exists(folder) Then Directory.CreateDirectory(folder)
            _document.Save(fileName)
        End SyncLock
    End Sub

    Public Function GetNode(ByVal path As String) As XmlNode
        SyncLock Me
            ' The path is XPath relative to whatever root the loaded file has, and the first match
            ' wins. A malformed expression throws.
            Return _document.DocumentElement.SelectSingleNode(path)
        End SyncLock
    End Function

    Public Function GetString(ByVal path As String, ByVal defaultValue As String) As String
        Dim node As XmlNode = GetNode(path)
        If node Is Nothing Then Return defaultValue
        ' InnerText joins the text of all descendants, so the node is expected to be a leaf.
        Return node.InnerText
    End Function

    Public Function GetInteger(ByVal path As String, ByVal defaultValue As Integer) As Integer
        Dim value As Integer
        ' A missing node yields Nothing, which fails TryParse just as non-numeric text does; both
        ' return the default.
        If Integer.TryParse(GetString(path, Nothing), value) Then Return value
        Return defaultValue
    End Function

    Public Function GetBoolean(ByVal path As String, ByVal defaultValue As Boolean) As Boolean
        Dim value As Boolean
        ' TryParse accepts only "True" or "False" in any case, so "1" or "yes" returns the
        ' default.
        If Boolean.TryParse(GetString(path, Nothing), value) Then Return value
        Return defaultValue
    End Function

    ''' <summary>
    ''' Each segment is taken as a plain element name, creating missing elements and following the
    ''' first existing one. A predicate path such as the deviceConfig example used for reads finds
    ''' no child, and CreateElement then rejects the name.
    ''' </summary>
    Public Sub SetString(ByVal path As String, ByVal value As String)
        SyncLock Me
            Dim node As XmlNode = _document.DocumentElement
            For Each name As String In path.Split("/"c)
                Dim child As XmlNode = node.Item(name)
                If child Is Nothing Then child = node.AppendChild(_document.CreateElement(name))
                node = child
            Next
            ' Setting InnerText replaces any child elements of the final node.
            node.InnerText = value
        End SyncLock
    End Sub

    Public Sub SetInteger(ByVal path As String, ByVal value As Integer)
        SetString(path, value.ToString())
    End Sub

    Public Sub SetBoolean(ByVal path As String, ByVal value As Boolean)
        ' ToString gives "True" or "False", which GetBoolean parses back.
        SetString(path, value.ToString())
    End Sub

    Private Shared Function NewDocument() As XmlDocument
        Dim document As New XmlDocument()
        document.AppendChild(document.CreateElement(ROOT_NAME))
        Return document
    End Function

End Class

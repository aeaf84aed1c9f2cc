Imports SoConfigFile

Public Class ConfigFileTests

    Private Shared ReadOnly CommonFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

    ' The one shared instance is loaded anew from a file of each test's own.
    Private Shared Function LoadFresh(folder As String) As ConfigFile
        ' Instance returns the shared object, and LoadCommon reloads it from the given folder, so
        ' each test reads only its own file.
        Dim config As ConfigFile = ConfigFile.Instance()
        config.LoadCommon("Vital Tests\" & folder, "configDoctor.xml")
        Return config
    End Function

    Private Shared Sub RemoveFolder(folder As String)
        Dim full As String = Path.Combine(CommonFolder, "Vital Tests", folder)
        If Directory.Exists(full) Then Directory.Delete(full, True)
        Dim parent As String = Path.GetDirectoryName(full)
        ' The "Vital Tests" parent is removed only when empty, since other tests use it too.
        If Directory.Exists(parent) AndAlso Not Directory.EnumerateFileSystemEntries(parent).Any() Then Directory.Delete(parent)
    End Sub

    <Fact>
    Public Sub SavedValuesAreReadBackFromTheFile()
        Dim folder As String = Guid.NewGuid().ToString("N")
        Try
            Dim config As ConfigFile = LoadFresh(folder)
            config.SetString("connection/hostAddress", "localhost")
            config.SetInteger("mainWindowPos/x", 42)
            config.SetBoolean("login/remember", True)
            ' Save(Nothing) writes the loaded file, and the reload below reads the values back
            ' from disk.
            config.Save(Nothing)

            config = LoadFresh(folder)
            Assert.Equal("localhost", config.GetString("connection/hostAddress", ""))
            Assert.Equal(42, config.GetInteger("mainWindowPos/x", 0))
            Assert.True(config.GetBoolean("login/remember", False))
            ' A setting path maps to nested elements: "connection/hostAddress" is the hostAddress
            ' element under connection.
            Assert.Equal("localhost", config.GetNode("connection").Item("hostAddress").InnerText)

            ' A device's entry is picked by its name attribute, as the video wizard saves it.
            config.SetString("video/device", "Cam B")
            For Each name In {"Cam A", "Cam B"}
                ' Two deviceConfig elements told apart by their name attribute, picked below by a
                ' path with an XPath predicate.
                Dim device As Xml.XmlElement = config.GetNode("video").AppendChild(config.GetNode("video").OwnerDocument.CreateElement("deviceConfig"))
                device.SetAttribute("name", name)
                device.AppendChild(device.OwnerDocument.CreateElement("captureWidth")).InnerText = If(name = "Cam A", "640", "320")
            Next
            config.Save(Nothing)
            config = LoadFresh(folder)
            Assert.Equal(320, config.GetInteger("video/deviceConfig[@name=""Cam B""]/captureWidth", -1))
            ' No element is named "Cam C", so the default -1 comes back.
            Assert.Equal(-1, config.GetInteger("video/deviceConfig[@name=""Cam C""]/captureWidth", -1))
        Finally
            RemoveFolder(folder)
        End Try
    End Sub

    <Fact>
    Public Sub MissingFileOrPathGivesTheDefaults()
        ' The folder is never made, so there is no file and every getter returns its default.
        Dim config As ConfigFile = LoadFresh(Guid.NewGuid().ToString("N"))
        Assert.Equal("None", config.GetString("steth/port", "None"))
        Assert.Equal(2000, config.GetInteger("video/minVideoBandwidth", 2000))
        Assert.True(config.GetBoolean("steth/FilterPresetX/LPFEnabled", True))
        ' A path with no element gives Nothing.
        Assert.Null(config.GetNode("steth/FilterPresetX"))
        config.SetString("video/device", "not a number")
        ' A value that doesn't parse as an integer gives the default, 7.
        Assert.Equal(7, config.GetInteger("video/device", 7))
    End Sub

End Class

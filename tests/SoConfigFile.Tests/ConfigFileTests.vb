Imports SoConfigFile

Public Class ConfigFileTests

    Private Shared ReadOnly CommonFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)

    ' The one shared instance is loaded anew from a file of each test's own.
    Private Shared Function LoadFresh(folder As String) As ConfigFile
        Dim config As ConfigFile = ConfigFile.Instance()
        config.LoadCommon("Vital Tests\" & folder, "configDoctor.xml")
        Return config
    End Function

    Private Shared Sub RemoveFolder(folder As String)
        Dim full As String = Path.Combine(CommonFolder, "Vital Tests", folder)
        If Directory.Exists(full) Then Directory.Delete(full, True)
        Dim parent As String = Path.GetDirectoryName(full)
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
            config.Save(Nothing)

            config = LoadFresh(folder)
            Assert.Equal("localhost", config.GetString("connection/hostAddress", ""))
            Assert.Equal(42, config.GetInteger("mainWindowPos/x", 0))
            Assert.True(config.GetBoolean("login/remember", False))
            Assert.Equal("localhost", config.GetNode("connection").Item("hostAddress").InnerText)
        Finally
            RemoveFolder(folder)
        End Try
    End Sub

    <Fact>
    Public Sub MissingFileOrPathGivesTheDefaults()
        Dim config As ConfigFile = LoadFresh(Guid.NewGuid().ToString("N"))
        Assert.Equal("None", config.GetString("steth/port", "None"))
        Assert.Equal(2000, config.GetInteger("video/minVideoBandwidth", 2000))
        Assert.True(config.GetBoolean("steth/FilterPresetX/LPFEnabled", True))
        Assert.Null(config.GetNode("steth/FilterPresetX"))
        config.SetString("video/device", "not a number")
        Assert.Equal(7, config.GetInteger("video/device", 7))
    End Sub

End Class

Imports System.ComponentModel
Imports System.Configuration.Install
Imports System.Diagnostics
Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports System.Security.AccessControl
Imports System.Security.Principal

''' <summary>
''' Installer custom action class; RunInstaller(True) lets the installer tooling find it. Install
''' registers an event log source, Commit does setup that needs the installed files, and Uninstall
''' removes the source again.
''' </summary>
<RunInstaller(True)> Public Class Installer1
    Inherits Installer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The log name and source name are shared by Install and Uninstall, so the source that is
    ''' created is the same one that is deleted.
    ''' </summary>
    Const sLog As String = "Application"
    Const sSource As String = "QuaviRio"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The Finally block makes sure base disposal runs even if disposing the container
            ' throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New Container
    End Sub 'InitializeComponent

    Public Sub New()
        MyBase.New()
        'This call is required by the Designer.
        InitializeComponent()

        'Add initialization code after the call to InitializeComponent
    End Sub 'New

    Public Overrides Sub Install(ByVal stateSaver As IDictionary)
        MyBase.Install(stateSaver)
        ' CreateEventSource throws if the source already exists, so the check lets a repeat
        ' install go through.
        If Not (EventLog.SourceExists(sSource)) Then
            EventLog.CreateEventSource(sSource, sLog)
        End If
    End Sub

    Public Overrides Sub Commit(ByVal savedState As IDictionary)
        MyBase.Commit(savedState)

        ' If the installer does not pass InstallDir, every Commit step is skipped without an
        ' error.
        If Context.Parameters.ContainsKey("InstallDir") Then
            Dim installDir As String = Context.Parameters("InstallDir")
            Dim ocxPath = Path.Combine(installDir, "vcprox.ocx")

            Trace.WriteLine("registering ocx at """ & ocxPath & """")
            ' The /s switch makes regsvr32 silent, and /i passes the quoted string to the
            ' control's install routine. Process.Start does not wait, and the exit code is never
            ' read, so registration may still be running while the steps below execute.
            Process.Start("regsvr32.exe", "/s """ & ocxPath & """ ""/i:Jane Doe / Northwind Care Ltd.|LICENSE-KEY-PLACEHOLDER""")

            MoveLicenseFileToProgramData(installDir)
            MoveDefaultConfigToProgramData(installDir)
            SetPermissions(installDir)
        End If
    End Sub

    Sub SetPermissions(ByVal installDir As String)
        ' Loads the helper assembly from the install folder and calls SetPermissions with no
        ' target and no arguments. That only works if the method is Shared and takes no
        ' parameters.
        Dim assembly = Reflection.Assembly.LoadFile(Path.Combine(installDir, "SOPSetPermissions.dll"))
        Dim type = assembly.GetType("SOPSetPermissions.FolderPermissionSetter")
        Dim method As MethodInfo = type.GetMethod("SetPermissions")
        method.Invoke(Nothing, Nothing)
    End Sub

    Sub MoveDefaultConfigToProgramData(ByVal installDir As String)
        'move configDoctor.xml file to program data
        Dim programDataPath As String
        programDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), Path.Combine("Second Opinion", "Vital Doctor"))
        If Directory.Exists(programDataPath) = False Then
            Directory.CreateDirectory(programDataPath)
        End If

        Dim programDataConfigPath = Path.Combine(programDataPath, "configDoctor.xml")
        Dim defaultConfigPath = Path.Combine(installDir, "DefaultConfigDoctor.xml")
        ' An existing config is left untouched, so a reinstall keeps the user's edits. Permissions
        ' are only set on a freshly copied file.
        If File.Exists(programDataConfigPath) = False Then
            File.Copy(defaultConfigPath, programDataConfigPath)
            SetFilePermissionToEveryone(Path.Combine(programDataPath, "configDoctor.xml"))
        End If
    End Sub

    Sub MoveLicenseFileToProgramData(ByVal installDir As String)
        'move license file to program data
        Dim pProgramDataPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), Path.Combine("Northwind Medical", "Vital Doctor"))
        If Directory.Exists(pProgramDataPath) = False Then
            Directory.CreateDirectory(pProgramDataPath)
        End If
        Dim sLicenseFilePath = Path.Combine(pProgramDataPath, "QuaviRio.lfs")
        Dim sInstallLicenseFilePath = Path.Combine(installDir, "QuaviRio.lfs")

        ' Same rule as the config: an existing license file is never overwritten.
        If File.Exists(sLicenseFilePath) = False Then
            File.Copy(sInstallLicenseFilePath, sLicenseFilePath)
            SetFilePermissionToEveryone(sLicenseFilePath)
        End If
        Dim oLicenseFile = New myLFLib.LF()
        ' The link is made against the copy in the install folder, not the one in ProgramData; a
        ' trailing backslash is added to the folder. SetDemo runs only when the call returns True.
        If oLicenseFile.EstablishQuaviRioLink(installDir & "\", "QuaviRio.lfs") Then
            oLicenseFile.SetDemo()
        End If
    End Sub

    Sub SetFilePermissionToEveryone(ByVal filePath As String)
        'set file permissions 
        Dim oFileSecurity As New FileSecurity
        ' WorldSid is the Everyone group.
        Dim oFileSystemAccessRule = _
           New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), _
           FileSystemRights.FullControl, AccessControlType.Allow)
        oFileSecurity.AddAccessRule(CType(oFileSystemAccessRule, FileSystemAccessRule))
        ' Turns off inheritance and drops inherited rules. The single Everyone full-control rule
        ' then becomes the file's whole access list.
        oFileSecurity.SetAccessRuleProtection(True, False)
        File.SetAccessControl(filePath, oFileSecurity)
    End Sub

    Public Overrides Sub Uninstall(ByVal savedState As IDictionary)
        MyBase.Uninstall(savedState)
        ' Mirrors Install: the source is only deleted if it exists, so uninstalling twice does not
        ' throw.
        If EventLog.SourceExists(sSource) Then
            EventLog.DeleteEventSource(sSource)
        End If
    End Sub

End Class

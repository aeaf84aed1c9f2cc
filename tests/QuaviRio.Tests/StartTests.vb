Imports System.Reflection
Imports QuaviRio

''' <summary>
''' The program's start behind the licence check: a trial licence file of the licence stand-in is
''' placed where the program looks for it (and removed after), the licence dialog is cancelled, and
''' the main window must open with its toolbar and the Patients window, save its position on close
''' and restore it on the next start. The settings file is put back as it was.
''' </summary>
<Collection("Program")>
Public Class StartTests
    Private Shared ReadOnly CommonData As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
    Private Shared ReadOnly LicenceFile As String = Path.Combine(CommonData, "Northwind Medical", "Vital Doctor", "QuaviRio.lfs")
    Private Shared ReadOnly SettingsFile As String = Path.Combine(CommonData, "Second Opinion", "Vital Doctor", "configDoctor.xml")

    <Fact>
    Public Sub TrialStartOpensMainWindowAndKeepsItsPosition()
        ' The program names its licence folder with a trailing backslash: under Mono the tests run
        ' with MONO_IOMAP=all, as the program does.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Assert.Equal("all", Environment.GetEnvironmentVariable("MONO_IOMAP"))

        Dim made As New List(Of String)
        For Each dir As String In {Path.GetDirectoryName(Path.GetDirectoryName(LicenceFile)), Path.GetDirectoryName(LicenceFile)}
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir) : made.Insert(0, dir)
        Next
        Dim ownLicence As Boolean = Not File.Exists(LicenceFile)
        If ownLicence Then File.WriteAllText(LicenceFile, "")
        Dim oldSettings() As Byte = If(File.Exists(SettingsFile), File.ReadAllBytes(SettingsFile), Nothing)

        Dim licenceText As String = Nothing, sessionCode As String = Nothing
        Dim failure As Exception = Nothing
        Dim first, second As System.Drawing.Rectangle
        Dim patientsShown As Boolean, toolbarButtons As Integer
        Try
            Dim ui As New Threading.Thread(CType(
                Sub()
                    Try
                        ' Cancels the licence dialog, as a trial user does.
                        Dim closer As New Timer With {.Interval = 100}
                        AddHandler closer.Tick,
                            Sub()
                                For Each lic As frmLicense In Application.OpenForms.OfType(Of frmLicense).ToList()
                                    licenceText = lic.lblLicenseInfo.Text
                                    sessionCode = lic.txtSessionCode.Text
                                    lic.btnCancel.PerformClick()
                                Next
                            End Sub
                        closer.Start()

                        Dim mdi As New frmMDI
                        mdi.Show()
                        Activate(mdi)
                        patientsShown = frm_Conlist IsNot Nothing AndAlso frm_Conlist.Visible AndAlso frm_Conlist.MdiParent Is mdi
                        toolbarButtons = mdi.tsMain.Items.Count
                        mdi.SetBounds(40, 30, 700, 500)
                        first = mdi.Bounds
                        mdi.Close()
                        Pump()

                        ' A new start begins with the module's state fresh.
                        frm_Conlist = Nothing
                        frMdi = Nothing
                        Dim again As New frmMDI
                        again.Show()
                        Activate(again)
                        second = again.Bounds
                        again.Close()
                        Pump()
                        closer.Stop()
                    Catch ex As Exception
                        failure = ex
                    End Try
                End Sub, Threading.ThreadStart))
            ui.SetApartmentState(Threading.ApartmentState.STA)
            ui.Start()
            Assert.True(ui.Join(TimeSpan.FromMinutes(2)), "the start did not finish")
            If failure IsNot Nothing Then Throw New Exception("start failed", failure)

            Assert.Equal("14 Days left on DEMO", licenceText)
            Assert.False(String.IsNullOrEmpty(sessionCode))
            Assert.True(patientsShown, "the Patients window did not open in the main window")
            Assert.Equal(4, toolbarButtons)
            Assert.Equal(first, second)
        Finally
            If oldSettings IsNot Nothing Then
                File.WriteAllBytes(SettingsFile, oldSettings)
            ElseIf File.Exists(SettingsFile) Then
                File.Delete(SettingsFile)
                For Each dir As String In {Path.GetDirectoryName(SettingsFile), Path.GetDirectoryName(Path.GetDirectoryName(SettingsFile))}
                    If Directory.Exists(dir) AndAlso Not Directory.EnumerateFileSystemEntries(dir).Any() Then Directory.Delete(dir)
                Next
            End If
            If ownLicence Then File.Delete(LicenceFile)
            For Each dir As String In made
                Directory.Delete(dir)
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Lets the shown window settle, then raises the activation the desktop gives a newly shown
    ''' window (Xvfb has no window manager to do it).
    ''' </summary>
    Private Shared Sub Activate(ByVal frm As Form)
        Pump()
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {EventArgs.Empty})
        Pump()
    End Sub

    Private Shared Sub Pump()
        Dim until As Date = Date.Now.AddMilliseconds(500)
        Do While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub
End Class

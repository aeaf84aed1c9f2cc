Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' The doctor's program as the tests run it: its own start (the main window frmMDI, created as
''' My.Forms.frmMDI, behind the licence check in trial, and shown, which runs MainAppl and opens the
''' Patients window) on one UI thread, with its settings in a temporary folder. A "user" answers
''' the dialogs: the licence dialog is cancelled (trial), message boxes are closed, and the login
''' dialog is filled by the test's answer or cancelled; the texts they showed are kept in Shown.
''' </summary>
Public NotInheritable Class ProgramFixture
    Implements IDisposable

    Private Const Any As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
    Private Shared ReadOnly MainModule As Type = GetType(QuaviRio.frmMDI).Assembly.GetType("QuaviRio.mdlMain")

    Private ReadOnly _UiThread As Thread
    Private ReadOnly _Started As New ManualResetEvent(False)
    Private _Ui As Form
    Private _StartError As Exception
    Private ReadOnly _SettingsFolder As String = Path.Combine(Path.GetTempPath(), "QuaviRio.Server.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly _LicenceFile As String
    Private ReadOnly _MadeLicenceFile As Boolean
    Private ReadOnly _ProgramSettings As String
    Private ReadOnly _ProgramSettingsBefore As Byte()

    ''' <summary>What the dialogs showed, in order: "Login: " and the login dialog's message, or a message box's text.</summary>
    Public ReadOnly Shown As New List(Of String)
    ''' <summary>The next answer to the login dialog; Nothing cancels it.</summary>
    Public LoginAnswer As Action(Of QuaviRio.frmLogin)
    Private ReadOnly _Answered As New HashSet(Of Form)

    Public Sub New()
        Dim common As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        ' The licence stand-in's file (an empty file is one), as a try places it; the stand-in
        ' never authorizes, so the program runs in trial.
        _LicenceFile = Path.Combine(common, "Northwind Medical", "Vital Doctor", "QuaviRio.lfs")
        If Not File.Exists(_LicenceFile) Then
            Directory.CreateDirectory(Path.GetDirectoryName(_LicenceFile))
            File.WriteAllText(_LicenceFile, "")
            _MadeLicenceFile = True
        End If
        ' frmMDI.New loads the machine's settings file; the tests move to their own folder at once,
        ' and put the machine's file back as it was at the end.
        _ProgramSettings = Path.Combine(common, "Second Opinion", "Vital Doctor", "configDoctor.xml")
        If File.Exists(_ProgramSettings) Then _ProgramSettingsBefore = File.ReadAllBytes(_ProgramSettings)

        _UiThread = New Thread(AddressOf UiThread)
        _UiThread.SetApartmentState(ApartmentState.STA)
        _UiThread.IsBackground = True
        _UiThread.Start()
        _Started.WaitOne()
        If _StartError IsNot Nothing Then Throw New InvalidOperationException("The program did not start", _StartError)
        If Not WaitFor(Function() OnUi(Function() Reach(Nothing, "frm_Conlist") IsNot Nothing)) Then Throw New InvalidOperationException("The Patients window did not open")
    End Sub

    Private Sub UiThread()
        Try
            _Ui = New Form()
            Dim handle As IntPtr = _Ui.Handle
            Dim user As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler user.Tick, AddressOf AnswerDialogs
            user.Start()

            Dim forms As Object = GetType(QuaviRio.frmMDI).Assembly.GetType("QuaviRio.My.MyProject").GetProperty("Forms", Any).GetValue(Nothing)
            Dim mdi As Form = CType(forms.GetType().GetProperty("frmMDI").GetValue(forms), Form)
            SoConfigFile.ConfigFile.Instance().LoadCommon(_SettingsFolder, "configDoctor.xml")
            mdi.Show()
            ' Activation opens the Patients window; with no window manager under Xvfb the main
            ' window is not activated by showing it.
            CallReach(mdi, "OnActivated", EventArgs.Empty)
        Catch ex As Exception
            _StartError = ex
        End Try
        _Started.Set()
        Application.Run()
    End Sub

    ' The user: answers every dialog open in the program, on whichever thread shows it.
    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim answer As Action = Nothing
            If TypeOf dialog Is QuaviRio.frmLicense AndAlso dialog.Visible Then
                answer = Sub() dialog.DialogResult = DialogResult.Cancel
            ElseIf TypeOf dialog Is QuaviRio.frmLogin AndAlso dialog.Visible AndAlso Not _Answered.Contains(dialog) Then
                Dim login As QuaviRio.frmLogin = CType(dialog, QuaviRio.frmLogin)
                SyncLock Shown
                    Shown.Add("Login: " & CType(Reach(login, "lblMsg"), Label).Text)
                End SyncLock
                Dim fill As Action(Of QuaviRio.frmLogin) = LoginAnswer
                LoginAnswer = Nothing
                If fill Is Nothing Then
                    answer = Sub() login.DialogResult = DialogResult.Cancel
                Else
                    answer = Sub() fill(login)
                End If
            ElseIf dialog.GetType().Name = "MessageBoxForm" AndAlso dialog.Visible AndAlso Not _Answered.Contains(dialog) Then
                SyncLock Shown
                    Shown.Add(CStr(If(dialog.GetType().GetField("msgbox_text", Any)?.GetValue(dialog), dialog.Text)))
                End SyncLock
                answer = Sub() dialog.Close()
            End If
            If answer IsNot Nothing AndAlso _Answered.Add(dialog) Then dialog.BeginInvoke(answer)
        Next
    End Sub

    ''' <summary>Runs f on the program's UI thread.</summary>
    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Return CType(_Ui.Invoke(f), T)
    End Function

    Public Sub OnUi(ByVal a As Action)
        _Ui.Invoke(a)
    End Sub

    ''' <summary>Whether a dialog showed text (a part of it) within 20 s.</summary>
    Public Function WasShown(ByVal text As String) As Boolean
        Return WaitFor(Function()
                           SyncLock Shown
                               Return Shown.Any(Function(s) s.Contains(text))
                           End SyncLock
                       End Function)
    End Function

    ''' <summary>Waits up to 20 s for condition.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim timer As Stopwatch = Stopwatch.StartNew()
        Do
            If condition() Then Return True
            Thread.Sleep(50)
        Loop While timer.ElapsedMilliseconds < 20000
        Return condition()
    End Function

    ''' <summary>
    ''' A field or property of the program (of mdlMain when target is Nothing), whatever its access:
    ''' the program's module and its forms' controls are Friend.
    ''' </summary>
    Public Shared Function Reach(ByVal target As Object, ByVal name As String) As Object
        Dim t As Type = If(target Is Nothing, MainModule, target.GetType())
        Do While t IsNot Nothing
            Dim field As FieldInfo = t.GetField(name, Any)
            If field IsNot Nothing Then Return field.GetValue(target)
            Dim prop As PropertyInfo = t.GetProperty(name, Any)
            If prop IsNot Nothing Then Return prop.GetValue(target)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Function

    Public Shared Sub SetReach(ByVal target As Object, ByVal name As String, ByVal value As Object)
        Dim t As Type = If(target Is Nothing, MainModule, target.GetType())
        Do While t IsNot Nothing
            Dim field As FieldInfo = t.GetField(name, Any)
            If field IsNot Nothing Then field.SetValue(target, value) : Return
            Dim prop As PropertyInfo = t.GetProperty(name, Any)
            If prop IsNot Nothing Then prop.SetValue(target, value) : Return
            t = t.BaseType
        Loop
        Throw New MissingMemberException(name)
    End Sub

    ''' <summary>Calls a method of the program (of mdlMain when target is Nothing), whatever its access.</summary>
    Public Shared Function CallReach(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim t As Type = If(target Is Nothing, MainModule, target.GetType())
        Dim method As MethodInfo = t.GetMethods(Any).First(Function(m) m.Name = name AndAlso m.GetParameters().Length = args.Length)
        Return method.Invoke(target, args)
    End Function

    ''' <summary>The Patients window's rows: key and shown name.</summary>
    Public Function PatientRows() As String()
        Return OnUi(Function()
                        Dim list As ListView = CType(Reach(Reach(Nothing, "frm_Conlist"), "lvPatients"), ListView)
                        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Name & " " & i.Text).ToArray()
                    End Function)
    End Function

    ''' <summary>Ends the connection to the comm server, as the program does on its own Disconnect.</summary>
    Public Sub Disconnect()
        OnUi(Sub() CallReach(Nothing, "Disconnect", ""))
        WaitFor(Function() OnUi(Function() Reach(Nothing, "Net_Client") Is Nothing))
        SyncLock Shown
            Shown.Clear()
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            OnUi(Sub()
                     Dim client As Object = Reach(Nothing, "Net_Client")
                     If client IsNot Nothing Then CType(client, SONetClient.NetClient).Dispose()
                     Application.ExitThread()
                 End Sub)
        Catch ex As Exception
        End Try
        _UiThread.Join(5000)
        If _MadeLicenceFile Then
            File.Delete(_LicenceFile)
            RemoveIfEmpty(Path.GetDirectoryName(_LicenceFile))
        End If
        If _ProgramSettingsBefore IsNot Nothing Then
            File.WriteAllBytes(_ProgramSettings, _ProgramSettingsBefore)
        ElseIf File.Exists(_ProgramSettings) Then
            File.Delete(_ProgramSettings)
            RemoveIfEmpty(Path.GetDirectoryName(_ProgramSettings))
        End If
        If Directory.Exists(_SettingsFolder) Then Directory.Delete(_SettingsFolder, True)
    End Sub

    ' Removes a folder and its parent when the tests left them empty.
    Private Shared Sub RemoveIfEmpty(folder As String)
        For Each dir As String In {folder, Path.GetDirectoryName(folder)}
            If Directory.Exists(dir) AndAlso Not Directory.EnumerateFileSystemEntries(dir).Any() Then Directory.Delete(dir)
        Next
    End Sub

End Class

<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

' Main MDI window that hosts the app's child forms and its toolbar and status bar. The constructor
' loads the shared configuration and checks the license before the form is shown. Load restores
' the saved window geometry, runs MainAppl and publishes the form through frMdi; closing saves
' that geometry again and shuts the connections down. It works with other code through module
' globals such as Net_Client, LoginType, g_User and gvar_Quit. UpdateButtons, UpdateTitle and
' SetToolStripStatus may be called from any thread and re-post themselves to the UI thread when
' needed.
Imports QuaviRio.mdlMain
Public Class frmMDI

    ''' <summary>
    ''' Each of these delegates matches one thread-safe method, so that method can pass itself to
    ''' BeginInvoke and run again on the UI thread.
    ''' </summary>
    Private Delegate Sub dlgSetToolStripStatus(ByVal msg As String)

    Private Delegate Sub dlgUpdateButtons()

    Private Delegate Sub dlgUpdateTitle()

    Public Property Logged() As Boolean
        Get

        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then

            End If
        End Set
    End Property

    Dim newThread As Threading.Thread = Nothing


    Public Sub New()

        MyBase.New()

        Try


            ' This call is required by the Windows Form Designer.
            InitializeComponent()


            ' Read in and cache the configuration file
            Dim configFile As SoConfigFile.ConfigFile = SoConfigFile.ConfigFile.Instance
            ' The configuration singleton is loaded here, before the license check, because Load
            ' and Closing later read and write the mainPos keys on this same instance.
            configFile.LoadCommon("Second Opinion\Vital Doctor", "configDoctor.xml")

            ' Check for a license
            If checkLicense(Me) = False Then

                ' Not licensed so don't do anything
                End

            End If


        Catch ex As Exception

            ' Create the message
            Dim sb As System.Text.StringBuilder
            ' The message is the fixed text, a blank line, the exception message and, when there
            ' is one, the full text of the inner exception.
            sb = New System.Text.StringBuilder
            sb.Append("Unable to start application. ")
            sb.Append(ControlChars.CrLf)
            sb.Append(ControlChars.CrLf)
            sb.Append(ex.Message)
            sb.Append(ControlChars.CrLf)
            sb.Append(ControlChars.CrLf)
            If ex.InnerException IsNot Nothing Then
                sb.Append("Error details:")
                sb.Append(ControlChars.CrLf)
                sb.Append(ControlChars.CrLf)
                sb.Append(ex.InnerException.ToString)
            End If
            MsgBox(sb.ToString, MsgBoxStyle.Critical, "Second Opinion Vital Doctor")

            ' Throw
            Throw

        End Try

    End Sub

    Private Sub frmMDI_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ' Activated fires every time the window gets focus, and this check means the connection
        ' list child is created and shown only once.
        If Not frm_Conlist Is Nothing Then Exit Sub
        frm_Conlist = New frmConnection
        frm_Conlist.MdiParent = Me
        frm_Conlist.Show()


    End Sub
    Private Sub frmMDI_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub frmMDI_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Rendering is stopped before the quit flag is set and the client is disconnected. An
            ' error here is only reported and does not cancel the close.
            If Not frVitalD Is Nothing Then
                frVitalD.StopDxRenderAndDisconnect()
            End If
            gvar_Quit = True
            If Not Net_Client Is Nothing Then Net_Client.Disconnect()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Second Opinion Vital Doctor")
        End Try

    End Sub

    Private Sub frmMDI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            Call updateDocManButton(Me)

            TSBVidSet.Image = My.Resources.HealthResource.configure_normal


            TSBLogo.Visible = False : TSBLogo.Visible = True
            TSBLogo.Image = My.Resources.HealthResource.MivoZo

            System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False

            ' Read in and cache the configuration file
            Dim configFile As Object = SoConfigFile.ConfigFile.Instance

            ' Retrieve main window properties
            Dim windState As FormWindowState = configFile.GetInteger("mainPos/state", Me.WindowState)
            If windState = FormWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            End If

            ' Each key falls back to the current value, so on a first run with no saved position
            ' the designer geometry stays.
            Me.Left = configFile.GetInteger("mainPos/x", Me.Left)
            Me.Top = configFile.GetInteger("mainPos/y", Me.Top)
            Me.Width = configFile.GetInteger("mainPos/width", Me.Width)
            Me.Height = configFile.GetInteger("mainPos/height", Me.Height)


            Call MainAppl()

            ' frMdi is set only after MainAppl returns. The two update calls that follow run on
            ' the UI thread, so they take their direct branch.
            frMdi = Me
            UpdateButtons()
            UpdateTitle()


        Catch ex As Exception
            ' Any failure skips the remaining steps, but the form still opens.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Second Opinion Vital Doctor")
            Exit Sub
        End Try

    End Sub

    Private Sub frmMDI_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        gvar_Quit = True

        ' Save configuration info
        Dim configFile As SoConfigFile.ConfigFile = SoConfigFile.ConfigFile.Instance

        ' When the window is maximized or minimized, RestoreBounds holds its normal rectangle, so
        ' the saved size can be restored. A minimized window is saved as Normal, so the app never
        ' starts minimized.
        If Me.WindowState = FormWindowState.Normal Then
            configFile.SetInteger("mainPos/x", Me.Left)
            configFile.SetInteger("mainPos/y", Me.Top)
            configFile.SetInteger("mainPos/width", Me.Width)
            configFile.SetInteger("mainPos/height", Me.Height)
            configFile.SetInteger("mainPos/state", FormWindowState.Normal)
        Else
            configFile.SetInteger("mainPos/x", Me.RestoreBounds.Left)
            configFile.SetInteger("mainPos/y", Me.RestoreBounds.Top)
            configFile.SetInteger("mainPos/width", Me.RestoreBounds.Width)
            configFile.SetInteger("mainPos/height", Me.RestoreBounds.Height)
            If Me.WindowState = FormWindowState.Maximized Then
                configFile.SetInteger("mainPos/state", FormWindowState.Maximized)
            Else
                configFile.SetInteger("mainPos/state", FormWindowState.Normal)
            End If
        End If

        ' Save to disk
        configFile.Save()
        ' This assumes frm_Conlist was already created by the Activated handler.
        frm_Conlist.DisconnectPatientWindows()

        'Close all open windows
        Me.Dispose()

    End Sub
    Private Sub tsbConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbConnect.Click

        ' The button only posts a LOGIN message. UpdateButtons later switches its icon and tooltip
        ' between Connect and Disconnect.
        AddMessage("LOGIN")

    End Sub

    Private Sub TSBManager_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBManager.Click

        ' Any LoginType other than these two does nothing.
        If LoginType = "Professional" Then
            OpenManager()
        ElseIf LoginType = "Enterprise" Then
            OpenEnterprise()
        End If

    End Sub

    Private Sub TSBVidSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TSBVidSet.Click
        Try

            ' The video, audio and stethoscope setup run one after another, so an exception in one
            ' skips the ones after it.
            Dim vConf As New DorlaVik.VideoConference
            vConf.ShowConfiguration(DorlaVik.VideoConference.ConfigurationModes.Wizard)

            Dim tConf As New SoAudioConf.Conference
            tConf.Wizard()
            tConf.Dispose()

            Dim steth As New SoSteth.SoSteth
            steth.ShowConfiguration()


        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Second Opinion Vital Doctor")
        End Try
    End Sub

    Private Sub frmMDI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F5 refreshes the connection list's folders and marks the key as handled.
        If e.KeyValue = Keys.F5 Then
            frm_Conlist.RefreshFolders()
            e.Handled = True

        End If

    End Sub

    ''' <summary>
    ''' Preforms a thread safe update of the connect, and manager buttons
    ''' </summary>
    Public Sub UpdateButtons()
        ' When called off the UI thread, it queues itself with BeginInvoke and returns at once.
        ' The queued call then runs the Else branch on the UI thread.
        If Me.InvokeRequired = True Then
            Dim d As New dlgUpdateButtons(AddressOf UpdateButtons)
            Me.BeginInvoke(d)
        Else
            If Not Net_Client Is Nothing AndAlso Net_Client.IsConnected Then
                tsbConnect.Image = My.Resources.HealthResource.serverdisconnect_normal
                tsbConnect.Enabled = True
                tsbConnect.ToolTipText = "Disconnect"
            Else
                tsbConnect.Image = My.Resources.HealthResource.serverconnect_normal
                tsbConnect.Enabled = True
                tsbConnect.ToolTipText = "Connect"

            End If


            Dim toolTip As Object = ""
            ' The manager button is enabled only when g_User and g_Password are both set.
            TSBManager.Enabled = Not (g_User Is Nothing OrElse g_Password Is Nothing)
            If LoginType = "Professional" Then
                toolTip = "Launch Second Opinion Document Manager"
            ElseIf LoginType = "Enterprise" Then
                toolTip = "Launch Second Opinion Enterprise"
            End If
            If TSBManager.Enabled Then
                TSBManager.Text = toolTip
            Else
                ' For example, a Professional login with no stored credentials shows the Document
                ' Manager text with the disabled note appended. An unknown LoginType leaves only
                ' that note.
                TSBManager.Text = toolTip + " (disabled until you first connect to Central Server)"
            End If

        End If

    End Sub
    Private Sub TestUIException()
        Throw New ArgumentException("The parameter was invalid")

    End Sub

    Private Sub TestNonUIException()

        ' This starts a background thread whose body throws, so the exception is raised off the UI
        ' thread.
        Dim del As Threading.ThreadStart = AddressOf newThread_Execute
        newThread = New Threading.Thread(del)
        newThread.Start()
    End Sub

    Public Sub newThread_Execute()
        Throw New Exception("The method or operation is not implemented.")
    End Sub


    Public Sub SetToolStripStatus(ByVal msg As String)
        ' This method is to do a thread safe update to the status bar at the bottom...
        ' Example call is ...
        ' if not frmMdi is nothing then frmMdi.SetToolStripStatus("here is my message")
        If Me.InvokeRequired = True Then
            Dim d As New dlgSetToolStripStatus(AddressOf SetToolStripStatus)
            ' BeginInvoke takes the message inside an object array and passes it back as the msg
            ' argument.
            Me.BeginInvoke(d, New Object() {msg})
        Else
            tsslStaus.Text = msg


        End If
    End Sub

    ''' <summary>
    ''' Preforms a thread safe update to the the window title
    ''' </summary>
    Public Sub UpdateTitle()

        If Me.InvokeRequired = True Then
            Dim d As New dlgUpdateTitle(AddressOf UpdateTitle)
            Me.BeginInvoke(d)
        Else
            ' The site name and id appear in the title only while Net_Client reports a connection.
            If Not Net_Client Is Nothing AndAlso Net_Client.IsConnected Then
                Me.Text = "Second Opinion Vital Doctor - " & mdlMain.GetSiteNameAndId()
            Else
                Me.Text = "Second Opinion Vital Doctor"
            End If
        End If

    End Sub

End Class

''' <summary>
''' Holds the application-wide state and startup logic for a doctor-side client of a central server.
''' It reads saved connection settings, launches the update agent, checks the license and logs in
''' over a network client. Server commands arrive in Net_Client_ReceivedCommand, which handles some
''' at once (PING, ECG stream chunks, stethoscope traffic) and posts the rest into the shared
''' Messages list. MessageLoop runs every 50 ms on a Windows Forms timer started in MainAppl; on
''' each tick it takes one message and applies it to the patient list form, the folder and
''' connection dictionaries or the vital limits. Connection and folder lists arrive as
''' START/item/STOP runs of commands, which are buffered and then reconciled as a whole. MainAppl
''' has to run before any login, because the timer and Crypt only exist after it.
''' </summary>
Module mdlMain
    ''' <summary>
    ''' Used as the caption for most message boxes raised in this module.
    ''' </summary>
    Public Const ApplicationTitle As String = "Northwind Medical Vital Doctor"
    ''' <summary>
    ''' Lookup alphabet for GetNewVisibleId. A 1-based position (month 1-12, day 1-31) picks one
    ''' character, so month 12 gives "B" and day 31 gives "U".
    ''' </summary>
    Const CompNum As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public Const WM_USER As Integer = &H400
    Public Const WM_PAINT As Integer = &HF
    Public Const WM_CLOSE As Integer = &H10
    Public gvar_Quit As Boolean                                                                 'Determines if application should quit

    ''' <summary>
    ''' Patient connection list form. MessageLoop, OpenEnterprise and OpenManager read its
    ''' lvPatients selection, so it has to be assigned before any of those run.
    ''' </summary>
    Public frm_Conlist As frmConnection
    Public frVid As frmVidConf
    Public frAud As frmAudConf

    'Document Manager application variables
    Public g_ManagerApplication As Object
    Public g_ManagerEvents As Object
    Public g_ConListTread As Threading.Thread
    ''' <summary>
    ''' Credentials are copied here from the login fields when the socket connects. OpenManager
    ''' passes them on, and WRONGUSER and the Disconnected handler reset them to empty strings.
    ''' </summary>
    Public g_User As String
    Public g_Password As String

    'My Site info
    Public SiteID As String
    Public SiteName As String
    Public lastConnectedKey As String
    'License file handle
    Public LFFile As New myLFLib.LF

    'Connection to Proserver
    Public Net_Client As SONetClient.NetClient
    ''' <summary>
    ''' Connection settings are loaded from the config file in MainAppl and changed by the login
    ''' dialog. They are written back when the server confirms a login.
    ''' </summary>
    Public HOST_ADDRESS As String
    ''' <summary>
    ''' Holds either "Professional" or "Enterprise". Many branches test these exact strings, and any
    ''' other value skips both.
    ''' </summary>
    Public LoginType As String
    Public WEB_ADDRESS As String
    Public LoginView As String
    Public DOCTOR_ID As String
    Public enterpriseDOCTOR_ID As String
    Public enterprisepassword As String
    Public rememberMe As Boolean
    ''' <summary>
    ''' Kept in the config file, encrypted, only when rememberMe is set. After MainAppl decrypts it,
    ''' the plain value is held here.
    ''' </summary>
    Public proPassword As String

    ''' <summary>
    ''' Late-bound encryption object created in MainAppl. Both decrypting saved passwords at startup
    ''' and encrypting them after a login go through it.
    ''' </summary>
    Public Crypt

    Public frMdi As frmMDI
    Public frVitalD As frmVitalD
    ''' <summary>
    ''' Taken from the CONID element of the LOGGED reply and sent as the data of STARTDOWNLOAD.
    ''' </summary>
    Public MyConID As String ' Set by server, but could be different from ours, so we will need a separate variable for that

    ' Keeps the vital limits for this user
    Public Vital_Limits As New VitalLimits

    'Keeps the folder information for this doctor.  Only obtained when logged in to enterprise.
    Public Folders As New Dictionary(Of String, FolderInfo)

#Region "Events"
    ''' <summary>
    ''' Raised at the end of each FLDLIST message, after Folders has been added to, updated and
    ''' pruned. Handlers run inside MessageLoop on the UI thread.
    ''' </summary>
    Public Event FolderListChanged()
#End Region

    ' Keeps all visible connections for this doctor
    Public Connections As New Dictionary(Of String, ConnectionInfo)

    'Keeps all stethoscope functions
    Public Stethoscope As New SoSteth.SoSteth()

    'Keeps messages sent between the windows and threads
    Public Messages As New ArrayList

    Public VitalColl As New Hashtable

    Private Const _Tls12 As System.Security.Authentication.SslProtocols = System.Security.Authentication.SslProtocols.Tls12
    Private Const Tls12 As System.Net.SecurityProtocolType = System.Net.SecurityProtocolType.Tls12
    '
    Public GraphQ As New Queue(Of Byte())
    ''' <summary>
    ''' Lock object for GraphQ. ECGSTREAM enqueues and clears the queue under this lock, so any
    ''' reader of the queue has to take the same lock.
    ''' </summary>
    Public GraphQLock As New Object
    '
    Public READ_BUFFER_SIZE As Short = 1024
    ''' <summary>
    ''' Declared as String, so the numeric literal is stored as the text "5555" and then passed to
    ''' Connect as the port.
    ''' </summary>
    Public HOST_PORT As String = 5555

    ''' <summary>
    ''' Collects raw folder XML strings between FLDLISTSTART and FLDLISTSTOP. Each start makes a new
    ''' list, so a list already handed to MessageLoop is not added to by a later run that begins
    ''' with FLDLISTSTART.
    ''' </summary>
    Private _UpdatedFolders As New List(Of String)
    ''' <summary>
    ''' Same role as _UpdatedFolders, for the connection list between CONLISTSTART and CONLISTSTOP.
    ''' </summary>
    Private _UpdatedConnections As New List(Of String)

    ''' <summary>
    ''' Cache of "SiteName_SiteId" strings the logged-in doctor may see. Every LOGIN message empties
    ''' it, and DocHasAccessToConnectedSite fills it when first needed.
    ''' </summary>
    Private currentUserSitesList As New List(Of String)

    ''' <summary>
    ''' Every ampersand becomes a plus sign before parsing, so a bare &amp; no longer stops LoadXml,
    ''' and an escaped one such as &amp;amp; is read as the literal text "+amp;". sXML is ByVal, so
    ''' the caller's string is unchanged.
    ''' </summary>
    Public Sub loadAnXMLSafely(ByRef dx As Xml.XmlDocument, sXML As String)

        sXML = sXML.Replace("&", "+")
        dx.LoadXml(sXML)

    End Sub

    ''' <summary>
    ''' Points the CodecsPath, STILLS and UPLOADPATH elements of Config.xml at the install folder,
    ''' its Stills subfolder and its Data subfolder, then saves the file. Absent elements are left
    ''' alone. A missing SETUP root raises an error that MainAppl's handler reports.
    ''' </summary>
    Public Sub UpdateConfig()

        Dim dXml As New Xml.XmlDocument
        Dim root As Xml.XmlNode
        Dim eNODE As Xml.XmlElement
        Dim sFname As String

        sFname = Application.StartupPath & "\Config.xml"
        ' Without a config file next to the executable there is nothing to rewrite, and startup
        ' continues.
        If Not IO.File.Exists(sFname) Then Exit Sub

        dXml.Load(sFname)
        root = dXml.SelectSingleNode("SETUP")
        eNODE = root.Item("CodecsPath")
        If eNODE IsNot Nothing Then
            eNODE.InnerText = Application.StartupPath
        End If
        eNODE = root.Item("STILLS")
        If eNODE IsNot Nothing Then
            eNODE.InnerText = Application.StartupPath & "\Stills"
        End If
        eNODE = root.Item("UPLOADPATH")
        If eNODE IsNot Nothing Then
            eNODE.InnerText = Application.StartupPath & "\Data"
        End If

        dXml.Save(Application.StartupPath & "\Config.xml")

    End Sub

    ''' <summary>
    ''' Startup sequence. Crypt is created first, because saved passwords are decrypted here and a
    ''' later LOGGED reply encrypts them. The timer starts last, after which MessageLoop drains
    ''' Messages. Any failure in config reading or UpdateConfig shows the exception text and skips
    ''' the remaining steps, including the timer.
    ''' </summary>
    Public Sub MainAppl()

        Try
            'Create the DES Encryption/Decription Class
            ' force tls 1.2 security...
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            Crypt = New S3DSEncDec.S3DS

            ' Defaults apply when a key is absent: LoginType falls back to "Professional",
            ' LoginView to "All" and the other strings to empty.
            Dim cfg As SoConfigFile.ConfigFile = SoConfigFile.ConfigFile.Instance()
            HOST_ADDRESS = cfg.GetString("connection/hostAddress", String.Empty)
            DOCTOR_ID = cfg.GetString("connection/doctorId", String.Empty)
            enterpriseDOCTOR_ID = cfg.GetString("connection/enterprisedoctorid", String.Empty)
            WEB_ADDRESS = cfg.GetString("connection/webAddress", String.Empty)
            LoginType = cfg.GetString("connection/LoginType", "Professional")
            LoginView = cfg.GetString("connection/LoginView", "All")
            rememberMe = cfg.GetBoolean("connection/rememberMe", False)
            proPassword = cfg.GetString("connection/proPassword", "")
            enterprisePassword = cfg.GetString("connection/enterprisePassword", "")
            ' DecryptData is only called for non-empty stored values, so an absent or cleared
            ' password stays an empty string.
            If Not String.IsNullOrEmpty(proPassword) Then
                proPassword = Crypt.DecryptData(proPassword)
            End If
            If Not String.IsNullOrEmpty(enterprisePassword) Then
                enterprisePassword = Crypt.DecryptData(enterprisePassword)
            End If

            UpdateConfig()
            'Start the update agent
            StartUpdateCheck()

            ' This Windows Forms timer raises Tick on the UI thread. All Messages processing
            ' therefore happens there, one entry per 50 ms tick.
            Dim tm As New Timer
            tm.Interval = 50
            AddHandler tm.Tick, AddressOf MessageLoop
            tm.Enabled = True

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, ApplicationTitle)
        End Try

    End Sub
#Region "Updates"
    ''' <summary>
    ''' Looks for the updater next to the running executable by swapping the file name in its path,
    ''' and falls back to a fixed install path. The updater is started only when no process with
    ''' that name exists, and a start failure is shown in a message box rather than thrown.
    ''' </summary>
    Public Sub StartUpdateCheck()
        Dim targetprocess = "SOVDUpdate"
        Dim updateloc = Reflection.Assembly.GetExecutingAssembly().Location.Replace("QuaviRio.exe", "SOVDUpdate.exe")
        If Not System.IO.File.Exists(updateloc) Then
            updateloc = "C:\Program Files (x86)\Northwind Medical\Vital Doctor\SOVDUpdate.exe"
        End If
        ' Checking first keeps repeated startups from launching a second updater while one is
        ' running.
        If Not IsProcessRunning(targetprocess) Then
            Dim updateinfo As New ProcessStartInfo
            updateinfo.UseShellExecute = False
            updateinfo.FileName = updateloc
            updateinfo.WindowStyle = ProcessWindowStyle.Normal

            Try
                Process.Start(updateinfo)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' GetProcessesByName takes the name without ".exe", so "SOVDUpdate" matches the updater. An
    ''' instance anywhere on the local machine counts as running.
    ''' </summary>
    Private Function IsProcessRunning(ByVal processName As String) As Boolean
        '    ' Get All Instances of that name processes that are running ...
        Dim processes() As Process = Process.GetProcessesByName(processName)

        ' if the global instance count (processes.Length) 
        ' is more than 0 then process of that name is running ...
        Return processes.Length > 0
    End Function

#End Region


    ''' <summary>
    ''' Returns True when the license link is made and either the license is authorized with a
    ''' non-empty site code, or the license dialog allows continuing. A failed link shows a message
    ''' and returns False. SetDemo runs before the authorization check on every call.
    ''' </summary>
    Public Function checkLicense(ByRef aForm As Form)
        Dim LFPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), IO.Path.Combine("Northwind Medical", "Vital Doctor")) & "\"
        Dim result As Boolean = LFFile.EstablishQuaviRioLink(LFPath, "QuaviRio.lfs")
        ' When the link succeeds, every path that falls through goes to the license dialog, so an
        ' unauthorized license or a missing site code both end up there.
        If (result) Then
            LFFile.SetDemo()
            If LFFile.isAuthorized() Then
                Dim LFSite As myLFLib.LF.SiteInfo = LFFile.GetSiteInfo
                If String.IsNullOrEmpty(LFSite.SiteCode) Then
                    Return showLicenseDialog(aForm)
                Else
                    Return True
                End If
            End If
            Return showLicenseDialog(aForm)

        Else
            MsgBox("Unable to find License, please contact your system Administrator.")
            Return False
        End If

    End Function

    ''' <summary>
    ''' A cancelled dialog still lets the caller continue while DaysLeft is positive. Zero or
    ''' negative days return False.
    ''' </summary>
    Private Function showLicenseDialog(ByRef aForm As Form) As Boolean
        Dim FLIC As New frmLicense
        If FLIC.ShowDialog(aForm) = DialogResult.OK Then
            Return True
        Else
            If LFFile.DaysLeft() > 0 Then
                Return True
            End If
        End If
        Return False
    End Function

    ' Opens a web browser with a default screen that will open up the connected patient
    Public Sub OpenEnterprise()
        ' Authenticates against the web service first. If authentication fails the token stays
        ' empty, and the page is still opened with an empty token.
        Dim uti As New ValbeFen.utility
        ' Trimming trailing slashes keeps the joined URL from having a double slash. The trimmed
        ' value is also written back to the shared WEB_ADDRESS.
        WEB_ADDRESS = WEB_ADDRESS.TrimEnd("/")
        uti.Url = WEB_ADDRESS & "/ws/utility.asmx"
        ' The cookie container makes cookies set by AndroidAuth go out with the following setToken
        ' call on the same proxy.
        uti.CookieContainer = New System.Net.CookieContainer
        Dim token = ""
        Dim json = uti.AndroidAuth(enterpriseDOCTOR_ID, enterprisepassword)
        If json.Authenticated Then
            token = uti.setToken
        End If
        Dim targetAddress = WEB_ADDRESS & "/reviewex2.aspx?token=" & token
        ' Exactly one selected patient whose folder ID is not "0" adds the patient parameters. For
        ' example, folder 42 appends "&idType=Patient&id=42" to the address.
        If frm_Conlist.lvPatients.SelectedItems.Count = 1 Then
            Dim lvItem As ListViewItem = frm_Conlist.lvPatients.SelectedItems(0)
            Dim ci As ConnectionInfo = CType(lvItem.Tag, ConnectionInfo)
            If ci.FolderInfo.FolderId <> "0" Then
                targetAddress = targetAddress & "&idType=Patient&id=" & ci.FolderInfo.FolderId
            End If
        End If

        ' Mono 6 no longer hands an address to the desktop's opener, so on Unix xdg-open gets it.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The address is wrapped in quotes so the & separators in the query reach the opener
            ' as a single argument.
            Process.Start("xdg-open", """" & targetAddress & """")
        Else
            Process.Start(targetAddress)
        End If
    End Sub

    ''' <summary>
    ''' Needs credentials from a prior socket connection. After a disconnect they are empty strings
    ''' rather than Nothing, so these checks pass and the COM login is attempted with empty values.
    ''' </summary>
    Public Sub OpenManager()


        Try

            If g_User Is Nothing Then Exit Sub
            If g_Password Is Nothing Then Exit Sub

            'Ask for the application or bring to the front if it is running.
            g_ManagerApplication = GetObject("", "manager.Application.1")

            ' CreateObject is tried only when GetObject gave nothing, and the second check below
            ' covers the case where both fail.
            If g_ManagerApplication Is Nothing Then

                'Launch the application.
                g_ManagerApplication = CreateObject("manager.Application.1", "")
            End If

            If g_ManagerApplication Is Nothing Then
                MsgBox("Unable to find Document Manager application", MsgBoxStyle.Exclamation, ApplicationTitle)
                Exit Sub

            End If

            g_ManagerApplication.Visible = True

            ' Late-bound COM calls: every member here is resolved at run time, so a missing member
            ' raises an error that the handler below reports with the generic start-up message.
            If g_ManagerApplication.SecurityManager.Login(g_User, g_Password) = True Then
                g_ManagerApplication.Activate()
                g_ManagerApplication.Visible = True

                If frm_Conlist.lvPatients.SelectedItems.Count = 1 Then
                    Dim lvItem As ListViewItem = frm_Conlist.lvPatients.SelectedItems(0)
                    Dim ci As ConnectionInfo = CType(lvItem.Tag, ConnectionInfo)
                    If ci.FolderInfo.FolderId <> "0" Then
                        ' Find is checked before Locate. When the folder is absent, the message
                        ' names the patient by the folder description.
                        If g_ManagerApplication.AllFolders.Find(ci.FolderInfo.FolderId, 0) Then
                            Dim obj As Object = g_ManagerApplication.AllFolders.Locate(ci.FolderInfo.FolderId, 0)
                            If obj IsNot Nothing Then
                                obj.open()
                            End If
                        Else
                            MsgBox("Document Manager does not contain a folder for patient: " & ci.FolderInfo.Description, MsgBoxStyle.Exclamation, ApplicationTitle)
                        End If
                    End If
                End If


            Else
                ' On a failed login the COM instance is quit and released, so the next call starts
                ' a fresh one.
                g_ManagerApplication.Quit()
                g_ManagerApplication = Nothing
                MsgBox("Unable to log in." & vbCrLf & vbCrLf & "Please verify you have entered the correct Login Name and Password.", MsgBoxStyle.Critical, ApplicationTitle)
            End If

        Catch ex As Exception
            MsgBox("Unable to start Document Manager Application." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, ApplicationTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Unpacks a PDOC XML packet whose DATA and THUMB elements are Base64. DATA is written to xFile
    ''' and THUMB to the same name plus ".SOT", each replacing any existing file. Errors are only
    ''' traced, so a failure after the first write leaves the main file without its thumbnail.
    ''' </summary>
    Private Sub SaveImg(ByVal xFile As String, ByVal FileData() As Byte)
        Dim s As String
        Dim FData() As Byte
        Dim xKEY, xSESSION, xDT As String

        Dim xDOCXML As New Xml.XmlDocument
        Dim xNODE As Xml.XmlNode
        Dim FNew As System.IO.FileStream

        Try

            ' The packet bytes are decoded with the system's default code page, so the XML text
            ' has to be in that encoding.
            xDOCXML.LoadXml(System.Text.Encoding.Default.GetString(FileData))
            xNode = xDOCXML.Item("PDOC")
            s = xNode.Item("DATA").InnerText
            FData = System.Convert.FromBase64String(s)
            xKEY = xNode.Item("KEY").InnerText
            xSESSION = xNode.Item("SESSION").InnerText
            xDT = xNode.Item("DT").InnerText

            FNew = System.IO.File.Open(xFile, System.IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            FNew.Write(FData, 0, FData.Length)
            FNew.Seek(0, IO.SeekOrigin.Begin)
            FNew.Close()

            s = xNode.Item("THUMB").InnerText
            FData = System.Convert.FromBase64String(s)

            FNew = System.IO.File.Open(xFile & ".SOT", System.IO.FileMode.Create, IO.FileAccess.ReadWrite, IO.FileShare.ReadWrite)
            FNew.Write(FData, 0, FData.Length)
            FNew.Seek(0, IO.SeekOrigin.Begin)
            FNew.Close()

        Catch ex As Exception
            Trace.Write(ex.Message & vbCrLf)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the id from two CompNum characters for the month and day, then the last six digits of
    ''' the seconds-since-midnight Timer with its decimal point removed. For example, 31 December at
    ''' Timer 45296.25 gives "B", "U" and "529625", which join to "BU529625".
    ''' </summary>
    Public Function GetNewVisibleId() As String
        GetNewVisibleId = Mid$(CompNum, Month(Now), 1) & _
               Mid$(CompNum, Microsoft.VisualBasic.DateAndTime.Day(Today), 1) & _
               Microsoft.VisualBasic.Right(Replace(Microsoft.VisualBasic.DateAndTime.Timer, ".", ""), 6)
    End Function
    ''' <summary>
    ''' DBNull becomes an empty string. Other values go through CStr and are trimmed, so Nothing
    ''' also yields an empty string, while a value CStr cannot convert raises an error.
    ''' </summary>
    Public Function StrNull(ByVal Val As Object) As String
        If Val Is System.DBNull.Value Then
            StrNull = ""
        Else
            StrNull = Trim(Microsoft.VisualBasic.Trim(CStr(Val)))
        End If
    End Function
    ''' <summary>
    ''' DBNull becomes 0. Anything else is converted implicitly, so the string "12" gives 12 and a
    ''' non-numeric string throws.
    ''' </summary>
    Public Function IntNull(ByVal Val As Object) As Integer
        If Val Is System.DBNull.Value Then
            IntNull = 0
        Else
            IntNull = Val
        End If
    End Function
    ''' <summary>
    ''' Format "N" gives 32 hexadecimal digits with no hyphens or braces.
    ''' </summary>
    Public Function get_ID() As String

        Return System.Guid.NewGuid.ToString("N")

    End Function
    ''' <summary>
    ''' Fits the picture, centred and keeping its aspect ratio, inside a 100x100 blue square. For
    ''' example, a 200x100 picture has ratio 2, so it is drawn 100 wide and 50 tall at (0,25). Any
    ''' error returns Nothing instead of throwing, and Pic itself is not disposed here.
    ''' </summary>
    Public Function CreateIcon(ByVal Pic As Image) As Image
        Try
            Dim gnew As Graphics
            Dim NewPic As Image = New Bitmap(100, 100)
            gnew = Graphics.FromImage(NewPic)
            gnew.FillRectangle(New SolidBrush(Color.Blue), 0, 0, 100, 100)

            Dim frt As Double = Pic.Width / Pic.Height
            Dim fht As Short
            Dim fwd As Short
            If frt < 1 Then 'height > width
                ' Assigning a Double to Short rounds half to even. For example, ratio 0.755 gives
                ' a width of 75.5, which is stored as 76.
                fwd = 100 * frt
                fht = 100
            Else
                fwd = 100
                fht = 100 / frt
            End If
            ' The offsets are Doubles converted to Integer with the same rounding. For example,
            ' fwd 75 gives 12.5, which becomes 12.
            Dim drec As New Rectangle((100 - fwd) / 2, (100 - fht) / 2, fwd, fht)
            gnew.DrawImage(Pic, drec)
            gnew.Dispose()
            CreateIcon = NewPic
        Catch ex As Exception
            CreateIcon = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Fits the image the same way as the Image overload, but loads the file itself and disposes
    ''' the loaded bitmap afterwards, which releases the file the Bitmap constructor holds open. A
    ''' missing or unreadable file returns Nothing.
    ''' </summary>
    Public Function CreateIcon(ByVal Fname As String) As Image
        Try
            Dim gnew As Graphics
            Dim Pic As Image = New Bitmap(Fname)
            Dim NewPic As Image = New Bitmap(100, 100)
            gnew = Graphics.FromImage(NewPic)
            gnew.FillRectangle(New SolidBrush(Color.Blue), 0, 0, 100, 100)

            Dim frt As Double = Pic.Width / Pic.Height
            Dim fht As Short
            Dim fwd As Short
            If frt < 1 Then 'height > width
                fwd = 100 * frt
                fht = 100
            Else
                fwd = 100
                fht = 100 / frt
            End If
            Dim drec As New Rectangle((100 - fwd) / 2, (100 - fht) / 2, fwd, fht)
            gnew.DrawImage(Pic, drec)
            gnew.Dispose()
            Pic.Dispose()
            CreateIcon = NewPic
        Catch ex As Exception
            CreateIcon = Nothing
        End Try


    End Function

#Region "Messages"

    ''' <summary>
    ''' Queues a named message for MessageLoop. Messages are taken oldest first, one per timer tick,
    ''' so a burst of n messages takes about n times 50 ms to drain.
    ''' </summary>
    Public Sub AddMessage(ByVal Name As String, Optional ByVal Value As String = "", Optional ByVal Value1 As String = "")
        Trace.WriteLine("AddMessage: " & Name, "QuaviRio.mdlMain")
        Messages.Add(New UtilClass.ListValue(Name, Value, Value1))

    End Sub

    ''' <summary>
    ''' This overload lets list payloads, such as the buffered CONLIST and FLDLIST strings, pass
    ''' through as objects. MessageLoop casts Value back to the type each case expects.
    ''' </summary>
    Public Sub AddMessage(ByVal Name As String, ByVal Value As Object, Optional ByVal Value1 As Object = Nothing)
        Trace.WriteLine("AddMessage: " & Name, "QuaviRio.mdlMain")
        Messages.Add(New UtilClass.ListValue(Name, Value, Value1))

    End Sub

    ''' <summary>
    ''' Handles at most one queued message per tick. The head of Messages is removed before it is
    ''' processed, so a message whose handling fails is dropped after its error is shown, not
    ''' retried.
    ''' </summary>
    Private Sub MessageLoop(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim v As UtilClass.ListValue = Nothing
            If Messages.Count > 0 Then
                v = Messages.Item(0)
                Messages.RemoveAt(0)
            End If
            If v Is Nothing Then Exit Try
            Trace.WriteLine("MessageLoop: " & v.Text, "QuaviRio.mdlMain")
            Select Case v.Text

                ' Clearing the site cache here makes the next access check after this login fetch
                ' or rebuild the allowed site list.
                Case "LOGIN"
                    currentUserSitesList = New List(Of String)
                    ShowLogin(v.Value)

                ' Sent after the server accepts the login. It forwards the enterprise credentials
                ' and web address to the server as a DOCTOR command, with each value escaped for
                ' XML.
                Case "LOGGED"

                    Dim x As String
                    x = "<P><LOGINTYPE>" & LoginType & "</LOGINTYPE>" & _
                        "<ENTERPRISEUSER>" & System.Security.SecurityElement.Escape(enterpriseDOCTOR_ID) & "</ENTERPRISEUSER>" & _
                        "<ENTERPRISEPASS>" & System.Security.SecurityElement.Escape(enterprisepassword) & "</ENTERPRISEPASS>" & _
                        "<WEBADDRESS>" & System.Security.SecurityElement.Escape(WEB_ADDRESS) & "</WEBADDRESS></P>"
                    Net_Client.SendCommand("DOCTOR", x)

                ' These names are accepted and ignored.
                Case "VITALDATA"

                Case "DISCONNECT"

                Case "FOLDERSELECTED"
                    'pick up info from control and set to the list of patients for this doctor.

                Case "SETTINGS"

                ' Applies status updates to patient list rows keyed by CONID. Rows not present in
                ' the list are skipped.
                Case "PATSTATUS"
                    Dim doc As New Xml.XmlDocument, s As String
                    Dim node As Xml.XmlNode
                    Dim lvItem As ListViewItem
                    Dim ci As ConnectionInfo
                    Dim old As Integer

                    Dim FLen, TLen As Long

                    s = v.Value
                    loadAnXMLSafely(doc, s)
                    node = doc.DocumentElement
                    ' Starts at the root element and follows its siblings until none remain.
                    Do Until node Is Nothing
                        ' Items(key) returns Nothing when no row has that name, which is how
                        ' unknown connections are skipped.
                        lvItem = frm_Conlist.lvPatients.Items(node.Item("CONID").InnerText)
                        If lvItem IsNot Nothing Then
                            ci = CType(lvItem.Tag, ConnectionInfo)

                            ' The pending count is read before SetFromXml so that a rise can be
                            ' detected. Only a rise, on an Enterprise login, sends STARTDOWNLOAD
                            ' with this client's connection ID as data. For example, 0 before and
                            ' 2 after sends it, but 2 before and 2 after does not.
                            old = ci.PendingFilesCount()
                            ci.SetFromXml(node)

                            If ci.PendingFilesCount > old Then
                                If LoginType = "Enterprise" Then
                                    If ci.PendingFilesCount > 0 Then
                                        Net_Client.SendCommand("STARTDOWNLOAD", ci.Key, System.Text.Encoding.Default.GetBytes(MyConID))
                                    End If
                                End If

                            End If

                            ' STATUS selects how the row's text changes. Any other value leaves
                            ' the row text as it was.
                            Select Case node.Item("STATUS").InnerText
                                Case "ON"
                                    UpdateConnectionInfo(lvItem, ci)

                                    ' If the updated row is the selected one, the form
                                    ' re-activates it so its windows reflect the new state.
                                    If frm_Conlist.lvPatients.SelectedItems.Count > 0 AndAlso _
                                    frm_Conlist.lvPatients.SelectedItems(0).Text = lvItem.Text Then
                                        frm_Conlist.ActivateSelItem()

                                    End If

                                    If frVitalD IsNot Nothing Then
                                        frVitalD.UpdateButtons()

                                    End If

                                Case "OFF"
                                    ' A row going OFF keeps its entry but clears its session
                                    ' columns. Removing rows is left to the next CONLIST
                                    ' reconciliation.
                                    lvItem.SubItems(frmConnection.PatientListColumns.ConnectTime).Text = "Disconnecting"
                                    lvItem.SubItems(frmConnection.PatientListColumns.InMediaSession).Text = String.Empty
                                    lvItem.SubItems(frmConnection.PatientListColumns.InEcgSession).Text = String.Empty
                                    lvItem.SubItems(frmConnection.PatientListColumns.InStethSession).Text = String.Empty
                                    lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Empty
                                    lvItem.SubItems(frmConnection.PatientListColumns.ConnectionSpeed).Text = String.Empty

                                    If lvItem.Selected Then
                                        frm_Conlist.DisconnectPatientWindows()
                                    End If

                                Case "UPLOADING"
                                    ' T is the total and C the amount so far. For example, T 2000
                                    ' and C 500 give 25%, shown as "3 Files - 25%" when 3 files
                                    ' are pending.
                                    TLen = CLng(node("FILE")("T").InnerText)
                                    FLen = CLng(node("FILE")("C").InnerText)
                                    If ci.PendingFilesCount > 0 Then
                                        lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Format("{0} Files - {1:###}%", ci.PendingFilesCount, (FLen / TLen) * 100)
                                    Else
                                        lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Format("{0:###}%", (FLen / TLen) * 100)
                                    End If

                                Case "UPLOADED"
                                    If ci.PendingFilesCount > 0 Then
                                        lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = ci.PendingFilesCount & " Pending"
                                    Else
                                        lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Empty
                                    End If

                                Case "CONFERENCE"
                                    lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Empty

                            End Select

                        End If

                        node = node.NextSibling()

                    Loop

                    frm_Conlist.UpdateButtons()

                ' Reconciles the list view and Connections with the full list from the last
                ' CONLISTSTART..STOP run. vOld starts with every row name, and each reported
                ' connection the doctor may see is taken out of it. Whatever remains is removed at
                ' the end, so a known connection that now fails the site check is dropped, and a
                ' new one that fails it is never added.
                Case "CONLIST"

                    'Update the current connection list to the list in v.  Make sure nothing is selected first.
                    Dim vNew As List(Of String) = v.Value
                    Dim vOld As New List(Of String), sOld As String
                    Dim doc As New Xml.XmlDocument
                    Dim node As Xml.XmlNode
                    Dim s As String
                    Dim ci As ConnectionInfo
                    Dim key As String
                    Dim lvItem As ListViewItem
                    For Each lvExisting As ListViewItem In frm_Conlist.lvPatients.Items
                        vOld.Add(lvExisting.Name)
                    Next
                    For Each s In vNew
                        lvItem = Nothing
                        loadAnXMLSafely(doc, s)
                        node = doc.DocumentElement
                        key = node.Item("CONID").InnerText
                        ci = GetConnectionInfoByConnectionId(key)
                        If ci Is Nothing Then
                            ci = New ConnectionInfo
                            ci.SetFromXml(node)
                            If DocHasAccessToConnectedSite(ci) Then
                                Connections.Add(ci.Key, ci)
                                ' The row key is the CONID and the row text is the folder
                                ' description. The nine empty subitems make room for the columns
                                ' that UpdateConnectionInfo writes by index.
                                lvItem = frm_Conlist.lvPatients.Items.Add(key, ci.FolderInfo.Description, "")
                                lvItem.Tag = ci
                                lvItem.BackColor = Color.White
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                                lvItem.SubItems.Add(String.Empty)
                            End If
                        Else
                            If DocHasAccessToConnectedSite(ci) Then
                                lvItem = frm_Conlist.lvPatients.Items(key)
                            End If
                        End If

                        'Update connected information
                        If lvItem IsNot Nothing Then
                            UpdateConnectionInfo(lvItem, ci)
                            ' Keeps the form's current connection selected after the rebuild.
                            If frm_Conlist.CurrentConnectionId = key Then
                                lvItem.Selected = True

                            End If
                            vOld.Remove(key)
                        End If
                    Next

                    For Each sOld In vOld
                        Connections.Remove(GetConnectionInfoByConnectionId(sOld).Key)
                        frm_Conlist.lvPatients.Items.RemoveByKey(sOld)
                    Next

                    frm_Conlist.UpdateButtons()

                ' Reconciles Folders keyed by FLDID: existing entries are updated in place, new
                ' ones are added, and keys missing from this run are removed, after which
                ' listeners are notified. Existing FolderInfo objects are kept, so references held
                ' elsewhere see the updated fields.
                Case "FLDLIST"
                    'Update the current connection list to the list in v.  Make sure nothing is selected first.
                    Dim vNew As List(Of String) = v.Value
                    Dim vOld As New List(Of String), sOld As String
                    vOld.AddRange(Folders.Keys())
                    Dim doc As New Xml.XmlDocument
                    Dim node As Xml.XmlNode
                    Dim s As String
                    Dim fi As FolderInfo
                    Dim key
                    For Each s In vNew
                        loadAnXMLSafely(doc, s)
                        node = doc.DocumentElement
                        key = node.Item("FLDID").InnerText
                        If Folders.ContainsKey(key) Then
                            'update it
                            fi = Folders.Item(key)
                            vOld.Remove(key)
                        Else
                            'create new one
                            fi = New FolderInfo
                            fi.FolderId = key
                            Folders.Add(key, fi)
                        End If
                        fi.Description = node.Item("FLDDESC").InnerText
                        fi.VisibleId = node.Item("FLDVID").InnerText
                        fi.CreatedDt = node.Item("CREATED").InnerText
                    Next
                    For Each sOld In vOld
                        Folders.Remove(sOld)
                    Next

                    'This will notify the listeners of any changes
                    RaiseEvent FolderListChanged()

                Case "LIMITS"
                    ' The limits text is handed to Vital_Limits unchanged.
                    Vital_Limits.Limits = v.Value

                Case "LIMITSEDIT"
                    ' Editing runs on its own thread, so MessageLoop and the timer keep running
                    ' while the editor is open.
                    Dim launcher As New LimitsEditLauncher
                    launcher.Limits = v.Value

                    Dim WorkerT As New Threading.Thread(AddressOf launcher.StartLimitEdit)
                    WorkerT.Name = "QuaviRio StartLimitEdit"
                    WorkerT.Start()

                Case "ALARM"
                    ' The alarm window is shown modeless and owned by the main MDI window, so each
                    ' ALARM message opens another window.
                    Dim alarm As New frmAlarm
                    Dim xALM As String
                    Dim eALARM As New System.Xml.XmlDocument
                    Dim xNODEA As Xml.XmlNode
                    Dim sALM As String
                    xALM = v.Value
                    eALARM.LoadXml(xALM)
                    xNODEA = eALARM.DocumentElement
                    sALM = "Alarm button was pushed by:" & vbCrLf & xNODEA.Item("DESC").InnerText & vbCrLf
                    alarm.lblMessage.Text = sALM
                    alarm.Show(frMdi)


            End Select
            v = Nothing

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, ApplicationTitle)
        End Try
    End Sub
    ''' <summary>
    ''' A connection with no site ID or no site name is allowed. Otherwise the cached list is built
    ''' once per login: for Enterprise from the web service's site list, for Professional from this
    ''' client's own site. The match string is the name, an underscore and the ID, so site "Clinic"
    ''' with ID "7" has to appear as "Clinic_7".
    ''' </summary>
    Private Function DocHasAccessToConnectedSite(ByVal con As ConnectionInfo) As Boolean

        If String.IsNullOrEmpty(con.UserSiteId) Or String.IsNullOrEmpty(con.UserSiteName) Then
            Return True
        End If
        ' An empty cache triggers a rebuild. If the Enterprise fetch fails, the cache stays empty,
        ' the connection is refused, and the next call tries again.
        If currentUserSitesList.Count <= 0 Then
            If LoginType = "Enterprise" Then
                'get user's site list and save it
                Dim uti As New ValbeFen.utility
                WEB_ADDRESS = WEB_ADDRESS.TrimEnd("/")
                uti.Url = WEB_ADDRESS & "/ws/utility.asmx"
                uti.CookieContainer = New System.Net.CookieContainer
                Dim json = uti.AndroidAuth(enterpriseDOCTOR_ID, enterprisepassword)
                If json.Authenticated Then
                    Try
                        currentUserSitesList = uti.GetUserSites().ToList
                    Catch ex As Exception
                        'do nothing if error getting site list.   if it fails here no need to send message for it.   server will now tell client nothing if mismatch forclients.
                    End Try
                End If
            ElseIf LoginType = "Professional" Then
                ' A Professional login only ever sees connections from the site reported in its
                ' own LOGGED or CONNECTED reply.
                currentUserSitesList.Add(SiteName & "_" & SiteID)
            End If
        End If
        Dim check As String = con.UserSiteName & "_" & con.UserSiteId
        Return currentUserSitesList.Contains(check)
    End Function

    ''' <summary>
    ''' Writes every status column of a row from its ConnectionInfo. Columns are addressed by the
    ''' form's PatientListColumns indexes, so the row needs the subitems that CONLIST creates.
    ''' </summary>
    Private Sub UpdateConnectionInfo(ByVal lvItem As ListViewItem, ByVal ci As ConnectionInfo)

        lvItem.SubItems(frmConnection.PatientListColumns.VisibleId).Text = ci.FolderInfo.VisibleId
        lvItem.SubItems(frmConnection.PatientListColumns.ConnectTime).Text = ci.ConnectedTimeString

        If ci.InAudioConference Or ci.InVideoConference Then
            lvItem.SubItems(frmConnection.PatientListColumns.InMediaSession).Text = "Yes"
        Else
            lvItem.SubItems(frmConnection.PatientListColumns.InMediaSession).Text = "No"
        End If

        If ci.SupportsVitals = False Then
            lvItem.SubItems(frmConnection.PatientListColumns.InEcgSession).Text = "N/A"
        Else
            If ci.InVitalSession Then
                lvItem.SubItems(frmConnection.PatientListColumns.InEcgSession).Text = "Yes"
            Else
                lvItem.SubItems(frmConnection.PatientListColumns.InEcgSession).Text = "No"
            End If
        End If

        If ci.SupportsSteth = False Then
            lvItem.SubItems(frmConnection.PatientListColumns.InStethSession).Text = "N/A"
        Else
            If ci.InStethSession Then
                lvItem.SubItems(frmConnection.PatientListColumns.InStethSession).Text = "Yes"
            Else
                lvItem.SubItems(frmConnection.PatientListColumns.InStethSession).Text = "No"
            End If
        End If

        If ci.PendingFilesCount > 0 Then
            lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = ci.PendingFilesCount & " Pending"
        Else
            lvItem.SubItems(frmConnection.PatientListColumns.ReceivingData).Text = String.Empty
        End If

        If ci.TestingBandwidth Then
            lvItem.SubItems(frmConnection.PatientListColumns.ConnectionSpeed).Text = "Testing..."
        Else
            lvItem.SubItems(frmConnection.PatientListColumns.ConnectionSpeed).Text = ci.ConnectionBytesPerSecondString
        End If

        lvItem.SubItems(frmConnection.PatientListColumns.MachineName).Text = ci.MachineName
        lvItem.SubItems(frmConnection.PatientListColumns.UserSiteName).Text = ci.UserSiteName

    End Sub
    ''' <summary>
    ''' Returns Nothing for an unknown ID instead of throwing, which CONLIST relies on to tell new
    ''' connections from known ones.
    ''' </summary>
    Public Function GetConnectionInfoByConnectionId(ByVal connectionId) As ConnectionInfo
        If Connections.ContainsKey(connectionId) Then
            Return Connections.Item(connectionId)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Shows the login dialog when there is no connection, or when a message such as "Access
    ''' denied" must be shown. Called with no message while connected, it instead closes patient
    ''' windows and drops the client, so the same LOGIN message also works as a log-out. Cancelling
    ''' the dialog changes nothing.
    ''' </summary>
    Private Sub ShowLogin(ByVal Msg As String)

        If Net_Client Is Nothing OrElse Not Net_Client.IsConnected OrElse Msg <> "" Then
            Dim LG As New frmLogin
            LG.lblMsg.Text = Msg
            If LG.ShowDialog(frMdi) = System.Windows.Forms.DialogResult.OK Then
                ' The server address is taken before Login, so the loopback check and Connect use
                ' the dialog's value.
                HOST_ADDRESS = LG.txtPROServer.Text
                If LoginType = "Enterprise" Then
                    WEB_ADDRESS = LG.txtNETWebAddress.Text
                    Login(LG.txtNETUsername.Text, LG.txtNETPassword.Text)
                ElseIf LoginType = "Professional" Then
                    Login(LG.txtPROUsername.Text, LG.txtPROPassword.Text)
                End If
            End If
            LG.Dispose()

        Else

            frm_Conlist.DisconnectPatientWindows()
            Net_Client.Dispose()
            Net_Client = Nothing

        End If

    End Sub

    ''' <summary>
    ''' Runs when the socket connects. The credentials saved by Login are copied to g_User and
    ''' g_Password and sent in the LOGIN command. The server answers later with LOGGED or WRONGUSER
    ''' in Net_Client_ReceivedCommand.
    ''' </summary>
    Private Sub Net_Client_Connected(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ConnectedEventArgs)

        'Send a login command to start
        If Net_Client.IsConnected Then
            g_User = mvar_Lgn
            g_Password = mvar_Pwd
            Net_Client.SendCommand("LOGIN", "<LG>" & System.Security.SecurityElement.Escape(mvar_Lgn) & "</LG><PW>" & System.Security.SecurityElement.Escape(mvar_Pwd) & "</PW><LOGINTYPE>" & LoginType & "</LOGINTYPE><WEBADDRESS>" & System.Security.SecurityElement.Escape(WEB_ADDRESS) & "</WEBADDRESS>")
        End If

        frMdi.UpdateButtons()

    End Sub

    ''' <summary>
    ''' Held from Login until the Connected handler runs, because the LOGIN command is only sent
    ''' from there.
    ''' </summary>
    Dim mvar_Lgn As String
    Dim mvar_Pwd As String

    ''' <summary>
    ''' Refuses the loopback address and queues LOGIN to reopen the dialog. Otherwise it replaces
    ''' any existing client with a fresh one and connects. A refused connection shows a hint and
    ''' also reopens the dialog, while other socket errors only show their message.
    ''' </summary>
    Public Function Login(ByVal Lgn As String, ByVal Pwd As String) As Boolean
        Try

            If HOST_ADDRESS = "127.0.0.1" Then
                MsgBox("127.0.0.1 is not a valid server IP address for this connection", MsgBoxStyle.Exclamation, ApplicationTitle)
                AddMessage("LOGIN")
                Exit Function
            End If

            mvar_Lgn = Lgn
            mvar_Pwd = Pwd

            ' Disposing and clearing first makes CreateNetClient build a new client with freshly
            ' attached handlers, because it only builds one when Net_Client is Nothing.
            If Not Net_Client Is Nothing Then
                Net_Client.Dispose()
                Net_Client = Nothing
            End If

            CreateNetClient()

            Net_Client.Connect(HOST_ADDRESS, HOST_PORT)

        Catch SckEx As System.Net.Sockets.SocketException

            ' Only a refused connection queues the login dialog again. Any other socket error
            ' leaves the user to retry by hand.
            Select Case SckEx.ErrorCode
                Case System.Net.Sockets.SocketError.ConnectionRefused
                    MsgBox("Unable to connect to Northwind Medical Central Server." & vbCrLf & vbCrLf & "You may have entered the wrong server address, or the server may not be running.", MsgBoxStyle.Exclamation, ApplicationTitle)
                    AddMessage("LOGIN")
                Case Else
                    MsgBox(SckEx.Message, MsgBoxStyle.Exclamation, ApplicationTitle)
            End Select

        Catch X As Exception
            MsgBox(X.Message, MsgBoxStyle.Exclamation, ApplicationTitle)
            Trace.Write(X.ToString & vbCrLf)

        End Try

    End Function
    ''' <summary>
    ''' Reloads LoginType from the saved config rather than using the in-memory value, then sets the
    ''' toolbar button's image and text. LOGGED saves the config just before calling this, so the
    ''' two agree there. An unknown type leaves the button unchanged.
    ''' </summary>
    Public Sub updateDocManButton(ByRef MDI As frmMDI)
        Dim cfg = SoConfigFile.ConfigFile.Instance()
        LoginType = cfg.GetString("connection/LoginType", "Professional")
        If LoginType = "Professional" Then
            MDI.TSBManager.Image = My.Resources.HealthResource.dm_normal
            MDI.TSBManager.Text = "Launch Northwind Medical Document Manager"
        ElseIf LoginType = "Enterprise" Then
            MDI.TSBManager.Image = My.Resources.HealthResource.enterprise_normal
            MDI.TSBManager.Text = "Launch Northwind Medical Enterprise"
        End If

    End Sub

    ''' <summary>
    ''' Dispatches server commands. The stethoscope object sees each command first and consumes it
    ''' when it returns True. List and status data are posted to Messages for MessageLoop, while
    ''' PING replies, ECG stream buffering and vital data are handled here directly. Errors are only
    ''' traced, so a command that fails is dropped without notice.
    ''' </summary>
    Private Sub Net_Client_ReceivedCommand(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.ReceivedCommandEventArgs)

        Try

            If sender Is Nothing Then Exit Sub
            If Stethoscope.Check_ReceivedCommand(sender, e) Then Exit Sub 'If we pick up something from the SoSteth class

            Select Case e.CommandName

                Case "DISCONNECT"
                    Dim doc As New Xml.XmlDocument
                    Dim s As String = ""
                    Dim node As Xml.XmlNode, nItm As Xml.XmlElement

                    ' The REASON element is optional. Without it, Disconnect closes the connection
                    ' without a message box.
                    doc.LoadXml(e.Parameters)
                    node = doc.Item("SITE")
                    nItm = node.Item("REASON")
                    If nItm IsNot Nothing Then s = nItm.InnerText
                    '
                    Disconnect(s)

                ' Rejected credentials: the login state is cleared, the dialog is queued to reopen
                ' with "Access denied", and the connection is closed.
                Case "WRONGUSER"
                    frMdi.Logged = False
                    g_User = ""
                    g_Password = ""
                    AddMessage("LOGIN", "Access denied")
                    frMdi.SetToolStripStatus("Access denied")
                    Disconnect()

                ' Accepted login: records the site and connection IDs and saves the connection
                ' settings. It then queues LOGGED so that MessageLoop sends the DOCTOR command.
                Case "LOGGED"
                    Dim doc As New Xml.XmlDocument
                    loadAnXMLSafely(doc, e.Parameters)
                    Dim node As Xml.XmlNode, nItm As Xml.XmlElement
                    node = doc.Item("SITE")
                    nItm = node.Item("SITEID")
                    If nItm IsNot Nothing Then
                        SiteID = nItm.InnerText
                        nItm = node.Item("SITENAME")
                        SiteName = nItm.InnerText

                        frMdi.UpdateTitle()
                        frMdi.SetToolStripStatus("Connected to " & GetSiteNameAndId)

                    End If

                    nItm = node.Item("CONID")
                    If nItm IsNot Nothing Then
                        MyConID = nItm.InnerText
                    End If

                    Dim cfg = SoConfigFile.ConfigFile.Instance()
                    cfg.SetString("connection/hostAddress", HOST_ADDRESS)
                    cfg.SetString("connection/LoginType", LoginType)
                    cfg.SetString("connection/LoginView", LoginView)
                    cfg.SetString("connection/webAddress", WEB_ADDRESS)
                    cfg.SetBoolean("connection/rememberMe", rememberMe)

                    ' Each login type saves only its own user name and password. The password is
                    ' saved encrypted when rememberMe is on and cleared otherwise.
                    If LoginType = "Professional" Then
                        cfg.SetString("connection/doctorId", DOCTOR_ID)
                        If rememberMe Then
                            cfg.SetString("connection/proPassword", Crypt.EncryptData(proPassword))
                        Else
                            cfg.SetString("connection/proPassword", "")
                        End If

                        ' The download button is shown only for Professional logins. For
                        ' Enterprise, downloads start from PATSTATUS when pending files rise.
                        frm_Conlist.TSBDownLoad.Visible = True


                    ElseIf LoginType = "Enterprise" Then

                        cfg.SetString("connection/enterprisedoctorid", enterpriseDOCTOR_ID)
                        If rememberMe Then
                            cfg.SetString("connection/enterprisePassword", Crypt.EncryptData(enterprisePassword))
                        Else
                            cfg.SetString("connection/enterprisePassword", "")
                        End If

                        frm_Conlist.TSBDownLoad.Visible = False

                    End If

                    cfg.Save()

                    updateDocManButton(frMdi)
                    frMdi.Logged = True
                    AddMessage("LOGGED")
                    frMdi.UpdateButtons()

                ' Updates the site fields and saves the site ID to the config. The progress bar is
                ' not touched here.
                Case "CONNECTED"
                    Dim doc As New Xml.XmlDocument
                    doc.LoadXml(e.Parameters)
                    Dim nda As Xml.XmlNode, nItm As Xml.XmlElement
                    nda = doc.Item("SITE")
                    nItm = nda.Item("SITEID")
                    If nItm IsNot Nothing Then
                        SiteID = nItm.InnerText
                        nItm = nda.Item("SITENAME")
                        SiteName = nItm.InnerText

                        frMdi.UpdateTitle()
                        frMdi.SetToolStripStatus("Connected to " & GetSiteNameAndId)
                        Dim cfg = SoConfigFile.ConfigFile.Instance()
                        cfg.SetString("connection/siteId", SiteID)
                        cfg.Save()
                    End If
                    frMdi.UpdateButtons()

                ' Same as PATSTATUS, but this name also advances the progress bar.
                Case "PATSTATUS_old"

                    If Not frm_Conlist Is Nothing Then
                        Dim s As String
                        s = System.Text.Encoding.Default.GetString(e.Data)
                        AddMessage("PATSTATUS", s, e.Parameters)

                    End If
                    'Reset the progress bar
                    If frMdi.tspbMain.Value < frMdi.tspbMain.Maximum Then frMdi.tspbMain.Value += 1

                Case "PATSTATUS"

                    If Not frm_Conlist Is Nothing Then
                        Dim s As String
                        s = System.Text.Encoding.Default.GetString(e.Data)
                        AddMessage("PATSTATUS", s, e.Parameters)

                    End If

                ' A list arrives as a START carrying the item count, one command per item, then a
                ' STOP. START sizes the progress bar and begins a new buffer. For example, START 3
                ' followed by three items fills the bar to 3, and STOP resets it and posts the
                ' buffer.
                Case "CONLISTSTART"

                    Dim MaxNum As Integer = CInt(e.Parameters)
                    'Set the progress bar maximum
                    frMdi.tspbMain.Maximum = MaxNum
                    frMdi.tspbMain.Minimum = 0
                    frMdi.tspbMain.Value = 0
                    _UpdatedConnections = New List(Of String)

                Case "CONLIST"

                    If Not frm_Conlist Is Nothing Then
                        Dim s As String
                        s = System.Text.Encoding.Default.GetString(e.Data)
                        ' Items arriving while frm_Conlist is Nothing are not buffered, but the
                        ' progress bar still advances.
                        _UpdatedConnections.Add(s)

                    End If
                    'Reset the progress bar
                    If frMdi.tspbMain.Value < frMdi.tspbMain.Maximum Then frMdi.tspbMain.Value += 1

                Case "CONLISTSTOP"

                    frMdi.tspbMain.Value = 0
                    AddMessage("CONLIST", _UpdatedConnections)

                ' Uses the same START/item/STOP protocol as the connection list, with its own
                ' buffer.
                Case "FLDLISTSTART"

                    Dim MaxNum As Integer = CInt(e.Parameters)
                    'Set the progress bar maximum
                    frMdi.tspbMain.Maximum = MaxNum
                    frMdi.tspbMain.Minimum = 0
                    frMdi.tspbMain.Value = 0
                    _UpdatedFolders = New List(Of String)

                Case "FLDLIST"

                    If Not frm_Conlist Is Nothing Then
                        Dim s As String
                        s = System.Text.Encoding.Default.GetString(e.Data)
                        _UpdatedFolders.Add(s)

                    End If
                    'Reset the progress bar
                    If frMdi.tspbMain.Value < frMdi.tspbMain.Maximum Then frMdi.tspbMain.Value += 1
                Case "FLDLISTSTOP"

                    frMdi.tspbMain.Value = 0
                    AddMessage("FLDLIST", _UpdatedFolders)

                ' Payload bytes are decoded with the default code page and passed on as text.
                Case "LIMITSEDIT"

                    Dim s As String
                    s = System.Text.Encoding.Default.GetString(e.Data)
                    AddMessage("LIMITSEDIT", s)

                Case "LIMITS"

                    Dim s As String
                    s = System.Text.Encoding.Default.GetString(e.Data)
                    AddMessage("LIMITS", s)

                Case "SENDVITALS"

                    ' vital data is here
                    If Not e.Data Is Nothing Then

                        ' Vital samples go straight to the vitals form's own queue, and are
                        ' dropped when that form is not open.
                        If Not frVitalD Is Nothing Then

                            frVitalD.AddMessage("VITALS", System.Text.Encoding.Default.GetString(e.Data))

                        End If

                    End If


                ' Maps the parameter codes "10" to "16" onto the lead buttons. Any other code
                ' changes nothing.
                Case "ECGLEAD"
                    Select Case e.Parameters
                        Case "10"
                            frVitalD.SelectLead(frVitalD.rbI)
                        Case "11"
                            frVitalD.SelectLead(frVitalD.rbII)
                        Case "12"
                            frVitalD.SelectLead(frVitalD.rbIII)
                        Case "13"
                            frVitalD.SelectLead(frVitalD.rbVL)
                        Case "14"
                            frVitalD.SelectLead(frVitalD.rbVF)
                        Case "15"
                            frVitalD.SelectLead(frVitalD.rbVR)
                        Case "16"
                            frVitalD.SelectLead(frVitalD.rbV1)
                    End Select
                ' The data is copied before queuing, so later changes to e.Data cannot affect
                ' queued chunks.
                Case "ECGSTREAM"

                    If e.Data Is Nothing Then Exit Sub
                    Dim Data(e.Data.Length - 1) As Byte
                    Array.Copy(e.Data, Data, e.Data.Length)
                    SyncLock GraphQLock
                        ' The queue is capped. With 11 chunks waiting, the next arrival empties
                        ' the whole queue and is itself discarded, and the following chunk starts
                        ' the count again at 1.
                        If GraphQ.Count > 10 Then
                            GraphQ.Clear()
                            Trace.WriteLine("Graph buffer overflow! emptying data", "QuaviRio.mdlMain")
                        Else
                            GraphQ.Enqueue(Data)
                        End If
                    End SyncLock

                ' PING is echoed back with the same parameters.
                Case "PING"
                    sender.SendCommand("PING", e.Parameters)

                Case "ALARM"
                    AddMessage("ALARM", e.Parameters)

                Case "VIDEOCONF"
                    Dim xDOCXML As New Xml.XmlDocument
                    Dim xNODE As Xml.XmlNode
                    Dim Tag As String
                    xDOCXML.LoadXml(System.Text.Encoding.Default.GetString(e.Data))
                    xNODE = xDOCXML.DocumentElement
                    Tag = xNODE.InnerText
                    Select Case Tag
                        Case "READY"
                            If Not frVid Is Nothing Then
                            End If
                        Case Else
                            If Not frVid Is Nothing Then
                            End If
                    End Select
            End Select
        Catch ex As Exception
            Trace.Write(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Handles loss of the connection. It clears the credentials, the patient list and Connections,
    ''' and closes patient windows; Disconnect then disposes the client before it is set to Nothing.
    ''' </summary>
    Private Sub Net_Client_Disconnected(ByVal sender As SONetClient.NetClient, ByVal e As SONetClient.NetClient.DisconnectedEventArgs)
        g_User = ""
        g_Password = ""
        frm_Conlist.lvPatients.Items.Clear()
        Connections.Clear()
        frm_Conlist.DisconnectPatientWindows()
        Disconnect()
        Net_Client = Nothing
        frMdi.UpdateButtons()
    End Sub
    ''' <summary>
    ''' Does nothing to the client when it is already Nothing, so repeated calls are harmless. It
    ''' always updates the status bar and title, and shows Msg only when it is non-empty. Errors are
    ''' traced, not thrown.
    ''' </summary>
    Public Sub Disconnect(Optional ByVal Msg As String = "")
        Try
            If Not Net_Client Is Nothing Then
                Net_Client.Dispose()
                Net_Client = Nothing
            End If

            frMdi.SetToolStripStatus("Disconnected")
            frMdi.UpdateTitle()
            If Msg <> "" Then
                MsgBox(Msg, MsgBoxStyle.Information, ApplicationTitle)
            End If
        Catch ex As Exception
            Trace.Write(ex.ToString & vbCrLf)

        End Try
    End Sub
    ''' <summary>
    ''' Attaches the three event handlers only when a new client is made, so each client object gets
    ''' them once.
    ''' </summary>
    Private Sub CreateNetClient()

        If Net_Client Is Nothing Then
            Net_Client = New SONetClient.NetClient
            AddHandler Net_Client.Connected, AddressOf Net_Client_Connected
            AddHandler Net_Client.Disconnected, AddressOf Net_Client_Disconnected
            AddHandler Net_Client.ReceivedCommand, AddressOf Net_Client_ReceivedCommand
        End If

    End Sub
#End Region

#Region "Site"
    ''' <summary>
    ''' For example, SiteName "Clinic" and SiteID "7" give "Site: Clinic (ID# 7)".
    ''' </summary>
    Public Function GetSiteNameAndId() As String
        GetSiteNameAndId = "Site: " & SiteName & " (ID# " & SiteID & ")"
    End Function
#End Region

End Module

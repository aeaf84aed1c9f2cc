' A video capture settings dialog that reads the chosen device, the still and upload folders, and
' each device's capture size and friendly name from the shared ConfigFile, then lists the devices
' that VideoConference reports. Edits are kept in memory on DeviceInfo objects. When the user
' switches device, the edits for the device being left are saved before the next one is shown.
' Apply writes the chosen device, the folders and one deviceConfig element per listed device into
' the "video" node, then saves the config. VideoConference must be assigned before the form loads,
' because Load queries it.
Imports SoConfigFile

Public Class FrmAdvWizard

    ''' <summary>
    ''' A width/height pair for the size list; Name turns a width above zero into text such as
    ''' "640x480" and gives "Maximum" otherwise, so (0,0) stands for the largest size.
    ''' </summary>
    Private Class FrameSize
        Public Sub New(ByVal w As Integer, ByVal h As Integer)
            Width = w
            Height = h
        End Sub
        Public Width As Integer
        Public Height As Integer

        Public ReadOnly Property Name() As String
            Get
                If Me.Width > 0 Then
                    Return Me.Width.ToString & "x" & Me.Height.ToString
                Else
                    Return "Maximum"
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One listed device plus its edited size and friendly name; ToString builds the list text, for
    ''' example device "Cam" with friendly name "Desk" shows as "Cam (Desk)".
    ''' </summary>
    Private Class DeviceInfo
        Public Size As FrameSize
        Public FriendlyName As String
        Public DeviceName As String

        Public Overrides Function ToString() As String
            If Not String.IsNullOrEmpty(Me.FriendlyName) Then
                Return Me.DeviceName & " (" & Me.FriendlyName & ")"
            Else
                Return Me.DeviceName
            End If
        End Function

        Public Sub New(ByVal name As String)
            DeviceName = name
        End Sub
    End Class


    Public VideoConference As VideoConference
    ''' <summary>
    ''' Set only at the end of Load, so the selection handlers ignore the change events raised while
    ''' the lists are being filled.
    ''' </summary>
    Private _IsLoaded As Boolean = False
    ''' <summary>
    ''' The device whose settings the size list and name box currently show; SaveDeviceInfo writes
    ''' edits into it before another device is loaded.
    ''' </summary>
    Private _LastSelectedDevice As DeviceInfo
    ''' <summary>
    ''' True while LoadDeviceInfo rebuilds the size list, so the size handler doesn't store a
    ''' half-built selection.
    ''' </summary>
    Private _LoadingSizeList = False

    Private Sub frmAdvWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These default folders sit under the common application data folder and are used only
        ' when the config has no stillPath or uploadPath.
        Dim appdata As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Second Opinion")

        'load settings as it stands now
        Dim config As ConfigFile = ConfigFile.Instance

        Dim selectedDeviceName As String = config.GetString("video/device", String.Empty)
        tbStillPath.Text = config.GetString("video/stillPath", appdata & "\Stills")
        tbUploadPath.Text = config.GetString("video/uploadPath", appdata & "\Upload")
        ' The order matters: devices must be listed before sizes can be attached to them, and
        ' LoadDeviceInfo needs both the selection and the sizes.
        Me.LoadDevices(selectedDeviceName)
        LoadDevicesInfo(config)
        Me.LoadDeviceInfo()

        _IsLoaded = True
    End Sub

    Private Sub LoadDevices(ByVal selectedDeviceName As String)
        Dim names = Me.VideoConference.GetVideoDevices
        Dim DI As DeviceInfo
        For Each name As String In names
            DI = New DeviceInfo(name)
            lstDevices.Items.Add(DI)

            If name = selectedDeviceName Then
                lstDevices.SelectedItem = DI
                _LastSelectedDevice = DI
            End If
        Next
    End Sub

    Private Sub LoadDevicesInfo(ByVal config As ConfigFile)

        ' A per-device value of -1 means missing and falls back to the global value. For example,
        ' with no per-device captureWidth and video/captureWidth set to 640, the width is 640; if
        ' neither is set, it is 0, shown as "Maximum".
        For Each dei As DeviceInfo In lstDevices.Items
            Dim configPath = "video/deviceConfig[@name=""" & dei.DeviceName & """]"

            Dim captureWidth = config.GetInteger(configPath & "/captureWidth", -1)
            If captureWidth < 0 Then captureWidth = config.GetInteger("video/captureWidth", 0)
            Dim captureHeight = config.GetInteger(configPath & "/captureHeight", -1)
            If captureHeight < 0 Then captureHeight = config.GetInteger("video/captureHeight", 0)
            dei.Size = New FrameSize(captureWidth, captureHeight)

            dei.FriendlyName = config.GetString(configPath & "/friendlyName", String.Empty)
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the four standard sizes for the selected device, selects its stored size, and shows
    ''' its friendly name.
    ''' </summary>
    Private Sub LoadDeviceInfo()
        _LoadingSizeList = True
        Me.lstFrameSizes.Items.Clear()
        If Not lstDevices.SelectedItem Is Nothing Then
            Me.lstFrameSizes.Items.Add(New FrameSize(320, 240))
            Me.lstFrameSizes.Items.Add(New FrameSize(640, 480))
            Me.lstFrameSizes.Items.Add(New FrameSize(1024, 768))
            Me.lstFrameSizes.Items.Add(New FrameSize(0, 0))

            ' From here on, saved edits go to the newly selected device.
            _LastSelectedDevice = DirectCast(Me.lstDevices.SelectedItem, DeviceInfo)

            Dim idx = 0
            Dim found = False
            For Each size As FrameSize In lstFrameSizes.Items
                ' idx counts the entries before the match. With no match it ends at 4, which is
                ' exactly the index of the custom size appended below. A stored 800x600 is
                ' appended and selected at index 4, while 0x0 matches "Maximum" at index 3.
                If (size.Width = Me._LastSelectedDevice.Size.Width And size.Height = Me._LastSelectedDevice.Size.Height) Then
                    found = True
                    Exit For
                End If
                idx += 1
            Next
            If Not found Then
                lstFrameSizes.Items.Add(New FrameSize(_LastSelectedDevice.Size.Width, _LastSelectedDevice.Size.Height))
            End If
            Me.lstFrameSizes.SelectedIndex = idx

            Me.txtFriendlyName.Text = _LastSelectedDevice.FriendlyName

        End If
        _LoadingSizeList = False
    End Sub

    ''' <summary>
    ''' Copies the shown size and friendly name into the current device's existing FrameSize and
    ''' name fields; friendly-name edits are stored only when this runs.
    ''' </summary>
    Private Sub SaveDeviceInfo()
        If Not _LastSelectedDevice Is Nothing Then
            Dim size = DirectCast(Me.lstFrameSizes.SelectedItem, FrameSize)
            Me._LastSelectedDevice.Size.Width = size.Width
            Me._LastSelectedDevice.Size.Height = size.Height

            Me._LastSelectedDevice.FriendlyName = Me.txtFriendlyName.Text
        End If
    End Sub

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click

        Try
            ' Saves the shown device's pending edits first, so the loop below writes them.
            Me.SaveDeviceInfo()

            Dim config As ConfigFile = ConfigFile.Instance

            config.SetString("video/device", Me._LastSelectedDevice.DeviceName)
            config.SetString("video/stillPath", Me.tbStillPath.Text)
            config.SetString("video/uploadPath", Me.tbUploadPath.Text)

            ' For each listed device, finds or creates its deviceConfig element and its three
            ' child elements, then overwrites their text. Elements for devices that are no longer
            ' listed stay as they are.
            For Each dei As DeviceInfo In lstDevices.Items
                Dim videoNode = config.GetNode("video")
                Dim doc = videoNode.OwnerDocument

                Dim deviceConfigNode = videoNode.SelectSingleNode("deviceConfig[@name=""" & dei.DeviceName & """]")
                If deviceConfigNode Is Nothing Then
                    deviceConfigNode = doc.CreateElement("deviceConfig")

                    Dim nameAttr = doc.CreateAttribute("name")
                    nameAttr.Value = dei.DeviceName
                    deviceConfigNode.Attributes.Append(nameAttr)

                    videoNode.AppendChild(deviceConfigNode)
                End If

                Dim captureWidthNode = deviceConfigNode.SelectSingleNode("captureWidth")
                If captureWidthNode Is Nothing Then
                    captureWidthNode = doc.CreateElement("captureWidth")
                    deviceConfigNode.AppendChild(captureWidthNode)
                End If
                ' The integer becomes its decimal text, so 640 is stored as "640", and 0
                ' ("Maximum") is stored as "0" and read back as Maximum.
                captureWidthNode.InnerText = dei.Size.Width

                Dim captureHeightNode = deviceConfigNode.SelectSingleNode("captureHeight")
                If captureHeightNode Is Nothing Then
                    captureHeightNode = doc.CreateElement("captureHeight")
                    deviceConfigNode.AppendChild(captureHeightNode)
                End If
                captureHeightNode.InnerText = dei.Size.Height

                Dim friendlyNameNode = deviceConfigNode.SelectSingleNode("friendlyName")
                If friendlyNameNode Is Nothing Then
                    friendlyNameNode = doc.CreateElement("friendlyName")
                    deviceConfigNode.AppendChild(friendlyNameNode)
                End If
                friendlyNameNode.InnerText = dei.FriendlyName

            Next

            ' Nothing is written until here; any exception in the block skips Save and is shown in
            ' a message box.
            config.Save()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The apply error is caught inside btnApply_Click, so the dialog closes with OK even if
        ' saving failed.
        btnApply_Click(sender, e)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub lstDevices_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDevices.SelectedIndexChanged
        ' SelectedIndex is -1 when the selection is cleared, and that case is ignored.
        If _IsLoaded And Me.lstDevices.SelectedIndex >= 0 Then
            Me.btnOK.Enabled = True
            Me.btnApply.Enabled = True

            ' Save must come before Load: it stores the edits into the previous device, and then
            ' LoadDeviceInfo makes the new selection current.
            SaveDeviceInfo()
            LoadDeviceInfo()
        End If
    End Sub

    Private Sub lstFrameSizes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFrameSizes.SelectedIndexChanged
        ' Only a user's change of size is stored, not the selection made while the list is being
        ' rebuilt.
        If _IsLoaded And Not _LoadingSizeList Then
            btnOK.Enabled = True
            btnApply.Enabled = True
            SaveDeviceInfo()
        End If
    End Sub

    Private Sub btnUploadpath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUploadpath.Click
        Me.FBD.Description = "Upload Path"
        ' The folder dialog opens at the current path, and the text box is replaced only if the
        ' user confirms.
        Me.FBD.SelectedPath = Me.tbUploadPath.Text
        If Me.FBD.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.tbUploadPath.Text = Me.FBD.SelectedPath
        End If

    End Sub

    Private Sub btnStillspath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStillspath.Click
        Me.FBD.Description = "Stills Path"
        ' Same pattern as the upload folder, sharing the single FBD dialog.
        Me.FBD.SelectedPath = Me.tbStillPath.Text
        If Me.FBD.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.tbStillPath.Text = Me.FBD.SelectedPath
        End If
    End Sub
End Class

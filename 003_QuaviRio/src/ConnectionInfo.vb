''' <summary>
''' Holds what is known about one connection and fills it in from XML. The string overload parses
''' the text and hands the root element to the node overload. The node overload maps named child
''' elements onto properties, and onto the FolderInfo created in the constructor. A property changes
''' only when its child element is present, so a partial message keeps earlier values and repeated
''' calls merge. Two read-only properties format the connected time and the speed for display.
''' </summary>
Public Class ConnectionInfo
    Public Property Key As String = Nothing
    Public Property ExtConfId As String = Nothing
    Public Property ExtConfSDKSecret As String = Nothing
    Public Property ExtConfSDKKey As String = Nothing
    Public Property ExtConfStartURL As String = Nothing
    Public Property MachineName As String = String.Empty
    Public Property ConnectedTime As DateTime
    Public ReadOnly Property ConnectedTimeString() As String
        Get
            ' Gives 24-hour hours and minutes, for example 14:05, without date or seconds; an
            ' unset time gives 00:00.
            Return ConnectedTime.ToString("HH:mm")
        End Get
    End Property
    Public Property IPAddress As String = String.Empty
    Public Property ConnectionBytesPerSecond As Integer = 0
    Public ReadOnly Property ConnectionBytesPerSecondString() As String
        Get
            ' Dividing with / yields a Double, so 1536 bytes per second gives 1.5 and shows "1.50
            ' KB/sec"; zero or negative speed gives an empty string instead.
            Dim kb As Double = ConnectionBytesPerSecond / 1024
            If kb > 0 Then
                Return kb.ToString("0.00") & " KB/sec"
            Else
                Return String.Empty
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is a public field rather than a property, so callers can replace or clear the instance
    ''' that SetFromXml writes into.
    ''' </summary>
    Public FolderInfo As FolderInfo
    Public Property InVideoConference As Boolean = False
    Public Property SupportsVitals As Boolean = False
    Public Property SupportsSteth As Boolean = False
    Public Property SupportsVideoAudio As Boolean = False
    Public Property hasVideo As Boolean = False
    Public Property hasSteth As Boolean = False
    Public Property hasAudio As Boolean = False
    Public Property InAudioConference As Boolean = False
    Public Property InVitalSession As Boolean = False
    Public Property InStethSession As Boolean = False
    Public Property PendingFilesCount As Integer = 0
    Public Property TestingBandwidth As Boolean
    Public Property UserSiteId As String = CStr(False)
    Public Property UserSiteName As String = CStr(False)
    Public Sub New()
        ' SetFromXml writes the folder values straight into this object without a null check, so
        ' it must exist before any parse.
        FolderInfo = New FolderInfo()
    End Sub
    Public Sub SetFromXml(ByVal xml As String)
        Dim doc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
        ' LoadXml throws on malformed text, and then no property is assigned.
        doc.LoadXml(xml)
        Dim xnode As System.Xml.XmlNode = doc.DocumentElement
        SetFromXml(xnode)
    End Sub
    Public Sub SetFromXml(ByVal xmlNode As System.Xml.XmlNode)
        ' The indexer returns the first child element with this name, or Nothing, in which case
        ' the current value is kept.
        If (xmlNode("CONID") IsNot Nothing) Then
            Me.Key = xmlNode("CONID").InnerText
        End If
        If (xmlNode("EXTCONFID") IsNot Nothing) Then
            Me.ExtConfId = xmlNode("EXTCONFID").InnerText
        End If
        If (xmlNode("EXTCONFSTARTURL") IsNot Nothing) Then
            Me.ExtConfStartURL = xmlNode("EXTCONFSTARTURL").InnerText
        End If
        If (xmlNode("EXTCONFSDKKEY") IsNot Nothing) Then
            Me.ExtConfSDKKey = xmlNode("EXTCONFSDKKEY").InnerText
        End If
        If (xmlNode("EXTCONFSDKSECRET") IsNot Nothing) Then
            Me.ExtConfSDKSecret = xmlNode("EXTCONFSDKSECRET").InnerText
        End If
        If (xmlNode("IP") IsNot Nothing) Then
            Me.IPAddress = xmlNode("IP").InnerText
        End If
        If (xmlNode("SPEED") IsNot Nothing) Then
            ' Convert.ToInt32 throws on non-numeric or overflowing text; properties assigned
            ' earlier in the same call keep their new values.
            Me.ConnectionBytesPerSecond = Convert.ToInt32(xmlNode("SPEED").InnerText)
        End If
        If (xmlNode("VIDEOCONF") IsNot Nothing) Then
            ' Only the exact text "1" counts as true; "true" or "yes" give False.
            If (xmlNode("VIDEOCONF").InnerText = "1") Then
                Me.InVideoConference = True
            Else
                Me.InVideoConference = False
            End If
        End If
        If (xmlNode("AUDIOCONF") IsNot Nothing) Then
            If (xmlNode("AUDIOCONF").InnerText = "1") Then
                InAudioConference = True
            Else
                InAudioConference = False
            End If
        End If
        If (xmlNode("VITALSESS") IsNot Nothing) Then
            ' A present element means vitals are supported; "-1" withdraws support and leaves
            ' InVitalSession unchanged, "1" marks the session active, any other text clears it.
            _SupportsVitals = True
            If (xmlNode("VITALSESS").InnerText = "1") Then
                InVitalSession = True
            ElseIf xmlNode("VITALSESS").InnerText = "-1" Then
                _SupportsVitals = False
            Else
                InVitalSession = False
            End If
        End If
        If (xmlNode("STETHSESS") IsNot Nothing) Then
            ' Same three-way rule as VITALSESS, applied to the steth flags.
            _SupportsSteth = True
            If (xmlNode("STETHSESS").InnerText = "1") Then
                InStethSession = True
            ElseIf xmlNode("STETHSESS").InnerText = "-1" Then
                _SupportsSteth = False
            Else
                InStethSession = False
            End If
        End If
        If (xmlNode("SUPPORTSVIDEOAUDIO") IsNot Nothing) Then
            ' Any text other than exactly "False" counts as supported, so "false" or "0" still
            ' give True.
            _SupportsVideoAudio = True
            If (xmlNode("SUPPORTSVIDEOAUDIO").InnerText = "False") Then
                _SupportsVideoAudio = False
            End If
        End If
        If (xmlNode("HASVIDEO") IsNot Nothing) Then
            ' Uses the same rule: presence means True, unless the text is exactly "False".
            hasVideo = True
            If (xmlNode("HASVIDEO").InnerText = "False") Then
                hasVideo = False
            End If
        End If
        If (xmlNode("HASAUDIO") IsNot Nothing) Then
            hasAudio = True
            If (xmlNode("HASAUDIO").InnerText = "False") Then
                hasAudio = False
            End If
        End If
        If (xmlNode("HASSTETH") IsNot Nothing) Then
            hasSteth = True
            If (xmlNode("HASSTETH").InnerText = "False") Then
                hasSteth = False
            End If
        End If
        If (xmlNode("CONTIME") IsNot Nothing) Then
            ' On failure TryParse sets the output to DateTime.MinValue, so an unparsable CONTIME
            ' resets the time, which then shows as 00:00.
            DateTime.TryParse(xmlNode("CONTIME").InnerText, _ConnectedTime)
        End If
        If (xmlNode("FLDID") IsNot Nothing) Then
            Me.FolderInfo.FolderId = xmlNode("FLDID").InnerText
        End If
        If (xmlNode("DESC") IsNot Nothing) Then
            Me.FolderInfo.Description = xmlNode("DESC").InnerText
        End If
        If (xmlNode("FLDVID") IsNot Nothing) Then
            Me.FolderInfo.VisibleId = xmlNode("FLDVID").InnerText
        End If
        If (xmlNode("CREATED") IsNot Nothing) Then
            Me.FolderInfo.CreatedDt = xmlNode("CREATED").InnerText
        End If
        If (xmlNode("MNAME") IsNot Nothing) Then
            MachineName = xmlNode("MNAME").InnerText
        End If
        If (xmlNode("NUMFILES") IsNot Nothing) Then
            ' Throws on non-numeric or overflowing text, like SPEED.
            PendingFilesCount = Convert.ToInt32(xmlNode("NUMFILES").InnerText)
        End If
        If (xmlNode("TESTBANDWIDTH") IsNot Nothing) Then
            ' Only "1" sets the flag; any other text clears it.
            If (xmlNode("TESTBANDWIDTH").InnerText = "1") Then
                TestingBandwidth = True
            Else
                TestingBandwidth = False
            End If
        End If
        If (xmlNode("SITEID") IsNot Nothing) Then
            ' Until SITEID or SITENAME arrive, these keep their initial value CStr(False), the
            ' text "False".
            UserSiteId = xmlNode("SITEID").InnerText
        End If
        If (xmlNode("SITENAME") IsNot Nothing) Then
            UserSiteName = xmlNode("SITENAME").InnerText
        End If
    End Sub
End Class

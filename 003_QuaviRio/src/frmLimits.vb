''' <summary>
''' Dialog for editing vital-sign alarm limits held as XML, with a LIMITS root whose child elements
''' each carry LOW and HIGH values. The constructor parses that XML into hlimits, a table of
''' VitalLimit objects keyed by element name. The Load handler shows six vitals as integer Min/Max
''' entries in a property table bound to the PG grid. On OK, the edited values go back into the
''' VitalLimit objects, are written into a fresh parse of the stored XML, and are sent as a
''' LIMITSSET command for a folder id; Cancel sends nothing.
''' </summary>
Public Class frmLimits
    ''' <summary>
    ''' Holds the twelve integer "&lt;vital&gt; Min"/"&lt;vital&gt; Max" entries that the grid
    ''' edits; the OK handler reads them back by those exact names.
    ''' </summary>
    Private prop As New PropertyT.PropertyTable
    ''' <summary>
    ''' Raw limits XML; OK re-parses it as the template to update, then replaces it with the XML
    ''' that was sent.
    ''' </summary>
    Private limit As String
    ''' <summary>
    ''' Maps element names such as "SPO2" or "Mean" to VitalLimit objects; the same objects are read
    ''' at Load and updated on OK.
    ''' </summary>
    Private hlimits As New Hashtable
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim xd As System.Xml.XmlDocument
        Dim xnoL As System.Xml.XmlNode
        Dim xn As System.Xml.XmlNode
        Dim lm As VitalLimit

        ' These lookups rely on Load having ensured all six keys exist, so lm is never Nothing
        ' here.
        lm = hlimits.Item("SPO2")
        lm.MinValue = prop.Item("SPO2 Min")
        lm.MaxValue = prop.Item("SPO2 Max")

        lm = hlimits.Item("PP")
        lm.MinValue = prop.Item("PP Min")
        lm.MaxValue = prop.Item("PP Max")

        lm = hlimits.Item("HR")
        lm.MinValue = prop.Item("HR Min")
        lm.MaxValue = prop.Item("HR Max")

        lm = hlimits.Item("Systolic")
        lm.MinValue = prop.Item("Systolic Min")
        lm.MaxValue = prop.Item("Systolic Max")

        lm = hlimits.Item("Diastolic")
        lm.MinValue = prop.Item("Diastolic Min")
        lm.MaxValue = prop.Item("Diastolic Max")


        lm = hlimits.Item("Mean")
        lm.MinValue = prop.Item("Mean Min")
        lm.MaxValue = prop.Item("Mean Max")

        ' Re-parses the stored text rather than building new XML, so attributes and element order
        ' from the original, including FLD_ID, are kept.
        xd = New System.Xml.XmlDocument
        xd.LoadXml(limit)

        xn = xd.Item("LIMITS")
        For Each xnoL In xn
            If Not xnoL Is Nothing Then
                ' Each child's element name is the hlimits key; any element other than the six
                ' edited ones still carries the value parsed in the constructor.
                lm = hlimits.Item(xnoL.Name)
                xnoL.Item("LOW").InnerText = lm.MinValue
                xnoL.Item("HIGH").InnerText = lm.MaxValue
            End If
        Next
        ' The folder id comes from the LIMITS root's FLD_ID attribute; only when that is absent
        ' does it fall back to the patient selected in frm_Conlist, and it stays empty if none is
        ' selected.
        Dim fld_guid As String
        fld_guid = ""
        If xn.Attributes.ItemOf("FLD_ID") Is Nothing Then
            If frm_Conlist.lvPatients.SelectedItems.Count > 0 Then
                Dim lwi As ListViewItem = frm_Conlist.lvPatients.SelectedItems.Item(0)
                Dim ci As ConnectionInfo = lwi.Tag
                fld_guid = ci.FolderInfo.FolderId
            End If

        Else
            fld_guid = xn.Attributes.ItemOf("FLD_ID").Value
        End If
        ' ASCII encoding turns any non-ASCII character in the XML into '?'.
        Net_Client.SendCommand("LIMITSSET", fld_guid, System.Text.Encoding.ASCII.GetBytes(xd.OuterXml))
        limit = xd.OuterXml

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmLimits_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lm As VitalLimit
        ' The last argument of each spec is its default value; Min and Max entries are grouped in
        ' the grid by category (SPO2, PP, HR, NIBP).
        prop.Properties.Add(New PropertyT.PropertySpec("SPO2 Min", GetType(Int32), "SPO2", "", 101))
        prop.Properties.Add(New PropertyT.PropertySpec("SPO2 Max", GetType(Int32), "SPO2", "", 90))

        prop.Properties.Add(New PropertyT.PropertySpec("PP Min", GetType(Int32), "PP", "", 140))
        prop.Properties.Add(New PropertyT.PropertySpec("PP Max", GetType(Int32), "PP", "", 50))

        prop.Properties.Add(New PropertyT.PropertySpec("HR Min", GetType(Int32), "HR", "", 140))
        prop.Properties.Add(New PropertyT.PropertySpec("HR Max", GetType(Int32), "HR", "", 50))

        prop.Properties.Add(New PropertyT.PropertySpec("Systolic Min", GetType(Int32), "NIBP", "", 140))
        prop.Properties.Add(New PropertyT.PropertySpec("Systolic Max", GetType(Int32), "NIBP", "", 50))

        prop.Properties.Add(New PropertyT.PropertySpec("Diastolic Min", GetType(Int32), "NIBP", "", 140))
        prop.Properties.Add(New PropertyT.PropertySpec("Diastolic Max", GetType(Int32), "NIBP", "", 50))

        prop.Properties.Add(New PropertyT.PropertySpec("Mean Min", GetType(Int32), "NIBP", "", 140))
        prop.Properties.Add(New PropertyT.PropertySpec("Mean Max", GetType(Int32), "NIBP", "", 50))

        lm = hlimits.Item("SPO2")

        ' Hashtable.Item returns Nothing for a missing key; a zero/zero placeholder is then added
        ' so the OK handler's fixed lookups always find an entry.
        If Not lm Is Nothing Then
            prop.Item("SPO2 Min") = lm.MinValue
            prop.Item("SPO2 Max") = lm.MaxValue
        Else
            hlimits.Add("SPO2", New VitalLimit("SPO2", 0, 0))
        End If

        lm = hlimits.Item("PP")
        If Not lm Is Nothing Then
            prop.Item("PP Min") = lm.MinValue
            prop.Item("PP Max") = lm.MaxValue
        Else
            hlimits.Add("PP", New VitalLimit("PP", 0, 0))
        End If

        lm = hlimits.Item("HR")
        If Not lm Is Nothing Then
            prop.Item("HR Min") = lm.MinValue
            prop.Item("HR Max") = lm.MaxValue
        Else
            hlimits.Add("HR", New VitalLimit("HR", 0, 0))
        End If

        lm = hlimits.Item("Systolic")
        If Not lm Is Nothing Then
            prop.Item("Systolic Min") = lm.MinValue
            prop.Item("Systolic Max") = lm.MaxValue
        Else
            hlimits.Add("Systolic", New VitalLimit("Systolic", 0, 0))
        End If

        lm = hlimits.Item("Diastolic")
        If Not lm Is Nothing Then
            prop.Item("Diastolic Min") = lm.MinValue
            prop.Item("Diastolic Max") = lm.MaxValue
        Else
            hlimits.Add("Diastolic", New VitalLimit("Diastolic", 0, 0))
        End If

        lm = hlimits.Item("Mean")
        If Not lm Is Nothing Then
            prop.Item("Mean Min") = lm.MinValue
            prop.Item("Mean Max") = lm.MaxValue
        Else
            hlimits.Add("Mean", New VitalLimit("Mean", 0, 0))
        End If

        ' Binding is done last, so the grid shows values already copied from hlimits.
        PG.SelectedObject = prop
    End Sub
    ''' <summary>
    ''' Runs before Load, which is why hlimits is already filled when Load reads it.
    ''' </summary>
    Sub New(ByRef mylimits As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim mxd As New System.Xml.XmlDocument
        limit = mylimits
        mxd.LoadXml(mylimits)
        Dim xno As System.Xml.XmlNode, ln As System.Xml.XmlNode
        Dim mylim As VitalLimit
        xno = mxd.Item("LIMITS")
        For Each ln In xno
            If Not ln Is Nothing Then
                mylim = New VitalLimit(ln.Name, ln.Item("LOW").InnerText, ln.Item("HIGH").InnerText)
                ' Hashtable.Add throws if two children share the same element name.
                hlimits.Add(mylim.Name, mylim)
            End If
        Next

    End Sub

End Class

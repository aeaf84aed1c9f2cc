''' <summary>
''' The vital limits the server sends as LIMITS XML: one child element per vital with LOW and HIGH,
''' and the folder id in the FLD_ID attribute of the root. Setting Limits parses the XML and
''' raises ChangeValue.
''' </summary>
Public Class VitalLimits
    Public Event ChangeValue(ByVal Sender As Object)

    Private mvar_Limits As String
    Private mvar_FLD_ID As String = String.Empty
    Private mvar_Items As New Hashtable

    Public Property Limits() As String
        Get
            Return mvar_Limits
        End Get
        Set(ByVal value As String)
            Dim xd As New Xml.XmlDocument
            Dim xn As Xml.XmlNode
            Dim items As New Hashtable

            xd.LoadXml(value)
            xn = xd.Item("LIMITS")
            For Each ln As Xml.XmlNode In xn.ChildNodes
                If ln.NodeType = Xml.XmlNodeType.Element Then
                    items(ln.Name) = New VitalLimit(ln.Name, ln.Item("LOW").InnerText, ln.Item("HIGH").InnerText)
                End If
            Next
            If xn.Attributes.ItemOf("FLD_ID") IsNot Nothing Then
                mvar_FLD_ID = xn.Attributes.ItemOf("FLD_ID").Value
            Else
                mvar_FLD_ID = String.Empty
            End If
            mvar_Items = items
            mvar_Limits = value

            RaiseEvent ChangeValue(Me)
        End Set
    End Property

    Public ReadOnly Property FLD_ID() As String
        Get
            Return mvar_FLD_ID
        End Get
    End Property

    ''' <summary>
    ''' The limits of one vital by its element name, or Nothing if the XML has none.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Key As String) As VitalLimit
        Get
            Return CType(mvar_Items(Key), VitalLimit)
        End Get
    End Property
End Class

' Declares data classes for XML request and response payloads in the ValbeFen namespace. Each
' class stores values in private backing fields and exposes them through public read/write
' properties that only store and return values. All the types share one XML type namespace through
' XmlTypeAttribute, and XmlSerializer maps their members by property name. Several classes nest
' others: GetObjectContentsRequest holds an ObjectFilter, GoupAndSiteInfo holds GroupInfo and
' DefaultSiteInfo arrays, VitalValues holds releventGlucoseVitals, AddVitalsRequest holds
' GlucoseVitalss, and matchPatientClassResponse holds matchPatientInfoClassResponse. No member
' calls another, so callers just fill properties before serializing and read them after
' deserializing.
Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace ValbeFen
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class ObjectFilter
    Inherits Object

    ''' <summary>
    ''' Holds the search criteria nested in GetObjectContentsRequest.Filter. XmlSerializer needs a
    ''' public parameterless constructor, which each class here gets implicitly. Adding a
    ''' constructor with parameters, and no parameterless one, would stop these types from
    ''' deserializing. Both ID fields are Integer and have no Specified companion, so an unset
    ''' filter still serializes them as 0. A receiver therefore cannot tell 0 from not set.
    ''' </summary>
    Private specialtyFilterIDField As Integer

    Private subSpecialtyFilterIDField As Integer

    ''' <summary>
    ''' String fields default to Nothing, and XmlSerializer leaves a Nothing string out of the
    ''' output entirely. An empty string instead produces an empty element, so the two values look
    ''' different on the wire.
    ''' </summary>
    Private containsTextField As String

    ''' <summary>
    ''' The range bounds are kept as text, not Date. No parsing or checking happens here: whatever
    ''' text the caller sets is sent as it is, and start is never compared with end.
    ''' </summary>
    Private dateRangeStartField As String

    Private dateRangeEndField As String

    ''' <summary>
    ''' No XmlElementAttribute overrides the names, so each property name becomes its XML element
    ''' name. Renaming SpecialtyFilterID would change the wire format. DebuggerStepThroughAttribute
    ''' on every class makes the debugger step over these accessors instead of into them.
    ''' </summary>
    Public Property SpecialtyFilterID() As Integer
        Get
            Return Me.specialtyFilterIDField
        End Get
        Set(ByVal value As Integer)
            Me.specialtyFilterIDField = value
        End Set
    End Property

    Public Property SubSpecialtyFilterID() As Integer
        Get
            Return Me.subSpecialtyFilterIDField
        End Get
        Set(ByVal value As Integer)
            Me.subSpecialtyFilterIDField = value
        End Set
    End Property

    Public Property ContainsText() As String
        Get
            Return Me.containsTextField
        End Get
        Set(ByVal value As String)
            Me.containsTextField = value
        End Set
    End Property

    Public Property DateRangeStart() As String
        Get
            Return Me.dateRangeStartField
        End Get
        Set(ByVal value As String)
            Me.dateRangeStartField = value
        End Set
    End Property

    Public Property DateRangeEnd() As String
        Get
            Return Me.dateRangeEndField
        End Get
        Set(ByVal value As String)
            Me.dateRangeEndField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetObjectContentsRequest
    Inherits Object

    ''' <summary>
    ''' Request naming a parent object and how its contents should be listed.
    ''' SerializableAttribute-based formatters persist the private backing fields, while
    ''' XmlSerializer works through the public properties. So renaming a field affects the first
    ''' kind of serialization, and renaming a property affects the second.
    ''' </summary>
    Private parentObjectIDField As Integer

    ''' <summary>
    ''' ParentObjectIDType and CurrentViewMode are free-form strings. The setters accept any value,
    ''' including Nothing, without checking it.
    ''' </summary>
    Private parentObjectIDTypeField As String

    Private currentViewModeField As String

    Private includeAllField As Boolean

    ''' <summary>
    ''' isShare and shareID are independent, so setting one does not change the other. When isShare
    ''' is False, shareID still serializes, defaulting to 0.
    ''' </summary>
    Private isShareField As Boolean

    Private shareIDField As Integer

    ''' <summary>
    ''' Filter holds a reference to a nested ObjectFilter. If it is left as Nothing, no Filter
    ''' element is written; if it is set, its properties appear as child elements. The getter
    ''' returns that same instance, so edits made through it change this request.
    ''' </summary>
    Private filterField As ObjectFilter

    Private viewingPublicPrivateStatusField As Boolean

    Public Property ParentObjectID() As Integer
        Get
            Return Me.parentObjectIDField
        End Get
        Set(ByVal value As Integer)
            Me.parentObjectIDField = value
        End Set
    End Property

    Public Property ParentObjectIDType() As String
        Get
            Return Me.parentObjectIDTypeField
        End Get
        Set(ByVal value As String)
            Me.parentObjectIDTypeField = value
        End Set
    End Property

    Public Property CurrentViewMode() As String
        Get
            Return Me.currentViewModeField
        End Get
        Set(ByVal value As String)
            Me.currentViewModeField = value
        End Set
    End Property

    ''' <summary>
    ''' IncludeAll and ViewingPublicPrivateStatus are Booleans that always serialize. A request
    ''' built without touching them sends both as false.
    ''' </summary>
    Public Property IncludeAll() As Boolean
        Get
            Return Me.includeAllField
        End Get
        Set(ByVal value As Boolean)
            Me.includeAllField = value
        End Set
    End Property

    ''' <summary>
    ''' The lowercase names isShare and shareID are the XML element names. XML element matching is
    ''' case-sensitive, so changing their case changes the serialized document.
    ''' </summary>
    Public Property isShare() As Boolean
        Get
            Return Me.isShareField
        End Get
        Set(ByVal value As Boolean)
            Me.isShareField = value
        End Set
    End Property

    Public Property shareID() As Integer
        Get
            Return Me.shareIDField
        End Get
        Set(ByVal value As Integer)
            Me.shareIDField = value
        End Set
    End Property

    Public Property Filter() As ObjectFilter
        Get
            Return Me.filterField
        End Get
        Set(ByVal value As ObjectFilter)
            Me.filterField = value
        End Set
    End Property

    Public Property ViewingPublicPrivateStatus() As Boolean
        Get
            Return Me.viewingPublicPrivateStatusField
        End Get
        Set(ByVal value As Boolean)
            Me.viewingPublicPrivateStatusField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class CreateShareRequest
    Inherits Object

    ''' <summary>
    ''' An array property serializes as a wrapper element with one child per item: Shares holds
    ''' string children, and an Integer array uses int children. A Nothing array is left out, while
    ''' a zero-length array produces an empty wrapper, so the two can be told apart.
    ''' </summary>
    Private sharesField() As String

    Private nameField As String

    Private usersByEmailField() As String

    ''' <summary>
    ''' UserIdsBySelection and UsersByEmail are separate lists with no deduplication or cross-check.
    ''' The same user given both ways, or twice in one list, passes through unchanged.
    ''' </summary>
    Private userIdsBySelectionField() As Integer

    ''' <summary>
    ''' Expires is a String, so its format is whatever the caller supplies. It is not parsed or
    ''' checked against the current time.
    ''' </summary>
    Private expiresField As String

    Private isRestrictedField As Boolean

    ''' <summary>
    ''' The getter returns the stored array itself, not a copy. Changing an element of the returned
    ''' array changes this request; assigning a new array replaces it without touching the old one.
    ''' </summary>
    Public Property Shares() As String()
        Get
            Return Me.sharesField
        End Get
        Set(ByVal value As String())
            Me.sharesField = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return Me.nameField
        End Get
        Set(ByVal value As String)
            Me.nameField = value
        End Set
    End Property

    Public Property UsersByEmail() As String()
        Get
            Return Me.usersByEmailField
        End Get
        Set(ByVal value As String())
            Me.usersByEmailField = value
        End Set
    End Property

    Public Property UserIdsBySelection() As Integer()
        Get
            Return Me.userIdsBySelectionField
        End Get
        Set(ByVal value As Integer())
            Me.userIdsBySelectionField = value
        End Set
    End Property

    Public Property Expires() As String
        Get
            Return Me.expiresField
        End Get
        Set(ByVal value As String)
            Me.expiresField = value
        End Set
    End Property

    Public Property IsRestricted() As Boolean
        Get
            Return Me.isRestrictedField
        End Get
        Set(ByVal value As Boolean)
            Me.isRestrictedField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetAllClassOptionsRequest
    Inherits Object

    ''' <summary>
    ''' Single-flag request. OnlyImages is a Boolean with no Specified companion, so it always
    ''' serializes, and an untouched instance sends false.
    ''' </summary>
    Private onlyImagesField As Boolean

    Public Property OnlyImages() As Boolean
        Get
            Return Me.onlyImagesField
        End Get
        Set(ByVal value As Boolean)
            Me.onlyImagesField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class SaveGroupRequest

    ''' <summary>
    ''' This class omits the Inherits Object line the others carry, but every class derives from
    ''' Object, so it serializes the same way. GroupId and GroupSiteId default to 0, and 0 is sent
    ''' unless they are set.
    ''' </summary>
    Private groupIdField As Integer

    Private groupSiteIdField As Integer

    Private groupNameField As String

    ''' <summary>
    ''' SelectedGroups is a String array even though GroupId is an Integer. A value such as 12
    ''' therefore travels as the text 12 inside a string child element.
    ''' </summary>
    Private selectedGroupsField() As String

    Public Property GroupId() As Integer
        Get
            Return Me.groupIdField
        End Get
        Set(ByVal value As Integer)
            Me.groupIdField = value
        End Set
    End Property

    Public Property GroupSiteId() As Integer
        Get
            Return Me.groupSiteIdField
        End Get
        Set(ByVal value As Integer)
            Me.groupSiteIdField = value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return Me.groupNameField
        End Get
        Set(ByVal value As String)
            Me.groupNameField = value
        End Set
    End Property

    Public Property SelectedGroups() As String()
        Get
            Return Me.selectedGroupsField
        End Get
        Set(ByVal value As String())
            Me.selectedGroupsField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class DeleteGroupRequest
    Inherits Object

    ''' <summary>
    ''' Carries only GroupId. An instance created without setting it serializes with GroupId 0.
    ''' </summary>
    Private groupIdField As Integer

    Public Property GroupId() As Integer
        Get
            Return Me.groupIdField
        End Get
        Set(ByVal value As Integer)
            Me.groupIdField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetGroupResponse
    Inherits Object

    ''' <summary>
    ''' Holds four Integer arrays plus DefaultSite. The arrays are not linked by index and may
    ''' differ in length. Any of them is Nothing after deserialization when its element was absent,
    ''' so check for Nothing before iterating.
    ''' </summary>
    Private patient_IdsField() As Integer

    Private user_IdsField() As Integer

    Private patientsOfSite_IdsField() As Integer

    Private usersOfSite_IdsField() As Integer

    ''' <summary>
    ''' DefaultSite is a plain Integer, so a document without a DefaultSite element leaves it at 0.
    ''' </summary>
    Private defaultSiteField As Integer

    ''' <summary>
    ''' Names with underscores, such as Patient_Ids, are used as element names unchanged, so the XML
    ''' must use the same spelling to bind.
    ''' </summary>
    Public Property Patient_Ids() As Integer()
        Get
            Return Me.patient_IdsField
        End Get
        Set(ByVal value As Integer())
            Me.patient_IdsField = value
        End Set
    End Property

    Public Property User_Ids() As Integer()
        Get
            Return Me.user_IdsField
        End Get
        Set(ByVal value As Integer())
            Me.user_IdsField = value
        End Set
    End Property

    Public Property PatientsOfSite_Ids() As Integer()
        Get
            Return Me.patientsOfSite_IdsField
        End Get
        Set(ByVal value As Integer())
            Me.patientsOfSite_IdsField = value
        End Set
    End Property

    Public Property UsersOfSite_Ids() As Integer()
        Get
            Return Me.usersOfSite_IdsField
        End Get
        Set(ByVal value As Integer())
            Me.usersOfSite_IdsField = value
        End Set
    End Property

    Public Property DefaultSite() As Integer
        Get
            Return Me.defaultSiteField
        End Get
        Set(ByVal value As Integer)
            Me.defaultSiteField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetGroupRequest
    Inherits Object
    

    ''' <summary>
    ''' Same shape as DeleteGroupRequest but a distinct type with its own XML type name. A
    ''' serializer built for one of them will not accept the other.
    ''' </summary>
    Private groupIdField As Integer


    Public Property GroupId() As Integer
        Get
            Return Me.groupIdField
        End Get
        Set(ByVal value As Integer)
            Me.groupIdField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GroupInfo
    Inherits Object

    ''' <summary>
    ''' Pairs an Integer Id with a GroupName. It is the item type of GoupAndSiteInfo.GroupInfo,
    ''' where each entry is written as a GroupInfo child element.
    ''' </summary>
    Private idField As Integer

    Private groupNameField As String

    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    Public Property GroupName() As String
        Get
            Return Me.groupNameField
        End Get
        Set(ByVal value As String)
            Me.groupNameField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GoupAndSiteInfo
    Inherits Object

    ''' <summary>
    ''' Returns two arrays together. XmlTypeAttribute names no type, so the class name as spelled is
    ''' the XML type name, and renaming the class changes what the XML carries.
    ''' </summary>
    Private groupInfoField() As GroupInfo

    Private siteInfoField() As DefaultSiteInfo

    ''' <summary>
    ''' The property shares its name with its item type. Each entry is therefore written as a
    ''' GroupInfo child inside a GroupInfo wrapper element.
    ''' </summary>
    Public Property GroupInfo() As GroupInfo()
        Get
            Return Me.groupInfoField
        End Get
        Set(ByVal value As GroupInfo())
            Me.groupInfoField = value
        End Set
    End Property

    ''' <summary>
    ''' SiteInfo items are DefaultSiteInfo objects, each written as a DefaultSiteInfo child inside a
    ''' SiteInfo wrapper. This array is independent of GroupInfo and may differ in length.
    ''' </summary>
    Public Property SiteInfo() As DefaultSiteInfo()
        Get
            Return Me.siteInfoField
        End Get
        Set(ByVal value As DefaultSiteInfo())
            Me.siteInfoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class DefaultSiteInfo
    Inherits Object

    ''' <summary>
    ''' An entry deserialized without an Id element keeps Id at 0, and one without a SiteName
    ''' element keeps SiteName as Nothing.
    ''' </summary>
    Private siteNameField As String

    Private idField As Integer

    Public Property SiteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property

    Public Property Id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetAllClassRequest
    Inherits Object

    ''' <summary>
    ''' Identifies the current object by a type string and an Integer id. Both are stored as given,
    ''' so a mismatch between them is not detected here.
    ''' </summary>
    Private curObjIdTypeField As String

    Private curObjIdField As Integer

    ''' <summary>
    ''' curObjIdType and curObjId are the serialized element names. An XML document that uses
    ''' different casing will not bind to them during deserialization.
    ''' </summary>
    Public Property curObjIdType() As String
        Get
            Return Me.curObjIdTypeField
        End Get
        Set(ByVal value As String)
            Me.curObjIdTypeField = value
        End Set
    End Property

    Public Property curObjId() As Integer
        Get
            Return Me.curObjIdField
        End Get
        Set(ByVal value As Integer)
            Me.curObjIdField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GetPatientTreeRequest
    Inherits Object

    ''' <summary>
    ''' Sites and Roles are single strings, not arrays, so several values would have to be packed
    ''' into one string by the caller. This class neither splits nor validates them.
    ''' </summary>
    Private sitesField As String

    Private rolesField As String

    Public Property Sites() As String
        Get
            Return Me.sitesField
        End Get
        Set(ByVal value As String)
            Me.sitesField = value
        End Set
    End Property

    Public Property Roles() As String
        Get
            Return Me.rolesField
        End Get
        Set(ByVal value As String)
            Me.rolesField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class HttpContextInfo
    Inherits Object

    ''' <summary>
    ''' Pairs an Integer UserId with the soauth string. No link between the two is enforced, and
    ''' both are stored exactly as assigned.
    ''' </summary>
    Private userIdField As Integer

    Private soauthField As String

    Public Property UserId() As Integer
        Get
            Return Me.userIdField
        End Get
        Set(ByVal value As Integer)
            Me.userIdField = value
        End Set
    End Property

    ''' <summary>
    ''' soauth keeps its lowercase name as the serialized element name.
    ''' </summary>
    Public Property soauth() As String
        Get
            Return Me.soauthField
        End Get
        Set(ByVal value As String)
            Me.soauthField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class IsVitalDeviceInUseResponseClass
    Inherits Object

    ''' <summary>
    ''' Response carrying SerialNumber and Model with an in-use flag and InUseBy text. The flag and
    ''' InUseBy are set independently, so rely on isVitalDeviceInUse rather than on whether InUseBy
    ''' is empty.
    ''' </summary>
    Private serialNumberField As String

    Private modelField As String

    Private isVitalDeviceInUseField As Boolean

    Private inUseByField As String

    Public Property SerialNumber() As String
        Get
            Return Me.serialNumberField
        End Get
        Set(ByVal value As String)
            Me.serialNumberField = value
        End Set
    End Property

    Public Property Model() As String
        Get
            Return Me.modelField
        End Get
        Set(ByVal value As String)
            Me.modelField = value
        End Set
    End Property

    ''' <summary>
    ''' isVitalDeviceInUse begins lowercase while the other properties here do not, and the
    ''' serialized element keeps that exact name.
    ''' </summary>
    Public Property isVitalDeviceInUse() As Boolean
        Get
            Return Me.isVitalDeviceInUseField
        End Get
        Set(ByVal value As Boolean)
            Me.isVitalDeviceInUseField = value
        End Set
    End Property

    Public Property InUseBy() As String
        Get
            Return Me.inUseByField
        End Get
        Set(ByVal value As String)
            Me.inUseByField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class IsVitalDeviceInUseRequestClass
    Inherits Object

    ''' <summary>
    ''' Carries a serial number string and a PatientID. PatientID is an Integer, so an unset value
    ''' goes out as 0.
    ''' </summary>
    Private serialNumberField As String

    Private patientIDField As Integer

    Public Property SerialNumber() As String
        Get
            Return Me.serialNumberField
        End Get
        Set(ByVal value As String)
            Me.serialNumberField = value
        End Set
    End Property

    Public Property PatientID() As Integer
        Get
            Return Me.patientIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientIDField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class AuditParams
    Inherits Object

    ''' <summary>
    ''' Flat audit record that pairs some IDs with strings: SiteID with SiteName, PatientID with
    ''' PatientVisibleID, and ReferralID with ReferralVisibleID. Nothing here keeps each pair
    ''' consistent. Integer members default to 0 and always serialize, so an entry without a
    ''' referral still reports ReferralID 0.
    ''' </summary>
    Private actionField As String

    Private sourceField As String

    ''' <summary>
    ''' CUID is an Integer and CUUsername a String. Like the other pairs they are independent, so a
    ''' caller must set both.
    ''' </summary>
    Private cUIDField As Integer

    Private cUUsernameField As String

    Private siteIDField As Integer

    Private siteNameField As String

    Private patientIDField As Integer

    Private patientVisibleIDField As String

    Private referralIDField As Integer

    Private referralVisibleIDField As String

    ''' <summary>
    ''' ObjectType, ObjectID and ObjectAddtnl describe one object. ObjectAddtnl is free text with no
    ''' length limit applied here.
    ''' </summary>
    Private objectTypeField As String

    Private objectIDField As Integer

    Private objectAddtnlField As String

    ''' <summary>
    ''' Action and Source are plain strings, not restricted to any fixed set of values.
    ''' </summary>
    Public Property Action() As String
        Get
            Return Me.actionField
        End Get
        Set(ByVal value As String)
            Me.actionField = value
        End Set
    End Property

    Public Property Source() As String
        Get
            Return Me.sourceField
        End Get
        Set(ByVal value As String)
            Me.sourceField = value
        End Set
    End Property

    Public Property CUID() As Integer
        Get
            Return Me.cUIDField
        End Get
        Set(ByVal value As Integer)
            Me.cUIDField = value
        End Set
    End Property

    Public Property CUUsername() As String
        Get
            Return Me.cUUsernameField
        End Get
        Set(ByVal value As String)
            Me.cUUsernameField = value
        End Set
    End Property

    Public Property SiteID() As Integer
        Get
            Return Me.siteIDField
        End Get
        Set(ByVal value As Integer)
            Me.siteIDField = value
        End Set
    End Property

    Public Property SiteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property

    Public Property PatientID() As Integer
        Get
            Return Me.patientIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientIDField = value
        End Set
    End Property

    Public Property PatientVisibleID() As String
        Get
            Return Me.patientVisibleIDField
        End Get
        Set(ByVal value As String)
            Me.patientVisibleIDField = value
        End Set
    End Property

    Public Property ReferralID() As Integer
        Get
            Return Me.referralIDField
        End Get
        Set(ByVal value As Integer)
            Me.referralIDField = value
        End Set
    End Property

    Public Property ReferralVisibleID() As String
        Get
            Return Me.referralVisibleIDField
        End Get
        Set(ByVal value As String)
            Me.referralVisibleIDField = value
        End Set
    End Property

    Public Property ObjectType() As String
        Get
            Return Me.objectTypeField
        End Get
        Set(ByVal value As String)
            Me.objectTypeField = value
        End Set
    End Property

    Public Property ObjectID() As Integer
        Get
            Return Me.objectIDField
        End Get
        Set(ByVal value As Integer)
            Me.objectIDField = value
        End Set
    End Property

    Public Property ObjectAddtnl() As String
        Get
            Return Me.objectAddtnlField
        End Get
        Set(ByVal value As String)
            Me.objectAddtnlField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class releventGlucoseVitals
    Inherits Object

    ''' <summary>
    ''' One reading with a Double Value and a String TimeStamp. GlucoseVitalss keeps TimeStamp as a
    ''' Date instead, so moving data between the two needs explicit parsing or formatting.
    ''' XmlSerializer writes Double values in culture-invariant form, so 5.5 appears as 5.5 whatever
    ''' the local decimal separator.
    ''' </summary>
    Private valueField As Double

    Private timeStampField As String

    Public Property Value() As Double
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Double)
            Me.valueField = value
        End Set
    End Property

    Public Property TimeStamp() As String
        Get
            Return Me.timeStampField
        End Get
        Set(ByVal value As String)
            Me.timeStampField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class VitalValues
    Inherits Object

    ''' <summary>
    ''' Read-side vital record in which every reading except alertFactor is a String. Values arrive
    ''' as text and must be parsed before arithmetic, and a reading absent from the document stays
    ''' Nothing, not 0. AddVitalsRequest holds the same readings as Integer or Double.
    ''' </summary>
    Private nIBPSysField As String

    Private nIBPDiaField As String

    Private pulseField As String

    Private sPO2Field As String

    Private ppField As String

    Private heartRateField As String

    Private createdDateField As String

    ''' <summary>
    ''' alertFactor is the only Integer member, so it is always present in serialized output and
    ''' defaults to 0.
    ''' </summary>
    Private alertFactorField As Integer

    Private respirationField As String

    ''' <summary>
    ''' TemperatureC and TemperatureF, like WeightKGS and WeightLBS, are stored separately. No
    ''' conversion links them, so setting one leaves the other unchanged.
    ''' </summary>
    Private temperatureCField As String

    Private temperatureFField As String

    Private weightKGSField As String

    Private weightLBSField As String

    Private a1C1Field As String

    ''' <summary>
    ''' Glucose holds zero or more nested readings, each written as a releventGlucoseVitals child. A
    ''' Nothing array leaves the Glucose element out.
    ''' </summary>
    Private glucoseField() As releventGlucoseVitals

    Public Property NIBPSys() As String
        Get
            Return Me.nIBPSysField
        End Get
        Set(ByVal value As String)
            Me.nIBPSysField = value
        End Set
    End Property

    Public Property NIBPDia() As String
        Get
            Return Me.nIBPDiaField
        End Get
        Set(ByVal value As String)
            Me.nIBPDiaField = value
        End Set
    End Property

    Public Property Pulse() As String
        Get
            Return Me.pulseField
        End Get
        Set(ByVal value As String)
            Me.pulseField = value
        End Set
    End Property

    Public Property SPO2() As String
        Get
            Return Me.sPO2Field
        End Get
        Set(ByVal value As String)
            Me.sPO2Field = value
        End Set
    End Property

    Public Property PP() As String
        Get
            Return Me.ppField
        End Get
        Set(ByVal value As String)
            Me.ppField = value
        End Set
    End Property

    Public Property HeartRate() As String
        Get
            Return Me.heartRateField
        End Get
        Set(ByVal value As String)
            Me.heartRateField = value
        End Set
    End Property

    Public Property CreatedDate() As String
        Get
            Return Me.createdDateField
        End Get
        Set(ByVal value As String)
            Me.createdDateField = value
        End Set
    End Property

    ''' <summary>
    ''' alertFactor starts lowercase, and its XML element keeps that casing.
    ''' </summary>
    Public Property alertFactor() As Integer
        Get
            Return Me.alertFactorField
        End Get
        Set(ByVal value As Integer)
            Me.alertFactorField = value
        End Set
    End Property

    Public Property Respiration() As String
        Get
            Return Me.respirationField
        End Get
        Set(ByVal value As String)
            Me.respirationField = value
        End Set
    End Property

    Public Property TemperatureC() As String
        Get
            Return Me.temperatureCField
        End Get
        Set(ByVal value As String)
            Me.temperatureCField = value
        End Set
    End Property

    Public Property TemperatureF() As String
        Get
            Return Me.temperatureFField
        End Get
        Set(ByVal value As String)
            Me.temperatureFField = value
        End Set
    End Property

    Public Property WeightKGS() As String
        Get
            Return Me.weightKGSField
        End Get
        Set(ByVal value As String)
            Me.weightKGSField = value
        End Set
    End Property

    Public Property WeightLBS() As String
        Get
            Return Me.weightLBSField
        End Get
        Set(ByVal value As String)
            Me.weightLBSField = value
        End Set
    End Property

    Public Property A1C1() As String
        Get
            Return Me.a1C1Field
        End Get
        Set(ByVal value As String)
            Me.a1C1Field = value
        End Set
    End Property

    Public Property Glucose() As releventGlucoseVitals()
        Get
            Return Me.glucoseField
        End Get
        Set(ByVal value As releventGlucoseVitals())
            Me.glucoseField = value
        End Set
    End Property
End Class


<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class PatientVitalsRequest
    Inherits Object

    ''' <summary>
    ''' Requests vitals for one patient over a Date range. The Date members have no Specified
    ''' companion, so an unset rangeFrom or rangeTo still serializes, as Date.MinValue. The class
    ''' does not check that rangeFrom precedes rangeTo.
    ''' </summary>
    Private patientIDField As Integer

    ''' <summary>
    ''' XmlSerializer writes Date values as xs:dateTime text, and the Kind of the assigned value
    ''' decides whether an offset or UTC marker appears. Assigning values of one consistent Kind
    ''' keeps the output uniform.
    ''' </summary>
    Private rangeFromField As Date

    Private rangeToField As Date

    Public Property patientID() As Integer
        Get
            Return Me.patientIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientIDField = value
        End Set
    End Property

    Public Property rangeFrom() As Date
        Get
            Return Me.rangeFromField
        End Get
        Set(ByVal value As Date)
            Me.rangeFromField = value
        End Set
    End Property

    Public Property rangeTo() As Date
        Get
            Return Me.rangeToField
        End Get
        Set(ByVal value As Date)
            Me.rangeToField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class GlucoseVitalss
    Inherits Object

    ''' <summary>
    ''' Record used by AddVitalsRequest both as BloodSugar and as the items of BloodSugars.
    ''' </summary>
    Private glucoseVitalIDField As Integer

    ''' <summary>
    ''' Value and Units are separate, and nothing converts Value when Units changes; a reading of
    ''' 100 stays 100 whatever Units says.
    ''' </summary>
    Private valueField As Double

    Private unitsField As String

    ''' <summary>
    ''' Color is free text, stored as assigned.
    ''' </summary>
    Private colorField As String

    Private timeStampField As Date

    Public Property GlucoseVitalID() As Integer
        Get
            Return Me.glucoseVitalIDField
        End Get
        Set(ByVal value As Integer)
            Me.glucoseVitalIDField = value
        End Set
    End Property

    Public Property Value() As Double
        Get
            Return Me.valueField
        End Get
        Set(ByVal value As Double)
            Me.valueField = value
        End Set
    End Property

    Public Property Units() As String
        Get
            Return Me.unitsField
        End Get
        Set(ByVal value As String)
            Me.unitsField = value
        End Set
    End Property

    Public Property Color() As String
        Get
            Return Me.colorField
        End Get
        Set(ByVal value As String)
            Me.colorField = value
        End Set
    End Property

    ''' <summary>
    ''' TimeStamp is a Date here. Text that is not a valid xs:dateTime makes deserialization of the
    ''' whole document fail, rather than leaving just this property unset.
    ''' </summary>
    Public Property TimeStamp() As Date
        Get
            Return Me.timeStampField
        End Get
        Set(ByVal value As Date)
            Me.timeStampField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class AddVitalsRequest
    Inherits Object

    ''' <summary>
    ''' Write-side vital record for one patient, with readings as Integer or Double. No numeric
    ''' member has a Specified companion, so every reading is serialized even when unmeasured. An
    ''' unmeasured SPO2 goes out as 0, indistinguishable from a real 0.
    ''' </summary>
    Private patientIDField As Integer

    ''' <summary>
    ''' NIBPSYS and NIBPDIA share one NIBPUnits string, while PULS, SPO2, PP, HR and Respiration
    ''' each carry their own Units string.
    ''' </summary>
    Private nIBPSYSField As Integer

    Private nIBPDIAField As Integer

    Private nIBPUnitsField As String

    Private pULSField As Integer

    Private pULSUnitsField As String

    Private sPO2Field As Integer

    Private sPO2UnitsField As String

    Private ppField As Integer

    Private pPUnitsField As String

    Private hrField As Integer

    Private hRUnitsField As String

    ''' <summary>
    ''' Weight and temperature each appear in two units, as Doubles with no Units string, and are
    ''' kept independent. Setting WeightLBS to 150 leaves WeightKGS at 0 unless the caller fills it
    ''' too.
    ''' </summary>
    Private weightLBSField As Double

    Private weightKGSField As Double

    Private temperatureFField As Double

    Private temperatureCField As Double

    Private respirationField As Integer

    Private respirationUnitsField As String

    ''' <summary>
    ''' Glucose, BloodSugar and BloodSugars are three separate members: raw XmlElement items, a
    ''' single GlucoseVitalss, and an array of them. Nothing here chooses between them or copies one
    ''' into another.
    ''' </summary>
    Private glucoseField() As System.Xml.XmlElement

    Private bloodSugarField As GlucoseVitalss

    Private bloodSugarsField() As GlucoseVitalss

    ''' <summary>
    ''' A1C1 is a Double with its own A1C1Units string.
    ''' </summary>
    Private a1C1Field As Double

    Private a1C1UnitsField As String

    ''' <summary>
    ''' CreatedDtTm defaults to Date.MinValue, which is what serializes if the caller never sets it.
    ''' </summary>
    Private createdDtTmField As Date

    ''' <summary>
    ''' vitalDeviceID is an Integer, so 0 is sent when no device is set.
    ''' </summary>
    Private vitalDeviceIDField As Integer

    ''' <summary>
    ''' patientID starts lowercase and serializes under that exact name, the same as
    ''' PatientVitalsRequest.patientID.
    ''' </summary>
    Public Property patientID() As Integer
        Get
            Return Me.patientIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientIDField = value
        End Set
    End Property

    Public Property NIBPSYS() As Integer
        Get
            Return Me.nIBPSYSField
        End Get
        Set(ByVal value As Integer)
            Me.nIBPSYSField = value
        End Set
    End Property

    Public Property NIBPDIA() As Integer
        Get
            Return Me.nIBPDIAField
        End Get
        Set(ByVal value As Integer)
            Me.nIBPDIAField = value
        End Set
    End Property

    Public Property NIBPUnits() As String
        Get
            Return Me.nIBPUnitsField
        End Get
        Set(ByVal value As String)
            Me.nIBPUnitsField = value
        End Set
    End Property

    Public Property PULS() As Integer
        Get
            Return Me.pULSField
        End Get
        Set(ByVal value As Integer)
            Me.pULSField = value
        End Set
    End Property

    Public Property PULSUnits() As String
        Get
            Return Me.pULSUnitsField
        End Get
        Set(ByVal value As String)
            Me.pULSUnitsField = value
        End Set
    End Property

    Public Property SPO2() As Integer
        Get
            Return Me.sPO2Field
        End Get
        Set(ByVal value As Integer)
            Me.sPO2Field = value
        End Set
    End Property

    Public Property SPO2Units() As String
        Get
            Return Me.sPO2UnitsField
        End Get
        Set(ByVal value As String)
            Me.sPO2UnitsField = value
        End Set
    End Property

    Public Property PP() As Integer
        Get
            Return Me.ppField
        End Get
        Set(ByVal value As Integer)
            Me.ppField = value
        End Set
    End Property

    Public Property PPUnits() As String
        Get
            Return Me.pPUnitsField
        End Get
        Set(ByVal value As String)
            Me.pPUnitsField = value
        End Set
    End Property

    Public Property HR() As Integer
        Get
            Return Me.hrField
        End Get
        Set(ByVal value As Integer)
            Me.hrField = value
        End Set
    End Property

    Public Property HRUnits() As String
        Get
            Return Me.hRUnitsField
        End Get
        Set(ByVal value As String)
            Me.hRUnitsField = value
        End Set
    End Property

    Public Property WeightLBS() As Double
        Get
            Return Me.weightLBSField
        End Get
        Set(ByVal value As Double)
            Me.weightLBSField = value
        End Set
    End Property

    Public Property WeightKGS() As Double
        Get
            Return Me.weightKGSField
        End Get
        Set(ByVal value As Double)
            Me.weightKGSField = value
        End Set
    End Property

    Public Property TemperatureF() As Double
        Get
            Return Me.temperatureFField
        End Get
        Set(ByVal value As Double)
            Me.temperatureFField = value
        End Set
    End Property

    Public Property TemperatureC() As Double
        Get
            Return Me.temperatureCField
        End Get
        Set(ByVal value As Double)
            Me.temperatureCField = value
        End Set
    End Property

    Public Property Respiration() As Integer
        Get
            Return Me.respirationField
        End Get
        Set(ByVal value As Integer)
            Me.respirationField = value
        End Set
    End Property

    Public Property RespirationUnits() As String
        Get
            Return Me.respirationUnitsField
        End Get
        Set(ByVal value As String)
            Me.respirationUnitsField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlArrayItemAttribute makes XElement the element name of each item inside the Glucose
    ''' wrapper, so items must use that name to bind. The items are kept as XmlElement nodes rather
    ''' than mapped to a typed class.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("XElement")> _
    Public Property Glucose() As System.Xml.XmlElement()
        Get
            Return Me.glucoseField
        End Get
        Set(ByVal value As System.Xml.XmlElement())
            Me.glucoseField = value
        End Set
    End Property

    ''' <summary>
    ''' BloodSugar refers to one GlucoseVitalss instance. The getter returns that same object, so
    ''' changes made through it modify this request.
    ''' </summary>
    Public Property BloodSugar() As GlucoseVitalss
        Get
            Return Me.bloodSugarField
        End Get
        Set(ByVal value As GlucoseVitalss)
            Me.bloodSugarField = value
        End Set
    End Property

    ''' <summary>
    ''' BloodSugars and BloodSugar can both be set at once, and deserialization fills each from its
    ''' own element.
    ''' </summary>
    Public Property BloodSugars() As GlucoseVitalss()
        Get
            Return Me.bloodSugarsField
        End Get
        Set(ByVal value As GlucoseVitalss())
            Me.bloodSugarsField = value
        End Set
    End Property

    Public Property A1C1() As Double
        Get
            Return Me.a1C1Field
        End Get
        Set(ByVal value As Double)
            Me.a1C1Field = value
        End Set
    End Property

    Public Property A1C1Units() As String
        Get
            Return Me.a1C1UnitsField
        End Get
        Set(ByVal value As String)
            Me.a1C1UnitsField = value
        End Set
    End Property

    Public Property CreatedDtTm() As Date
        Get
            Return Me.createdDtTmField
        End Get
        Set(ByVal value As Date)
            Me.createdDtTmField = value
        End Set
    End Property

    Public Property vitalDeviceID() As Integer
        Get
            Return Me.vitalDeviceIDField
        End Get
        Set(ByVal value As Integer)
            Me.vitalDeviceIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class loginUserClassRequest
    Inherits Object

    ''' <summary>
    ''' Carries username, password and siteID. The setters store strings exactly as given, with no
    ''' trimming or case change, so abc and ABC are distinct values.
    ''' </summary>
    Private usernameField As String

    Private passwordField As String

    ''' <summary>
    ''' siteID defaults to 0 when not set and is always serialized.
    ''' </summary>
    Private siteIDField As Integer

    Public Property username() As String
        Get
            Return Me.usernameField
        End Get
        Set(ByVal value As String)
            Me.usernameField = value
        End Set
    End Property

    Public Property password() As String
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As String)
            Me.passwordField = value
        End Set
    End Property

    Public Property siteID() As Integer
        Get
            Return Me.siteIDField
        End Get
        Set(ByVal value As Integer)
            Me.siteIDField = value
        End Set
    End Property

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class matchPatientInfoClassResponse
    Inherits Object

    ''' <summary>
    ''' One candidate in matchPatientClassResponse.matchPatients. It holds two independent Integer
    ''' ids, patientUserID and patientID. It also repeats the site name and phone that the enclosing
    ''' response carries, and nothing keeps those copies in step.
    ''' </summary>
    Private firstNameField As String

    Private emailAddressField As String

    Private genderField As String

    Private patientUserIDField As Integer

    ''' <summary>
    ''' visibleID is a String, separate from the Integer patientID, so a value with leading zeros
    ''' keeps them.
    ''' </summary>
    Private visibleIDField As String

    Private lastNameField As String

    Private patientIDField As Integer

    Private sitePhoneNumberField As String

    Private siteNameField As String

    ''' <summary>
    ''' Every property name here begins lowercase and serializes with that casing.
    ''' </summary>
    Public Property firstName() As String
        Get
            Return Me.firstNameField
        End Get
        Set(ByVal value As String)
            Me.firstNameField = value
        End Set
    End Property

    Public Property emailAddress() As String
        Get
            Return Me.emailAddressField
        End Get
        Set(ByVal value As String)
            Me.emailAddressField = value
        End Set
    End Property

    Public Property gender() As String
        Get
            Return Me.genderField
        End Get
        Set(ByVal value As String)
            Me.genderField = value
        End Set
    End Property

    Public Property patientUserID() As Integer
        Get
            Return Me.patientUserIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientUserIDField = value
        End Set
    End Property

    Public Property visibleID() As String
        Get
            Return Me.visibleIDField
        End Get
        Set(ByVal value As String)
            Me.visibleIDField = value
        End Set
    End Property

    Public Property lastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    Public Property patientID() As Integer
        Get
            Return Me.patientIDField
        End Get
        Set(ByVal value As Integer)
            Me.patientIDField = value
        End Set
    End Property

    Public Property sitePhoneNumber() As String
        Get
            Return Me.sitePhoneNumberField
        End Get
        Set(ByVal value As String)
            Me.sitePhoneNumberField = value
        End Set
    End Property

    Public Property siteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class matchPatientClassResponse
    Inherits Object

    ''' <summary>
    ''' When no match is returned, matchPatients is either Nothing (element absent) or zero-length
    ''' (empty wrapper), so readers must handle both cases.
    ''' </summary>
    Private sitePhoneNumberField As String

    Private siteNameField As String

    Private matchPatientsField() As matchPatientInfoClassResponse

    Public Property sitePhoneNumber() As String
        Get
            Return Me.sitePhoneNumberField
        End Get
        Set(ByVal value As String)
            Me.sitePhoneNumberField = value
        End Set
    End Property

    Public Property siteName() As String
        Get
            Return Me.siteNameField
        End Get
        Set(ByVal value As String)
            Me.siteNameField = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored array, so sorting or editing it in place changes this
    ''' response.
    ''' </summary>
    Public Property matchPatients() As matchPatientInfoClassResponse()
        Get
            Return Me.matchPatientsField
        End Get
        Set(ByVal value As matchPatientInfoClassResponse())
            Me.matchPatientsField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class matchPatientClassRequest
    Inherits Object

    ''' <summary>
    ''' Search criteria. DOB is a Date serialized as xs:dateTime, so any time-of-day part assigned
    ''' to it travels with it.
    ''' </summary>
    Private lastNameField As String

    Private dOBField As Date

    Private genderField As String

    Private siteIDField As Integer

    Public Property lastName() As String
        Get
            Return Me.lastNameField
        End Get
        Set(ByVal value As String)
            Me.lastNameField = value
        End Set
    End Property

    ''' <summary>
    ''' The property names mix cases (lastName, DOB, Gender, siteID), and each is serialized exactly
    ''' as written.
    ''' </summary>
    Public Property DOB() As Date
        Get
            Return Me.dOBField
        End Get
        Set(ByVal value As Date)
            Me.dOBField = value
        End Set
    End Property

    Public Property Gender() As String
        Get
            Return Me.genderField
        End Get
        Set(ByVal value As String)
            Me.genderField = value
        End Set
    End Property

    Public Property siteID() As Integer
        Get
            Return Me.siteIDField
        End Get
        Set(ByVal value As Integer)
            Me.siteIDField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")> _
Partial Public Class accountRecoveryClassResponse
    Inherits Object

    ''' <summary>
    ''' Pairs a message with an error flag. hasError defaults to False, so a response deserialized
    ''' without a hasError element reads as no error.
    ''' </summary>
    Private msgField As String

    Private hasErrorField As Boolean

    Public Property msg() As String
        Get
            Return Me.msgField
        End Get
        Set(ByVal value As String)
            Me.msgField = value
        End Set
    End Property

    Public Property hasError() As Boolean
        Get
            Return Me.hasErrorField
        End Get
        Set(ByVal value As Boolean)
            Me.hasErrorField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://miteren.net/")>  _
Partial Public Class accountRecoveryClassRequest
    Inherits Object

    ''' <summary>
    ''' Holds seven independent strings, none required by this class. Unset ones stay Nothing and
    ''' are left out of the serialized XML. Password and Confirm are not compared with each other
    ''' here.
    ''' </summary>
    Private lastnameField As String

    Private emailField As String

    Private usernameField As String

    Private passwordField As String

    Private confirmField As String

    Private tokenField As String

    Private typeField As String

    Public Property Lastname() As String
        Get
            Return Me.lastnameField
        End Get
        Set(ByVal value As String)
            Me.lastnameField = value
        End Set
    End Property

    Public Property Email() As String
        Get
            Return Me.emailField
        End Get
        Set(ByVal value As String)
            Me.emailField = value
        End Set
    End Property

    Public Property Username() As String
        Get
            Return Me.usernameField
        End Get
        Set(ByVal value As String)
            Me.usernameField = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return Me.passwordField
        End Get
        Set(ByVal value As String)
            Me.passwordField = value
        End Set
    End Property

    Public Property Confirm() As String
        Get
            Return Me.confirmField
        End Get
        Set(ByVal value As String)
            Me.confirmField = value
        End Set
    End Property

    Public Property Token() As String
        Get
            Return Me.tokenField
        End Get
        Set(ByVal value As String)
            Me.tokenField = value
        End Set
    End Property

    ''' <summary>
    ''' Type is bracketed because it is a reserved word in Visual Basic, but the serialized element
    ''' name is still Type.
    ''' </summary>
    Public Property [Type]() As String
        Get
            Return Me.typeField
        End Get
        Set(ByVal value As String)
            Me.typeField = value
        End Set
    End Property
End Class

End Namespace

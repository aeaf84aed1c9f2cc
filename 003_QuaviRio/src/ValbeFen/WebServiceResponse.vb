' Declares the data shapes exchanged with a web service: request types that carry a caller's
' parameters in, and response types that carry results back. Every class bears the same
' attributes, so each is marked serializable, placed in one XML namespace for XmlSerializer, and
' stepped over by the debugger. Most responses derive from WebServiceResponse and add a single
' payload, often an array of JstreeSiteData, while the create and delete responses declare their
' own error flag and message instead. No class holds logic or validation, and none checks or
' converts values, so callers must enforce ranges and formats themselves.
Namespace ValbeFen

    'Get All Class
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetAllClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Sites is the whole payload added to the base response; it and the three tree responses
        ''' below share the JstreeSiteData element type, so a change to that type alters all four
        ''' shapes.
        ''' </summary>
        Public Property Sites() As JstreeSiteData()
    End Class

    'Get Users Class
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetUsersClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Users is typed as JstreeSiteData too, so user entries travel in the same element shape
        ''' as sites rather than in a user-specific type.
        ''' </summary>
        Public Property Users() As JstreeSiteData()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetSpecialtyTreeClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Unlike GetSpecialtiesResponse below, whose Specialties is a SpecialtyInfo array, this
        ''' Specialties holds JstreeSiteData, so one property name carries two different element
        ''' types across the two responses.
        ''' </summary>
        Public Property Specialties() As JstreeSiteData()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class JSTreeClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' JSTreeData carries the same element type as the three responses above; only the
        ''' property, and with it the element name XmlSerializer writes, differs.
        ''' </summary>
        Public Property JSTreeData() As JstreeSiteData()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class AndroidAuthClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Authenticated is a plain Boolean, so a response built without setting it reads as False.
        ''' </summary>
        Public Property Authenticated() As Boolean
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SyncPatientsDownClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Patients stays Nothing until assigned, like every array property here, so readers should
        ''' check it before iterating.
        ''' </summary>
        Public Property Patients() As AndroidPatientsInfo()

    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetSpecialtiesResponse
        Inherits WebServiceResponse
        Public Property Specialties() As SpecialtyInfo()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class getTokenOwnerClassResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' The credentials come back as two plain strings, with no encoding or checking applied by
        ''' this type.
        ''' </summary>
        Public Property Username() As String
        Public Property Password() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class CategoriesResponse
        Inherits WebServiceResponse
        ''' <summary>
        ''' Categories uses the CategoryInfo element type declared directly below.
        ''' </summary>
        Public Property Categories() As CategoryInfo()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class CategoryInfo
        ''' <summary>
        ''' CategoryInfo has no base class, so it carries no status of its own; in this code it
        ''' appears only as an element inside CategoriesResponse.
        ''' </summary>
        Public Property CategoryID() As Integer

        Public Property Name() As String


        ''' <summary>
        ''' Value and MetaData are free strings; any structure inside them is up to the code that
        ''' writes and reads them.
        ''' </summary>
        Public Property Value() As String

        Public Property MetaData() As String
    End Class


    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PatientReferrals
        ''' <summary>
        ''' PatientReferrals and SpecialistPatients below have the same id and name shape yet stay
        ''' separate types, so XmlSerializer writes them under different type names.
        ''' </summary>
        Public Property id() As Integer


        Public Property name() As String

    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PatientReferralsRequest

        ''' <summary>
        ''' patientId is an Integer, so an unset request sends 0 rather than leaving the value out,
        ''' since XmlSerializer always writes value types.
        ''' </summary>
        Public Property patientId() As Integer

    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SpecialistPatients

        Public Property id() As Integer


        Public Property name() As String


    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SpecialistPatientAccessRequest
        ''' <summary>
        ''' userId likewise goes out as 0 when the caller does not set it.
        ''' </summary>
        Public Property userId() As Integer
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class AddAvailabilityRequest
        ''' <summary>
        ''' days is a single string; how several days are encoded in it is not defined by this type.
        ''' </summary>
        Public Property days() As String
        ''' <summary>
        ''' The hour pair and the date pair are four full Date values; nothing here requires a start
        ''' before its end, so a request with hourEnd earlier than hourStart is carried unchanged.
        ''' </summary>
        Public Property hourStart() As Date
        Public Property hourEnd() As Date
        Public Property dateStart() As Date
        Public Property dateEnd() As Date
        ''' <summary>
        ''' The offset travels beside the Date values because a Date holds no offset of its own; as
        ''' a Double it can also express fractional hours, for example 330 for a
        ''' five-and-a-half-hour offset.
        ''' </summary>
        Public Property timeZoneOffsetMinutes() As Double
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class DeleteAvailabilityClassResponse
        ''' <summary>
        ''' The brackets escape the Error keyword so it can be a property name, while XmlSerializer
        ''' still uses the bare name error for the element. This response does not inherit
        ''' WebServiceResponse, so this flag and msg are its only status.
        ''' </summary>
        Public Property [error]() As Boolean
        Public Property msg() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class DeleteAvailabilityRequest
        ''' <summary>
        ''' The one key sent to delete availability is named editAppointmentId; with no other field
        ''' present, an unset request carries 0.
        ''' </summary>
        Public Property editAppointmentId() As Integer
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class schedulerCUAvailabilityrequestclass
        ''' <summary>
        ''' The offset is this request's sole field.
        ''' </summary>
        Public Property timeZoneOffsetMinutes() As Double
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class schedulerCUAvailabalSpecialistsRequest
        ''' <summary>
        ''' siteId is a String here but an Integer in the referral request below, so a value moved
        ''' between the two needs converting.
        ''' </summary>
        Public Property siteId() As String
        ''' <summary>
        ''' month is an unchecked Integer, with no range such as 1 to 12 enforced here, and the
        ''' bracketed date is a String whose format this type does not fix.
        ''' </summary>
        Public Property month() As Integer
        Public Property timeZoneOffsetMinutes() As Double
        ''' <summary>
        ''' includeSubSites reads False when not set.
        ''' </summary>
        Public Property includeSubSites() As Boolean
        Public Property [date]() As String


    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class schedulerCUAvailabalReferralSpecialistsRequest
        Public Property siteId() As Integer
        Public Property specialtyID() As Integer
        Public Property PatientID() As Integer

    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class schedulerSpecialistsAvailRequest
        ''' <summary>
        ''' specialistId is a String, while user ids in the other requests are Integers.
        ''' </summary>
        Public Property specialistId() As String
        Public Property timeZoneOffsetMinutes() As Double

    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class ResourceInfo
        Public Property id() As String

        Public Property title() As String
        Public Property type() As String
        ''' <summary>
        ''' children refers back to ResourceInfo, so one instance can describe a tree of any depth;
        ''' XmlSerializer writes it by plain recursion, so a node that reaches itself through
        ''' children cannot be written.
        ''' </summary>
        Public Property children() As ResourceInfo()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SitesInfo
        ''' <summary>
        ''' Both fields are Strings, so site ids here are text even where other requests take an
        ''' Integer siteId.
        ''' </summary>
        Public Property id() As String
        Public Property name() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class CreateAppointmentClassResponse
        ''' <summary>
        ''' Like the two delete responses, this one reports status through its own error and msg
        ''' rather than through a base class, and it adds SchedApptID and JoinURL.
        ''' </summary>
        Public Property [error]() As Boolean
        Public Property msg() As String
        Public Property SchedApptID() As Integer
        Public Property JoinURL() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class CreateAppointmentRequest
        Public Property userId() As Integer
        ''' <summary>
        ''' The bracketed date and the two time values are separate Date fields; this type neither
        ''' combines them nor checks that timeStart precedes timeEnd.
        ''' </summary>
        Public Property [date]() As Date
        Public Property timeStart() As Date
        Public Property timeEnd() As Date
        Public Property title() As String
        Public Property description() As String
        Public Property patientId() As Integer
        Public Property referralId() As Integer
        ''' <summary>
        ''' Integer ids such as referralId and editAppointmentId read 0 when unset, because value
        ''' types are always written.
        ''' </summary>
        Public Property editAppointmentId() As Integer
        Public Property VMeetingType() As VMeetingType
        Public Property OtherJoinURL() As String
        Public Property OtherMeetingId() As String
        ''' <summary>
        ''' Attendees is one String, not a list, so the caller must pack several attendees into it.
        ''' </summary>
        Public Property Attendees() As String
        Public Property isSpecialistView() As Boolean
        Public Property timeZoneOffsetMinutes() As Double
        Public Property IncludeJoinURLPatient() As Boolean
        Public Property IncludeJoinURLAttendee() As Boolean
        ''' <summary>
        ''' Every Boolean here defaults to False, so both skip flags and both notification flags
        ''' stay False unless the caller sets them.
        ''' </summary>
        Public Property skipAppointmentConflictCheck() As Boolean
        Public Property skipSpecialistAvailabilityCheck() As Boolean
        Public Property SendNotifications() As Boolean
        Public Property SendNotificationsToMyself() As Boolean
        ''' <summary>
        ''' GroupIds stays Nothing, not an empty array, when unset.
        ''' </summary>
        Public Property GroupIds() As Integer()
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class DeleteAppointmentClassResponse
        Public Property [error]() As Boolean
        Public Property msg() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class DeleteAppointmentRequest
        ''' <summary>
        ''' Carries the same id, attendee and notification fields as CreateAppointmentRequest, so a
        ''' delete can name the same appointment and recipients.
        ''' </summary>
        Public Property editAppointmentId() As Integer
        Public Property userId() As Integer
        Public Property patientId() As Integer
        Public Property referralId() As Integer
        Public Property Attendees() As String
        Public Property SendNotifications() As Boolean
        Public Property SendNotificationsToMyself() As Boolean
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class AvailabilityDateRanges
        ''' <summary>
        ''' Both ends are Strings and nothing parses them here, so the text format is whatever the
        ''' writer chose.
        ''' </summary>
        Public Property start() As String
        Public Property [end]() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class AvailabilityInfo
        ''' <summary>
        ''' start and end keep explicit backing fields, yet their accessors only read and write
        ''' those fields, so they behave the same as the auto-properties around them.
        ''' </summary>
        Private startField As String
        Private endField As String

        Public Property id() As String
        Public Property resourceId() As String
        Public Property rendering() As String
        Public Property start() As String
            Get
                Return startField
            End Get
            Set(value As String)
                startField = value
            End Set
        End Property
        ''' <summary>
        ''' The brackets escape the End keyword, and the serialized name stays end.
        ''' </summary>
        Public Property [end]() As String
            Get
                Return endField
            End Get
            Set(value As String)
                endField = value
            End Set
        End Property
        Public Property dow() As String
        Public Property className() As String
        ''' <summary>
        ''' ranges reuses AvailabilityDateRanges, so one entry can list several start and end pairs
        ''' besides its own start and end.
        ''' </summary>
        Public Property ranges() As AvailabilityDateRanges()
        Public Property title() As String
        Public Property description() As String
        Public Property patientId() As Integer
        Public Property referralId() As Integer
        Public Property vMeetingType() As VMeetingType
        Public Property OtherMeetingId() As String
        Public Property OtherJoinURL() As String
        Public Property Attendees() As String
        Public Property ZoomJoinURL() As String
        ''' <summary>
        ''' _start and _end are Strings beside start and end, while _startdatetime is a DateTime;
        ''' this type keeps none of them in step with the others.
        ''' </summary>
        Public Property _start() As String
        Public Property _startdatetime() As DateTime
        Public Property _end() As String
        Public Property groupIds() As Integer()
        Public Property ZoomHostKey() As String
        Public Property ZoomPassword() As String
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class geteventidrequestclass
        ''' <summary>
        ''' id is a String here, even though appointment ids in the other requests are Integers.
        ''' </summary>
        Public Property id() As String
        Public Property timeZoneOffsetMinutes() As Double
    End Class

    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class iCal
        ''' <summary>
        ''' StartDate and EndDate are plain Date values with no offset field beside them, unlike the
        ''' request types above.
        ''' </summary>
        Public Property StartDate() As Date
        Public Property EndDate() As Date
        Public Property Location() As String
        Public Property Description() As String
        Public Property Subject() As String
        Public Property ID() As String
        Public Property Organizer() As String
        ''' <summary>
        ''' Sequence is an Integer and reads 0 when unset.
        ''' </summary>
        Public Property Sequence() As Integer
    End Class
End Namespace

' Data types of the utility service that no other file holds, in the generated form of
' WebServiceResponse.vb. Only the shape the client needs is known: the types are declared
' with no members beyond what the callers read.
Namespace ValbeFen

    ''' <summary>
    ''' Base of every response class in this file that inherits it. Because it declares nothing, a
    ''' variable typed as WebServiceResponse can hold any of those replies but exposes no data, so a
    ''' caller must cast to the derived class first. Every type here shares one XmlType namespace,
    ''' and XmlSerializer matches types by name plus namespace, so changing it on one type alone
    ''' would stop that type matching the others.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class WebServiceResponse
    End Class

    ''' <summary>
    ''' The lowercase first letter is kept on the wire, because XmlType sets only the namespace and
    ''' the XML type name defaults to the class name. XML names are case sensitive, so renaming this
    ''' class to GetSites... would change the name the serializer expects.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class getSitesCountInfoClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' No constructor is declared, so the compiler supplies the public parameterless one that
    ''' XmlSerializer needs to create instances. Adding only a constructor with parameters would
    ''' remove it and make serializer construction fail.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SearchForPatientClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' This is the only response class here whose name ends in Class rather than Response. Its XML
    ''' type name follows the class name exactly, so tidying the name would change what is read and
    ''' written.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PatVisitInfoResponseClass
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' With no members of its own, deserializing a reply into this type keeps nothing.
    ''' XmlSerializer skips child elements it has no member for and raises its UnknownElement event
    ''' rather than throwing.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetSitesClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' Serializable only matters to runtime serialization. XmlSerializer works from public members
    ''' and does not require it.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetReviewSessionSettingsClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' The serializer treats this as a distinct type from GetObjectContentsClassResponse. A
    ''' serializer built for one expects that class's own root element name and throws
    ''' InvalidOperationException on the other's document.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetObjectInfoClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' Declared the same way as GetObjectInfoClassResponse. Sharing the base gives no shared data,
    ''' because neither class adds members.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetObjectContentsClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' GeneratedCode marks the class as tool output, which analyzers use to skip warnings on it.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetNewDocumentTypesClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over this class's code instead of into it.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetCurrentUserClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' Inherits only the empty base, so a count read from the reply has nowhere to land until a
    ''' member is declared with the matching element name.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetAssignedReferralCountClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' Last of the classes derived from WebServiceResponse. Everything below stands alone.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class ClaimShareClassResponse
        Inherits WebServiceResponse
    End Class

    ''' <summary>
    ''' Does not inherit WebServiceResponse, so it cannot be passed where that base type is
    ''' expected.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class JstreeSiteData
    End Class

    ''' <summary>
    ''' A plain data type with no base beyond Object and the same serializer attributes as the rest.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SpecialtyInfo
    End Class

    ''' <summary>
    ''' The class name is the XML type name, so its casing must stay as written.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class AndroidPatientsInfo
    End Class

    ''' <summary>
    ''' Declares no members, so it serializes as an empty element.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class UploadManagerInfo
    End Class

    ''' <summary>
    ''' Request types from here down share no base class. Any code handling several of them must
    ''' take Object or overload per type.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class saveCategoriesRequest
    End Class

    ''' <summary>
    ''' Like its copy and move siblings below, it has no members, so every instance serializes to
    ''' the same empty element.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class deleteObjSubmitRequest
    End Class

    ''' <summary>
    ''' Shaped identically to deleteObjSubmitRequest but a separate XML type.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class moveObjSubmitRequest
    End Class

    ''' <summary>
    ''' Kept distinct from moveObjSubmitRequest only by its name.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class copyObjSubmitRequest
    End Class

    ''' <summary>
    ''' The spelling of this class name is what goes on the wire, so it must match the name the
    ''' service expects.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class SetCorvid19TestedRequest
    End Class

    ''' <summary>
    ''' Ends in DTO but is serialized like every other class here. The suffix changes nothing in how
    ''' it is handled.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class ReviewSessionSettingsDTO
    End Class

    ''' <summary>
    ''' Pairs in name with PatVisitInfoResponseClass, but the two are unrelated types with no shared
    ''' base.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PatVisitInfoRequestClass
    End Class

    ''' <summary>
    ''' The three PHA request classes that start here are separate XML types with identical, empty
    ''' shapes.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PHAReviewedSubmitRequest
    End Class

    ''' <summary>
    ''' Serializes as an empty element like its PHA neighbours.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PHAPregnancyTestSubmitRequest
    End Class

    ''' <summary>
    ''' Last of the three PHA request types.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class PHAHeightWeightSubmitRequest
    End Class

    ''' <summary>
    ''' Has no members, so no notification data is sent in it.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class NotificationsRequest
    End Class

    ''' <summary>
    ''' Pairs by name with CommitDocToolStateRequest below, but the two are unrelated types.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class GetDocCSToolStateRequest
    End Class

    ''' <summary>
    ''' Last class in the file, declared the same way as the other request types.
    ''' </summary>
    <System.Serializable(),
     System.Diagnostics.DebuggerStepThrough(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.ComponentModel.DesignerCategory("code"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Class CommitDocToolStateRequest
    End Class

    ''' <summary>
    ''' Carries only Serializable, XmlType and GeneratedCode. DebuggerStepThrough cannot target an
    ''' enum.
    ''' </summary>
    <System.Serializable(),
     System.Xml.Serialization.XmlType([Namespace]:="http://clinicnet.example/"),
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.7.3221.0")>
    Public Enum VMeetingType
        ''' <summary>
        ''' Implicitly 0, so an unset VMeetingType field holds Zoom. XmlSerializer writes the member
        ''' name "Zoom" as text, not the number.
        ''' </summary>
        Zoom
        ''' <summary>
        ''' Implicitly 1. Reading text that matches neither member name makes XmlSerializer throw,
        ''' so any new value from the service needs a new member here.
        ''' </summary>
        Other
    End Enum
End Namespace

' Client-side SOAP proxy members that call remote referral, specialty and lock operations, each
' offered as a blocking call and as an event-based asynchronous call. A blocking call packs its
' arguments into an object array in declared order, hands them to the inherited Invoke, and casts
' the first returned element to the declared result type. An asynchronous call stores a callback
' delegate in a per-operation field on first use and passes it to InvokeAsync with the same
' argument array and the caller's state. That callback later wraps the outcome in an
' operation-specific event args object and raises the matching Completed event. The per-operation
' delegate fields are shared by every asynchronous call of that operation on the same proxy
' instance, and many further completion events are declared here so callers can subscribe to them.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen
    
    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion events such as this one are how asynchronous results reach callers. For the
        ''' callbacks in this file, a handler must already be attached when the call finishes,
        ''' because they test for subscribers only at that moment and otherwise drop the result.
        ''' </summary>
        Public Event GetSpecialitiesCompleted As GetSpecialitiesCompletedEventHandler
        
        Public Event SyncPatientsDownCompleted As SyncPatientsDownCompletedEventHandler
        
        Public Event updateSOMobileAppCompleted As updateSOMobileAppCompletedEventHandler
        
        Public Event AndroidAuthCompleted As AndroidAuthCompletedEventHandler
        
        Public Event setAuthCompleted As setAuthCompletedEventHandler
        
        Public Event GetPatientTreeCompleted As GetPatientTreeCompletedEventHandler
        
        Public Event GetSpecialtyTreeCompleted As GetSpecialtyTreeCompletedEventHandler
        
        Public Event GetSpecialistTreeCompleted As GetSpecialistTreeCompletedEventHandler
        
        Public Event GetUsersTreeByCurrentUserCompleted As GetUsersTreeByCurrentUserCompletedEventHandler
        
        Public Event GetUsersTreeCompleted As GetUsersTreeCompletedEventHandler
        
        Public Event GetAllCommunityFilesCompleted As GetAllCommunityFilesCompletedEventHandler
        
        Public Event GetPatientsAndUsersTreeCompleted As GetPatientsAndUsersTreeCompletedEventHandler
        
        Public Event GetGroupsTreeCompleted As GetGroupsTreeCompletedEventHandler
        
        Public Event GetGroupListCompleted As GetGroupListCompletedEventHandler
        
        Public Event GetGroupCompleted As GetGroupCompletedEventHandler
        
        Public Event DeleteGroupCompleted As DeleteGroupCompletedEventHandler
        
        Public Event SaveGroupCompleted As SaveGroupCompletedEventHandler
        
        Public Event GetAllCompleted As GetAllCompletedEventHandler
        
        Public Event GetSitesCompleted As GetSitesCompletedEventHandler
        
        Public Event ClaimShareCompleted As ClaimShareCompletedEventHandler
        
        Public Event CreateShareCompleted As CreateShareCompletedEventHandler
        
        Public Event GetAssignedReferralCountCompleted As GetAssignedReferralCountCompletedEventHandler
        
        Public Event GetObjectContentsCompleted As GetObjectContentsCompletedEventHandler
        
        Public Event TogglePublicPrivateCompleted As TogglePublicPrivateCompletedEventHandler
        
        Public Event getReviewBarCompleted As getReviewBarCompletedEventHandler
        
        Public Event GetCurrentUserCompleted As GetCurrentUserCompletedEventHandler
        
        Public Event getUserIDbyUsernameCompleted As getUserIDbyUsernameCompletedEventHandler
        
        Public Event getSitesCountInfoCompleted As getSitesCountInfoCompletedEventHandler
        
        Public Event GetNewDocumentTypesWOmissionsCompleted As GetNewDocumentTypesWOmissionsCompletedEventHandler
        
        Public Event GetObjectInfoCompleted As GetObjectInfoCompletedEventHandler
        
        Public Event SearchForPatientCompleted As SearchForPatientCompletedEventHandler
        
        Public Event GetReviewSessionSettingsCompleted As GetReviewSessionSettingsCompletedEventHandler
        
        Public Event SetReviewSessionSettingsCompleted As SetReviewSessionSettingsCompletedEventHandler
        
        ''' <summary>
        ''' The SOAPAction and request/response namespaces must match the service contract exactly.
        ''' With the Wrapped parameter style the argument travels inside an element named after the
        ''' operation, and each parameter's name becomes its child element name, so renaming
        ''' ReferralID changes the message the server receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/UnassignPublicFromReferral", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnassignPublicFromReferral(ByVal ReferralID As Integer) As Boolean
            ' Invoke locates this method's SOAP metadata by the name string, which must equal the
            ' method's own name. It blocks until the response arrives and throws on a SOAP fault
            ' or transport error instead of returning False.
            Dim results() As Object = Me.Invoke("UnassignPublicFromReferral", New Object() {ReferralID})
            ' Element 0 holds the operation's return value; any out parameters would follow it.
            ' For example, a response carrying true yields results = {True}, and CType unboxes
            ' that to True.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Passing Nothing as the user state means handlers cannot use the state to tell this call
        ''' apart from other calls of the same operation that are running at the same time.
        ''' </summary>
        Public Overloads Sub UnassignPublicFromReferralAsync(ByVal ReferralID As Integer)
            Me.UnassignPublicFromReferralAsync(ReferralID, Nothing)
        End Sub
        
        Public Overloads Sub UnassignPublicFromReferralAsync(ByVal ReferralID As Integer, ByVal userState As Object)
            ' The delegate is built once and cached in the field, so every later call of this
            ' operation on the same proxy reuses the same callback instance.
            If (Me.UnassignPublicFromReferralOperationCompleted Is Nothing) Then
                Me.UnassignPublicFromReferralOperationCompleted = AddressOf Me.OnUnassignPublicFromReferralOperationCompleted
            End If
            ' Returns at once. InvokeAsync sends the request in the background and later runs the
            ' callback on the synchronization context captured here, such as a forms UI thread,
            ' passing userState through unchanged.
            Me.InvokeAsync("UnassignPublicFromReferral", New Object() {ReferralID}, Me.UnassignPublicFromReferralOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that InvokeAsync produced; it carries the result
        ''' array, any exception, the cancelled flag and the caller's state.
        ''' </summary>
        Private Sub OnUnassignPublicFromReferralOperationCompleted(ByVal arg As Object)
            ' UnassignPublicFromReferralCompletedEvent is the hidden delegate field that Visual
            ' Basic creates for the event. Nothing means no handler is attached, and in that case
            ' the outcome, including any error, is discarded without notice.
            If (Not (Me.UnassignPublicFromReferralCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are forwarded as they are. Handlers should check Error and
                ' Cancelled before relying on the result, because a failed or cancelled call has
                ' no usable return value.
                RaiseEvent UnassignPublicFromReferralCompleted(Me, New UnassignPublicFromReferralCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation follows the same wire rules as the others: the action URI and the
        ''' ReferralID element name are part of the contract with the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/UnMarkReferralReady", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnMarkReferralReady(ByVal ReferralID As Integer) As Boolean
            Dim results() As Object = Me.Invoke("UnMarkReferralReady", New Object() {ReferralID})
            ' A false reply from the server comes back as False here; only faults and transport
            ' failures surface as exceptions.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub UnMarkReferralReadyAsync(ByVal ReferralID As Integer)
            Me.UnMarkReferralReadyAsync(ReferralID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Calls of this operation started from this overload and from the one-argument overload
        ''' share the single cached callback field.
        ''' </summary>
        Public Overloads Sub UnMarkReferralReadyAsync(ByVal ReferralID As Integer, ByVal userState As Object)
            If (Me.UnMarkReferralReadyOperationCompleted Is Nothing) Then
                Me.UnMarkReferralReadyOperationCompleted = AddressOf Me.OnUnMarkReferralReadyOperationCompleted
            End If
            Me.InvokeAsync("UnMarkReferralReady", New Object() {ReferralID}, Me.UnMarkReferralReadyOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnMarkReferralReadyOperationCompleted(ByVal arg As Object)
            ' This uses the same subscriber test as the other callbacks, so with no handler
            ' attached the completion is dropped.
            If (Not (Me.UnMarkReferralReadyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UnMarkReferralReadyCompleted(Me, New UnMarkReferralReadyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter name specialtyTitle, not just its position, identifies the value on the
        ''' wire, so it must match the name the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/AddNewSpecialty", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AddNewSpecialty(ByVal specialtyTitle As String) As Boolean
            ' Example: AddNewSpecialty("Cardiology") sends the array {"Cardiology"} and returns
            ' whatever Boolean the reply carries in results(0).
            Dim results() As Object = Me.Invoke("AddNewSpecialty", New Object() {specialtyTitle})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub AddNewSpecialtyAsync(ByVal specialtyTitle As String)
            Me.AddNewSpecialtyAsync(specialtyTitle, Nothing)
        End Sub
        
        ''' <summary>
        ''' The title string is placed in the argument array exactly as given; no trimming or
        ''' validation happens on the client side.
        ''' </summary>
        Public Overloads Sub AddNewSpecialtyAsync(ByVal specialtyTitle As String, ByVal userState As Object)
            If (Me.AddNewSpecialtyOperationCompleted Is Nothing) Then
                Me.AddNewSpecialtyOperationCompleted = AddressOf Me.OnAddNewSpecialtyOperationCompleted
            End If
            Me.InvokeAsync("AddNewSpecialty", New Object() {specialtyTitle}, Me.AddNewSpecialtyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The result reaches callers only through AddNewSpecialtyCompleted, never as a return
        ''' value of the Async method.
        ''' </summary>
        Private Sub OnAddNewSpecialtyOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddNewSpecialtyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddNewSpecialtyCompleted(Me, New AddNewSpecialtyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the Boolean operations, this one returns a ToggleLockReturn built by
        ''' XmlSerializer from the response element. That type's shape must match the service's
        ''' schema for deserialization to succeed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/TogglePatientLock", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TogglePatientLock(ByVal PatientID As Integer) As ToggleLockReturn
            Dim results() As Object = Me.Invoke("TogglePatientLock", New Object() {PatientID})
            ' results(0) already holds an object produced by the serializer for the declared
            ' return type, so CType only retypes it from Object.
            Return CType(results(0),ToggleLockReturn)
        End Function
        
        Public Overloads Sub TogglePatientLockAsync(ByVal PatientID As Integer)
            Me.TogglePatientLockAsync(PatientID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ToggleLockReturn reaches the handler through TogglePatientLockCompleted; this method
        ''' itself returns nothing.
        ''' </summary>
        Public Overloads Sub TogglePatientLockAsync(ByVal PatientID As Integer, ByVal userState As Object)
            If (Me.TogglePatientLockOperationCompleted Is Nothing) Then
                Me.TogglePatientLockOperationCompleted = AddressOf Me.OnTogglePatientLockOperationCompleted
            End If
            Me.InvokeAsync("TogglePatientLock", New Object() {PatientID}, Me.TogglePatientLockOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This callback follows the same pattern as the other completion callbacks, here feeding
        ''' TogglePatientLockCompletedEventArgs.
        ''' </summary>
        Private Sub OnTogglePatientLockOperationCompleted(ByVal arg As Object)
            If (Not (Me.TogglePatientLockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TogglePatientLockCompleted(Me, New TogglePatientLockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation uses the same ToggleLockReturn result type as the patient lock operation
        ''' but a separate SOAP action, so the two are not interchangeable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/ToggleReferralLock", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ToggleReferralLock(ByVal ReferralID As Integer) As ToggleLockReturn
            Dim results() As Object = Me.Invoke("ToggleReferralLock", New Object() {ReferralID})
            Return CType(results(0),ToggleLockReturn)
        End Function
        
        Public Overloads Sub ToggleReferralLockAsync(ByVal ReferralID As Integer)
            Me.ToggleReferralLockAsync(ReferralID, Nothing)
        End Sub
        
        ''' <summary>
        ''' The cached delegate is specific to this operation. Reusing another operation's field
        ''' would raise the wrong Completed event.
        ''' </summary>
        Public Overloads Sub ToggleReferralLockAsync(ByVal ReferralID As Integer, ByVal userState As Object)
            If (Me.ToggleReferralLockOperationCompleted Is Nothing) Then
                Me.ToggleReferralLockOperationCompleted = AddressOf Me.OnToggleReferralLockOperationCompleted
            End If
            Me.InvokeAsync("ToggleReferralLock", New Object() {ReferralID}, Me.ToggleReferralLockOperationCompleted, userState)
        End Sub
        
        Private Sub OnToggleReferralLockOperationCompleted(ByVal arg As Object)
            If (Not (Me.ToggleReferralLockCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ToggleReferralLockCompleted(Me, New ToggleReferralLockCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Three arguments are wrapped in declaration order: ReferralID, conId, then target. Their
        ''' element names come from these parameter names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/ToggleReferralReady", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ToggleReferralReady(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String) As Boolean
            ' Example: ToggleReferralReady(42, "c1", "t1") builds {42, "c1", "t1"}. The array
            ' order must match this method's parameter order, because Invoke pairs the elements
            ' with the parameters by position.
            Dim results() As Object = Me.Invoke("ToggleReferralReady", New Object() {ReferralID, conId, target})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ToggleReferralReadyAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String)
            Me.ToggleReferralReadyAsync(ReferralID, conId, target, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument array here must keep the same order as in the blocking version, since both
        ''' go through the same method metadata.
        ''' </summary>
        Public Overloads Sub ToggleReferralReadyAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String, ByVal userState As Object)
            If (Me.ToggleReferralReadyOperationCompleted Is Nothing) Then
                Me.ToggleReferralReadyOperationCompleted = AddressOf Me.OnToggleReferralReadyOperationCompleted
            End If
            Me.InvokeAsync("ToggleReferralReady", New Object() {ReferralID, conId, target}, Me.ToggleReferralReadyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This callback raises ToggleReferralReadyCompleted only when a handler is attached, the
        ''' same as the other callbacks in the class.
        ''' </summary>
        Private Sub OnToggleReferralReadyOperationCompleted(ByVal arg As Object)
            If (Not (Me.ToggleReferralReadyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ToggleReferralReadyCompleted(Me, New ToggleReferralReadyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes the same three arguments as ToggleReferralReady but is a distinct
        ''' SOAP action, so the two cannot share a delegate field or a callback.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/ForceReferralComplete", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ForceReferralComplete(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String) As Boolean
            ' Example: ForceReferralComplete(7, "c", "t") sends {7, "c", "t"} and returns the
            ' Boolean found at results(0).
            Dim results() As Object = Me.Invoke("ForceReferralComplete", New Object() {ReferralID, conId, target})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub ForceReferralCompleteAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String)
            Me.ForceReferralCompleteAsync(ReferralID, conId, target, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is handed back unchanged in ForceReferralCompleteCompletedEventArgs, which
        ''' lets one handler serve several outstanding calls.
        ''' </summary>
        Public Overloads Sub ForceReferralCompleteAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String, ByVal userState As Object)
            If (Me.ForceReferralCompleteOperationCompleted Is Nothing) Then
                Me.ForceReferralCompleteOperationCompleted = AddressOf Me.OnForceReferralCompleteOperationCompleted
            End If
            Me.InvokeAsync("ForceReferralComplete", New Object() {ReferralID, conId, target}, Me.ForceReferralCompleteOperationCompleted, userState)
        End Sub
        
        Private Sub OnForceReferralCompleteOperationCompleted(ByVal arg As Object)
            ' With no handler attached, a fault from this call is lost, because nothing else
            ' observes invokeArgs.Error.
            If (Not (Me.ForceReferralCompleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ForceReferralCompleteCompleted(Me, New ForceReferralCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace

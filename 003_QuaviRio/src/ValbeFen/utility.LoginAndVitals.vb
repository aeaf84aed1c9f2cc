' Client-side calls to a SOAP web service. Each remote operation gets a blocking method that sends
' its arguments through the inherited Invoke and casts the first returned value. Most operations
' also get a pair of asynchronous overloads that start the same call through InvokeAsync and
' report back by raising a typed completed event. Each async path follows the same steps: a short
' overload forwards Nothing as userState, the full overload lazily stores a callback delegate in a
' per-operation field and starts the request, and a private handler turns the framework's
' InvokeCompletedEventArgs into the operation's own event args. The name string given to Invoke
' and InvokeAsync must equal the name of the attributed method, because the base class finds the
' serialization metadata by that name.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen

    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Starts createOEMRReferral without blocking. The six values are packed in the order the
        ''' service method declares its parameters, and the serializer maps them by position, so
        ''' reordering this array would silently swap fields such as summary and body.
        ''' </summary>
        Public Overloads Sub createOEMRReferralAsync(ByVal summary As String, ByVal body As String, ByVal urgency As String, ByVal OEMREncounterID As Integer, ByVal OEMRPid As Integer, ByVal documents As String, ByVal userState As Object)
            ' The callback delegate is created only on the first call and kept in the field, so
            ' later calls reuse one instance instead of building a new one each time.
            If (Me.createOEMRReferralOperationCompleted Is Nothing) Then
                Me.createOEMRReferralOperationCompleted = AddressOf Me.OncreateOEMRReferralOperationCompleted
            End If
            ' InvokeAsync returns at once. A failure or cancellation is not thrown here; it
            ' arrives later in the completion handler's arguments. userState is handed back
            ' unchanged there, so a caller with several calls pending can tell the replies apart.
            Me.InvokeAsync("createOEMRReferral", New Object() {summary, body, urgency, OEMREncounterID, OEMRPid, documents}, Me.createOEMRReferralOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when the request finishes. InvokeAsync posts it through the synchronization context
        ''' that was current when the call started, so handlers attached on a UI thread run on that
        ''' thread.
        ''' </summary>
        Private Sub OncreateOEMRReferralOperationCompleted(ByVal arg As Object)
            ' createOEMRReferralCompletedEvent is the hidden field Visual Basic generates behind
            ' the event. When no handler is attached, the reply is dropped without building any
            ' event args.
            If (Not (Me.createOEMRReferralCompletedEvent) Is Nothing) Then
                ' The cast holds because InvokeAsync passes an InvokeCompletedEventArgs to the
                ' callback it was given.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the same object array that a blocking call would index. It is passed
                ' whole, together with Error, Cancelled and UserState, so subscribers must check
                ' Error before they rely on the result.
                RaiseEvent createOEMRReferralCompleted(Me, New createOEMRReferralCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Document-literal wrapped style: the request travels as one element named after the
        ''' operation in the service namespace, with the request object as its child. The reply
        ''' value is read from the accountRecoveryResult element named on the return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/accountRecovery", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function accountRecovery(ByVal request As accountRecoveryClassRequest) As <System.Xml.Serialization.XmlElementAttribute("accountRecoveryResult")> accountRecoveryClassResponse
            ' Invoke blocks until the reply arrives and throws if the service returns a SOAP fault
            ' or the HTTP exchange fails, so synchronous callers see failures as exceptions rather
            ' than as an Error property.
            Dim results() As Object = Me.Invoke("accountRecovery", New Object() {request})
            ' A wrapped reply carries a single return value, so it sits at index 0. A value of any
            ' other type makes CType throw InvalidCastException.
            Return CType(results(0), accountRecoveryClassResponse)
        End Function

        ''' <summary>
        ''' Starts the call with no userState, so the completed event reports UserState as Nothing.
        ''' </summary>
        Public Overloads Sub accountRecoveryAsync(ByVal request As accountRecoveryClassRequest)
            Me.accountRecoveryAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Full overload; the caller's userState comes back untouched in
        ''' accountRecoveryCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub accountRecoveryAsync(ByVal request As accountRecoveryClassRequest, ByVal userState As Object)
            If (Me.accountRecoveryOperationCompleted Is Nothing) Then
                Me.accountRecoveryOperationCompleted = AddressOf Me.OnaccountRecoveryOperationCompleted
            End If
            ' The request object is serialized when the call is sent, so changing it after this
            ' line but before completion may or may not affect what goes out.
            Me.InvokeAsync("accountRecovery", New Object() {request}, Me.accountRecoveryOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs on completion; it forwards the outcome to accountRecoveryCompleted subscribers only
        ''' if there are any.
        ''' </summary>
        Private Sub OnaccountRecoveryOperationCompleted(ByVal arg As Object)
            If (Not (Me.accountRecoveryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent accountRecoveryCompleted(Me, New accountRecoveryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same wrapped literal binding as the other operations; the result element is named
        ''' matchPatientResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/matchPatient", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function matchPatient(ByVal request As matchPatientClassRequest) As <System.Xml.Serialization.XmlElementAttribute("matchPatientResult")> matchPatientClassResponse
            ' The whole matchPatientClassRequest is the single wrapped parameter, so the array
            ' holds exactly one element.
            Dim results() As Object = Me.Invoke("matchPatient", New Object() {request})
            Return CType(results(0), matchPatientClassResponse)
        End Function

        Public Overloads Sub matchPatientAsync(ByVal request As matchPatientClassRequest)
            Me.matchPatientAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds OnmatchPatientOperationCompleted, then starts the request with the same
        ''' one-element argument array that the blocking form uses.
        ''' </summary>
        Public Overloads Sub matchPatientAsync(ByVal request As matchPatientClassRequest, ByVal userState As Object)
            If (Me.matchPatientOperationCompleted Is Nothing) Then
                Me.matchPatientOperationCompleted = AddressOf Me.OnmatchPatientOperationCompleted
            End If
            Me.InvokeAsync("matchPatient", New Object() {request}, Me.matchPatientOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Translates the framework completion into matchPatientCompletedEventArgs; nothing happens
        ''' when no handler is attached.
        ''' </summary>
        Private Sub OnmatchPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.matchPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent matchPatientCompleted(Me, New matchPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' loginUser returns a plain String taken from the loginUserResult element rather than a
        ''' response class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/loginUser", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function loginUser(ByVal request As loginUserClassRequest) As <System.Xml.Serialization.XmlElementAttribute("loginUserResult")> String
            Dim results() As Object = Me.Invoke("loginUser", New Object() {request})
            ' If results(0) is Nothing, CType to String gives Nothing rather than throwing, so
            ' callers should allow for a missing value.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub loginUserAsync(ByVal request As loginUserClassRequest)
            Me.loginUserAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' The completion field is shared by every loginUserAsync call on this instance; only the
        ''' delegate is shared, while each call keeps its own userState.
        ''' </summary>
        Public Overloads Sub loginUserAsync(ByVal request As loginUserClassRequest, ByVal userState As Object)
            If (Me.loginUserOperationCompleted Is Nothing) Then
                Me.loginUserOperationCompleted = AddressOf Me.OnloginUserOperationCompleted
            End If
            Me.InvokeAsync("loginUser", New Object() {request}, Me.loginUserOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises loginUserCompleted with the string reply inside loginUserCompletedEventArgs.
        ''' </summary>
        Private Sub OnloginUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.loginUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent loginUserCompleted(Me, New loginUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' setToken takes no parameters; its request is an empty wrapper element, and its reply is
        ''' read from setTokenResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/setToken", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function setToken() As <System.Xml.Serialization.XmlElementAttribute("setTokenResult")> String
            ' New Object(-1) {} declares an upper bound of -1, which in Visual Basic is an array
            ' of zero elements, matching the empty parameter list.
            Dim results() As Object = Me.Invoke("setToken", New Object(-1) {})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Starts setToken with no userState.
        ''' </summary>
        Public Overloads Sub setTokenAsync()
            Me.setTokenAsync(Nothing)
        End Sub

        Public Overloads Sub setTokenAsync(ByVal userState As Object)
            If (Me.setTokenOperationCompleted Is Nothing) Then
                Me.setTokenOperationCompleted = AddressOf Me.OnsetTokenOperationCompleted
            End If
            ' The same zero-length argument array as the blocking form is used, since the
            ' operation has no inputs.
            Me.InvokeAsync("setToken", New Object(-1) {}, Me.setTokenOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Forwards the string reply through setTokenCompletedEventArgs when a handler is attached.
        ''' </summary>
        Private Sub OnsetTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.setTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setTokenCompleted(Me, New setTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The token is sent as a bare string parameter, not wrapped in a request class. The reply
        ''' is read from getTokenOwnerResult.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/getTokenOwner", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function getTokenOwner(ByVal token As String) As <System.Xml.Serialization.XmlElementAttribute("getTokenOwnerResult")> getTokenOwnerClassResponse
            ' A token of Nothing is still placed in the array; how it is serialized and handled is
            ' left to the serializer and the service.
            Dim results() As Object = Me.Invoke("getTokenOwner", New Object() {token})
            Return CType(results(0), getTokenOwnerClassResponse)
        End Function

        Public Overloads Sub getTokenOwnerAsync(ByVal token As String)
            Me.getTokenOwnerAsync(token, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily creates the callback, then sends the token asynchronously.
        ''' </summary>
        Public Overloads Sub getTokenOwnerAsync(ByVal token As String, ByVal userState As Object)
            If (Me.getTokenOwnerOperationCompleted Is Nothing) Then
                Me.getTokenOwnerOperationCompleted = AddressOf Me.OngetTokenOwnerOperationCompleted
            End If
            Me.InvokeAsync("getTokenOwner", New Object() {token}, Me.getTokenOwnerOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises getTokenOwnerCompleted, carrying the getTokenOwnerClassResponse inside its args.
        ''' </summary>
        Private Sub OngetTokenOwnerOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTokenOwnerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getTokenOwnerCompleted(Me, New getTokenOwnerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The return value has no XmlElement attribute here, unlike accountRecovery or loginUser.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/AddVitals", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function AddVitals(ByVal VitalData As AddVitalsRequest) As Boolean
            Dim results() As Object = Me.Invoke("AddVitals", New Object() {VitalData})
            ' If results(0) were Nothing, CType to Boolean would give False, so an empty reply
            ' reads as False rather than throwing.
            Return CType(results(0), Boolean)
        End Function

        Public Overloads Sub AddVitalsAsync(ByVal VitalData As AddVitalsRequest)
            Me.AddVitalsAsync(VitalData, Nothing)
        End Sub

        ''' <summary>
        ''' The VitalData object is sent as the only argument; its completion goes through
        ''' OnAddVitalsOperationCompleted.
        ''' </summary>
        Public Overloads Sub AddVitalsAsync(ByVal VitalData As AddVitalsRequest, ByVal userState As Object)
            If (Me.AddVitalsOperationCompleted Is Nothing) Then
                Me.AddVitalsOperationCompleted = AddressOf Me.OnAddVitalsOperationCompleted
            End If
            Me.InvokeAsync("AddVitals", New Object() {VitalData}, Me.AddVitalsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Passes the Boolean outcome on inside AddVitalsCompletedEventArgs.
        ''' </summary>
        Private Sub OnAddVitalsOperationCompleted(ByVal arg As Object)
            If (Not (Me.AddVitalsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AddVitalsCompleted(Me, New AddVitalsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns an array of VitalValues for the patient described by the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/getPatientVitals", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function getPatientVitals(ByVal request As PatientVitalsRequest) As VitalValues()
            Dim results() As Object = Me.Invoke("getPatientVitals", New Object() {request})
            ' CType on an array only checks that the reference has type VitalValues(); the length
            ' is whatever the reply contained.
            Return CType(results(0), VitalValues())
        End Function

        Public Overloads Sub getPatientVitalsAsync(ByVal request As PatientVitalsRequest)
            Me.getPatientVitalsAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds the getPatientVitals callback and starts the request.
        ''' </summary>
        Public Overloads Sub getPatientVitalsAsync(ByVal request As PatientVitalsRequest, ByVal userState As Object)
            If (Me.getPatientVitalsOperationCompleted Is Nothing) Then
                Me.getPatientVitalsOperationCompleted = AddressOf Me.OngetPatientVitalsOperationCompleted
            End If
            Me.InvokeAsync("getPatientVitals", New Object() {request}, Me.getPatientVitalsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises getPatientVitalsCompleted with the array result inside its typed args.
        ''' </summary>
        Private Sub OngetPatientVitalsOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPatientVitalsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPatientVitalsCompleted(Me, New getPatientVitalsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A Sub: the operation declares no return value, yet Invoke still waits for the HTTP reply
        ''' and still throws on a fault.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/signalRforToggleConsultationCompleteExposed", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub signalRforToggleConsultationCompleteExposed(ByVal target As String, ByVal isComplete As Boolean, ByVal ConsultationID As Integer)
            ' The array Invoke returns is discarded, because there is nothing to read back. The
            ' three values travel in the order target, isComplete, ConsultationID.
            Me.Invoke("signalRforToggleConsultationCompleteExposed", New Object() {target, isComplete, ConsultationID})
        End Sub

        ''' <summary>
        ''' Shorthand overload that forwards Nothing as userState.
        ''' </summary>
        Public Overloads Sub signalRforToggleConsultationCompleteExposedAsync(ByVal target As String, ByVal isComplete As Boolean, ByVal ConsultationID As Integer)
            Me.signalRforToggleConsultationCompleteExposedAsync(target, isComplete, ConsultationID, Nothing)
        End Sub

        ''' <summary>
        ''' Like the other async starters, except that the completion carries no result.
        ''' </summary>
        Public Overloads Sub signalRforToggleConsultationCompleteExposedAsync(ByVal target As String, ByVal isComplete As Boolean, ByVal ConsultationID As Integer, ByVal userState As Object)
            If (Me.signalRforToggleConsultationCompleteExposedOperationCompleted Is Nothing) Then
                Me.signalRforToggleConsultationCompleteExposedOperationCompleted = AddressOf Me.OnsignalRforToggleConsultationCompleteExposedOperationCompleted
            End If
            Me.InvokeAsync("signalRforToggleConsultationCompleteExposed", New Object() {target, isComplete, ConsultationID}, Me.signalRforToggleConsultationCompleteExposedOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Completion handler for the Sub-style operation above.
        ''' </summary>
        Private Sub OnsignalRforToggleConsultationCompleteExposedOperationCompleted(ByVal arg As Object)
            If (Not (Me.signalRforToggleConsultationCompleteExposedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value there is nothing to carry, so plain AsyncCompletedEventArgs
                ' is raised and invokeArgs.Results is ignored.
                RaiseEvent signalRforToggleConsultationCompleteExposedCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends an AuditParams object and reads back a Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/cornerStoneAudit", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function cornerStoneAudit(ByVal request As AuditParams) As Boolean
            Dim results() As Object = Me.Invoke("cornerStoneAudit", New Object() {request})
            ' A missing value converts to False through CType, so False may mean either a negative
            ' answer or an empty reply.
            Return CType(results(0), Boolean)
        End Function

        Public Overloads Sub cornerStoneAuditAsync(ByVal request As AuditParams)
            Me.cornerStoneAuditAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Starts cornerStoneAudit asynchronously, with the completion routed to
        ''' OncornerStoneAuditOperationCompleted.
        ''' </summary>
        Public Overloads Sub cornerStoneAuditAsync(ByVal request As AuditParams, ByVal userState As Object)
            If (Me.cornerStoneAuditOperationCompleted Is Nothing) Then
                Me.cornerStoneAuditOperationCompleted = AddressOf Me.OncornerStoneAuditOperationCompleted
            End If
            Me.InvokeAsync("cornerStoneAudit", New Object() {request}, Me.cornerStoneAuditOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises cornerStoneAuditCompleted with the Boolean result inside its typed args.
        ''' </summary>
        Private Sub OncornerStoneAuditOperationCompleted(ByVal arg As Object)
            If (Not (Me.cornerStoneAuditCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent cornerStoneAuditCompleted(Me, New cornerStoneAuditCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' ReferralID is an Integer, so it is boxed into the argument array; a value of 0 is sent
        ''' as 0, because an Integer cannot be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/UnassignCUFromReferral", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UnassignCUFromReferral(ByVal ReferralID As Integer) As Boolean
            Dim results() As Object = Me.Invoke("UnassignCUFromReferral", New Object() {ReferralID})
            ' Returns the Boolean reply; as with the other Boolean operations, Nothing becomes
            ' False.
            Return CType(results(0), Boolean)
        End Function

        Public Overloads Sub UnassignCUFromReferralAsync(ByVal ReferralID As Integer)
            Me.UnassignCUFromReferralAsync(ReferralID, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily creates the callback, then starts UnassignCUFromReferral with the boxed ID.
        ''' </summary>
        Public Overloads Sub UnassignCUFromReferralAsync(ByVal ReferralID As Integer, ByVal userState As Object)
            If (Me.UnassignCUFromReferralOperationCompleted Is Nothing) Then
                Me.UnassignCUFromReferralOperationCompleted = AddressOf Me.OnUnassignCUFromReferralOperationCompleted
            End If
            Me.InvokeAsync("UnassignCUFromReferral", New Object() {ReferralID}, Me.UnassignCUFromReferralOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Forwards the outcome through UnassignCUFromReferralCompletedEventArgs when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnUnassignCUFromReferralOperationCompleted(ByVal arg As Object)
            If (Not (Me.UnassignCUFromReferralCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UnassignCUFromReferralCompleted(Me, New UnassignCUFromReferralCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' resetSession takes no inputs and returns a Boolean; like setToken, it sends an empty
        ''' wrapper element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/resetSession", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function resetSession() As Boolean
            ' The zero-length array matches the empty parameter list; passing any argument here
            ' would not match the method's signature.
            Dim results() As Object = Me.Invoke("resetSession", New Object(-1) {})
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Starts resetSession with no userState.
        ''' </summary>
        Public Overloads Sub resetSessionAsync()
            Me.resetSessionAsync(Nothing)
        End Sub

        Public Overloads Sub resetSessionAsync(ByVal userState As Object)
            If (Me.resetSessionOperationCompleted Is Nothing) Then
                Me.resetSessionOperationCompleted = AddressOf Me.OnresetSessionOperationCompleted
            End If
            ' Reuses the same empty-array form as the blocking call.
            Me.InvokeAsync("resetSession", New Object(-1) {}, Me.resetSessionOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises resetSessionCompleted with the Boolean result inside its typed args.
        ''' </summary>
        Private Sub OnresetSessionOperationCompleted(ByVal arg As Object)
            If (Not (Me.resetSessionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent resetSessionCompleted(Me, New resetSessionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Request and response are both dedicated classes; the reply is read from the
        ''' isVitalDeviceInUseResult element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/isVitalDeviceInUse", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function isVitalDeviceInUse(ByVal request As IsVitalDeviceInUseRequestClass) As <System.Xml.Serialization.XmlElementAttribute("isVitalDeviceInUseResult")> IsVitalDeviceInUseResponseClass
            Dim results() As Object = Me.Invoke("isVitalDeviceInUse", New Object() {request})
            ' The single wrapped return value is cast to IsVitalDeviceInUseResponseClass; any
            ' other type throws InvalidCastException.
            Return CType(results(0), IsVitalDeviceInUseResponseClass)
        End Function

        Public Overloads Sub isVitalDeviceInUseAsync(ByVal request As IsVitalDeviceInUseRequestClass)
            Me.isVitalDeviceInUseAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Binds OnisVitalDeviceInUseOperationCompleted on first use, then starts the request.
        ''' </summary>
        Public Overloads Sub isVitalDeviceInUseAsync(ByVal request As IsVitalDeviceInUseRequestClass, ByVal userState As Object)
            If (Me.isVitalDeviceInUseOperationCompleted Is Nothing) Then
                Me.isVitalDeviceInUseOperationCompleted = AddressOf Me.OnisVitalDeviceInUseOperationCompleted
            End If
            Me.InvokeAsync("isVitalDeviceInUse", New Object() {request}, Me.isVitalDeviceInUseOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises isVitalDeviceInUseCompleted with the response object inside its args.
        ''' </summary>
        Private Sub OnisVitalDeviceInUseOperationCompleted(ByVal arg As Object)
            If (Not (Me.isVitalDeviceInUseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent isVitalDeviceInUseCompleted(Me, New isVitalDeviceInUseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends prefixText as given and returns the String array the service chooses for it; any
        ''' filtering by prefix happens on the service side, not here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/GetLanguages", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLanguages(ByVal prefixText As String) As String()
            Dim results() As Object = Me.Invoke("GetLanguages", New Object() {prefixText})
            ' The array comes back in the order the reply listed its items. CType only checks its
            ' type.
            Return CType(results(0), String())
        End Function

        Public Overloads Sub GetLanguagesAsync(ByVal prefixText As String)
            Me.GetLanguagesAsync(prefixText, Nothing)
        End Sub

        ''' <summary>
        ''' The async form of GetLanguages; the completion is routed to
        ''' OnGetLanguagesOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetLanguagesAsync(ByVal prefixText As String, ByVal userState As Object)
            If (Me.GetLanguagesOperationCompleted Is Nothing) Then
                Me.GetLanguagesOperationCompleted = AddressOf Me.OnGetLanguagesOperationCompleted
            End If
            Me.InvokeAsync("GetLanguages", New Object() {prefixText}, Me.GetLanguagesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises GetLanguagesCompleted with the string array inside its typed args.
        ''' </summary>
        Private Sub OnGetLanguagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetLanguagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetLanguagesCompleted(Me, New GetLanguagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as GetLanguages: a prefix string goes in, and a String array comes out.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/GetReligions", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetReligions(ByVal prefixText As String) As String()
            Dim results() As Object = Me.Invoke("GetReligions", New Object() {prefixText})
            ' Nothing in results(0) stays Nothing after CType to String(), so callers should check
            ' for it before reading the length.
            Return CType(results(0), String())
        End Function

        Public Overloads Sub GetReligionsAsync(ByVal prefixText As String)
            Me.GetReligionsAsync(prefixText, Nothing)
        End Sub

        ''' <summary>
        ''' Lazily binds the GetReligions callback and starts the call.
        ''' </summary>
        Public Overloads Sub GetReligionsAsync(ByVal prefixText As String, ByVal userState As Object)
            If (Me.GetReligionsOperationCompleted Is Nothing) Then
                Me.GetReligionsOperationCompleted = AddressOf Me.OnGetReligionsOperationCompleted
            End If
            Me.InvokeAsync("GetReligions", New Object() {prefixText}, Me.GetReligionsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Forwards the reply through GetReligionsCompletedEventArgs when subscribed.
        ''' </summary>
        Private Sub OnGetReligionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReligionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReligionsCompleted(Me, New GetReligionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation name here is spelled GetSpecialities while the response type is
        ''' GetSpecialtiesResponse. The string passed to Invoke must keep the method's spelling, or
        ''' the lookup by name fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/GetSpecialities", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetSpecialities(ByVal parentSpecialityID As Integer) As GetSpecialtiesResponse
            Dim results() As Object = Me.Invoke("GetSpecialities", New Object() {parentSpecialityID})
            ' Casts the single return value to GetSpecialtiesResponse; parentSpecialityID was sent
            ' boxed as an Integer.
            Return CType(results(0), GetSpecialtiesResponse)
        End Function

        Public Overloads Sub GetSpecialitiesAsync(ByVal parentSpecialityID As Integer)
            Me.GetSpecialitiesAsync(parentSpecialityID, Nothing)
        End Sub

        ''' <summary>
        ''' Starts GetSpecialities asynchronously, with the completion routed to
        ''' OnGetSpecialitiesOperationCompleted.
        ''' </summary>
        Public Overloads Sub GetSpecialitiesAsync(ByVal parentSpecialityID As Integer, ByVal userState As Object)
            If (Me.GetSpecialitiesOperationCompleted Is Nothing) Then
                Me.GetSpecialitiesOperationCompleted = AddressOf Me.OnGetSpecialitiesOperationCompleted
            End If
            Me.InvokeAsync("GetSpecialities", New Object() {parentSpecialityID}, Me.GetSpecialitiesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Raises GetSpecialitiesCompleted with the response inside its typed args.
        ''' </summary>
        Private Sub OnGetSpecialitiesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetSpecialitiesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSpecialitiesCompleted(Me, New GetSpecialitiesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' DeviceID is sent as the only string parameter, and the reply is cast to
        ''' SyncPatientsDownClassResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://miteren.net/SyncPatientsDown", RequestNamespace:="http://miteren.net/", ResponseNamespace:="http://miteren.net/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SyncPatientsDown(ByVal DeviceID As String) As SyncPatientsDownClassResponse
            Dim results() As Object = Me.Invoke("SyncPatientsDown", New Object() {DeviceID})
            ' Index 0 holds the wrapped return value, as in every other operation here.
            Return CType(results(0), SyncPatientsDownClassResponse)
        End Function

        ''' <summary>
        ''' Starts SyncPatientsDown with no userState.
        ''' </summary>
        Public Overloads Sub SyncPatientsDownAsync(ByVal DeviceID As String)
            Me.SyncPatientsDownAsync(DeviceID, Nothing)
        End Sub

        ''' <summary>
        ''' Follows the same lazy delegate pattern: the field is filled once with
        ''' OnSyncPatientsDownOperationCompleted and then reused for every later call on this
        ''' instance.
        ''' </summary>
        Public Overloads Sub SyncPatientsDownAsync(ByVal DeviceID As String, ByVal userState As Object)
            If (Me.SyncPatientsDownOperationCompleted Is Nothing) Then
                Me.SyncPatientsDownOperationCompleted = AddressOf Me.OnSyncPatientsDownOperationCompleted
            End If
            ' Returns immediately; the response arrives later through the stored callback,
            ' together with the caller's userState.
            Me.InvokeAsync("SyncPatientsDown", New Object() {DeviceID}, Me.SyncPatientsDownOperationCompleted, userState)
        End Sub

    End Class

End Namespace

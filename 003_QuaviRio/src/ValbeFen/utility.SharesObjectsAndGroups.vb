' Acts as a client for a remote SOAP service, turning ordinary method calls into web-service
' requests: the calls toggle completion or active flags, delete, move, copy or unquarantine items,
' register and unregister groups, update connection metadata, save assigned users and create a
' patient-visit meeting. Every operation comes in four pieces: a blocking call built on Invoke, a
' short async overload that passes no user state, a full async overload built on InvokeAsync, and
' a private completion handler. Arguments travel as an Object array in declared order, and each
' reply comes back as an Object array whose element 0 is the return value. The async path keeps
' one callback delegate per operation in a field, and the handler turns the framework's
' InvokeCompletedEventArgs into that operation's own Completed event.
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
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/ToggleReferralComplete", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ToggleReferralComplete(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String) As Boolean
            ' Invoke finds the SOAP metadata by this exact operation name, so the string must
            ' match the name of the method carrying the attribute. The three values are serialized
            ' by position, in declared order, as wrapped document-literal elements. The call
            ' blocks until the reply arrives, and a server fault is raised here as an exception.
            Dim results() As Object = Me.Invoke("ToggleReferralComplete", New Object() {ReferralID, conId, target})
            ' Element 0 of the reply array is the return value. With Option Strict Off, CType
            ' converts the Object by Visual Basic rules, so a Nothing result becomes False instead
            ' of throwing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ToggleReferralCompleteAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String)
            ' Forwards Nothing as the user state, so handlers of the Completed event see UserState
            ' as Nothing and cannot tell calls made through this overload apart by it.
            Me.ToggleReferralCompleteAsync(ReferralID, conId, target, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ToggleReferralCompleteAsync(ByVal ReferralID As Integer, ByVal conId As String, ByVal target As String, ByVal userState As Object)
            ' Builds the completion delegate only on the first async call and keeps it in the
            ' field, so later calls reuse the same delegate instead of allocating a new one each
            ' time.
            If (Me.ToggleReferralCompleteOperationCompleted Is Nothing) Then
                ' The delegate points at this instance's private handler, which is the only place
                ' the Completed event is raised.
                Me.ToggleReferralCompleteOperationCompleted = AddressOf Me.OnToggleReferralCompleteOperationCompleted
            End If
            ' Returns at once without waiting for the server. The arguments must follow the same
            ' order as the blocking call, because InvokeAsync resolves the metadata by the same
            ' operation name. When the reply or an error arrives, the framework calls the stored
            ' delegate with an InvokeCompletedEventArgs that carries the results, the error, the
            ' cancel flag and userState.
            Me.InvokeAsync("ToggleReferralComplete", New Object() {ReferralID, conId, target}, Me.ToggleReferralCompleteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call finishes, whether it succeeded, failed or was cancelled,
        ''' and republishes the outcome as the operation-specific event.
        ''' </summary>
        Private Sub OnToggleReferralCompleteOperationCompleted(ByVal arg As Object)
            ' ToggleReferralCompleteCompletedEvent is the hidden backing field Visual Basic
            ' creates for the event. It is Nothing while no handler is attached, so the check
            ' skips the cast and the allocation of event args when nobody is listening.
            If (Not (Me.ToggleReferralCompleteCompletedEvent) Is Nothing) Then
                ' The callback receives Object. The cast relies on InvokeAsync always passing an
                ' InvokeCompletedEventArgs to the delegate.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are forwarded unchanged, so a failed
                ' call still raises this event, with Error set in place of a usable result.
                RaiseEvent ToggleReferralCompleteCompleted(Me, New ToggleReferralCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/ToggleConsultationComplete", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ToggleConsultationComplete(ByVal ConsultationID As Integer, ByVal conId As String, ByVal target As String) As Boolean
            ' Same wire shape as the referral toggle: the consultation identifier first, then
            ' conId and target, each boxed into the Object array.
            Dim results() As Object = Me.Invoke("ToggleConsultationComplete", New Object() {ConsultationID, conId, target})
            ' For example, a reply of True yields True, but an empty result also converts to
            ' False, so a False return cannot be told apart from a missing value.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ToggleConsultationCompleteAsync(ByVal ConsultationID As Integer, ByVal conId As String, ByVal target As String)
            ' Delegates to the four-argument overload, which holds the real setup.
            Me.ToggleConsultationCompleteAsync(ConsultationID, conId, target, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ToggleConsultationCompleteAsync(ByVal ConsultationID As Integer, ByVal conId As String, ByVal target As String, ByVal userState As Object)
            ' The field is checked per instance, so two proxy objects each build their own
            ' delegate.
            If (Me.ToggleConsultationCompleteOperationCompleted Is Nothing) Then
                Me.ToggleConsultationCompleteOperationCompleted = AddressOf Me.OnToggleConsultationCompleteOperationCompleted
            End If
            ' The reply is read only inside the completion handler; this overload itself returns
            ' nothing to its caller.
            Me.InvokeAsync("ToggleConsultationComplete", New Object() {ConsultationID, conId, target}, Me.ToggleConsultationCompleteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised on completion of the consultation toggle with the framework's arguments.
        ''' </summary>
        Private Sub OnToggleConsultationCompleteOperationCompleted(ByVal arg As Object)
            ' With no subscriber attached, the outcome of the call is dropped, including any
            ' error.
            If (Not (Me.ToggleConsultationCompleteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is the raw reply array; reading the typed result from the event args
                ' depends on the event-args class.
                RaiseEvent ToggleConsultationCompleteCompleted(Me, New ToggleConsultationCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/ToggleShareActive", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ToggleShareActive(ByVal ShareID As Integer) As Boolean
            ' The share identifier is the only parameter. For example, ShareID 42 is sent as New
            ' Object() {42}, a one-element array holding a boxed Integer.
            Dim results() As Object = Me.Invoke("ToggleShareActive", New Object() {ShareID})
            ' Converted exactly as in the other Boolean operations, so a Nothing result reads as
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ToggleShareActiveAsync(ByVal ShareID As Integer)
            ' Short form for callers that do not need to match replies to requests.
            Me.ToggleShareActiveAsync(ShareID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ToggleShareActiveAsync(ByVal ShareID As Integer, ByVal userState As Object)
            ' Lazily creates the delegate for this operation, as the other async overloads do.
            If (Me.ToggleShareActiveOperationCompleted Is Nothing) Then
                Me.ToggleShareActiveOperationCompleted = AddressOf Me.OnToggleShareActiveOperationCompleted
            End If
            ' Sends the same single-element array as the blocking call, tagged with userState for
            ' the event.
            Me.InvokeAsync("ToggleShareActive", New Object() {ShareID}, Me.ToggleShareActiveOperationCompleted, userState)
        End Sub
        
        Private Sub OnToggleShareActiveOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to ToggleShareActiveCompleted.
            If (Not (Me.ToggleShareActiveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the framework's result in the share-toggle event args before raising the
                ' event.
                RaiseEvent ToggleShareActiveCompleted(Me, New ToggleShareActiveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/testing", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function testing() As Image
            ' New Object(-1) {} is a zero-length array, because Visual Basic array sizes name the
            ' upper bound; a bound of -1 means no elements. The operation therefore sends no
            ' parameters.
            Dim results() As Object = Me.Invoke("testing", New Object(-1) {})
            ' Unlike the Boolean conversions, casting to the reference type Image keeps a Nothing
            ' result as Nothing, and a reply object of another type throws InvalidCastException.
            Return CType(results(0),Image)
        End Function
        
        '''<remarks/>
        Public Overloads Sub testingAsync()
            ' Passes Nothing for the user state, as the other short async overloads do.
            Me.testingAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub testingAsync(ByVal userState As Object)
            ' Builds the completion delegate on first use and reuses it afterward.
            If (Me.testingOperationCompleted Is Nothing) Then
                Me.testingOperationCompleted = AddressOf Me.OntestingOperationCompleted
            End If
            ' Also sends an empty argument array, matching the parameterless blocking call.
            Me.InvokeAsync("testing", New Object(-1) {}, Me.testingOperationCompleted, userState)
        End Sub
        
        Private Sub OntestingOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the reply is never inspected.
            If (Not (Me.testingCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises testingCompleted carrying the raw results, from which the Image reply can
                ' be read.
                RaiseEvent testingCompleted(Me, New testingCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/DeleteShare", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteShare(ByVal ShareID As Integer) As Boolean
            ' Sends only ShareID; this call and DeleteMyShare build identical arrays and differ
            ' only in the operation name the server receives.
            Dim results() As Object = Me.Invoke("DeleteShare", New Object() {ShareID})
            ' A Nothing reply converts to False, the same as an explicit False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteShareAsync(ByVal ShareID As Integer)
            ' Shorthand overload with no user state.
            Me.DeleteShareAsync(ShareID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteShareAsync(ByVal ShareID As Integer, ByVal userState As Object)
            ' Creates the delete delegate once per proxy instance.
            If (Me.DeleteShareOperationCompleted Is Nothing) Then
                Me.DeleteShareOperationCompleted = AddressOf Me.OnDeleteShareOperationCompleted
            End If
            ' The outcome arrives later through DeleteShareCompleted, not as a return value.
            Me.InvokeAsync("DeleteShare", New Object() {ShareID}, Me.DeleteShareOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteShareOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before building event args.
            If (Not (Me.DeleteShareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the framework's completion data into DeleteShareCompletedEventArgs.
                RaiseEvent DeleteShareCompleted(Me, New DeleteShareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/DeleteMyShare", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteMyShare(ByVal ShareID As Integer) As Boolean
            ' Same single-identifier request as DeleteShare, addressed to a different operation
            ' name.
            Dim results() As Object = Me.Invoke("DeleteMyShare", New Object() {ShareID})
            ' Boolean conversion of element 0 by Visual Basic rules.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteMyShareAsync(ByVal ShareID As Integer)
            ' Forwards with a Nothing user state.
            Me.DeleteMyShareAsync(ShareID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteMyShareAsync(ByVal ShareID As Integer, ByVal userState As Object)
            ' Delegate is set up lazily, as in every async overload here.
            If (Me.DeleteMyShareOperationCompleted Is Nothing) Then
                Me.DeleteMyShareOperationCompleted = AddressOf Me.OnDeleteMyShareOperationCompleted
            End If
            ' Starts the request and returns at once.
            Me.InvokeAsync("DeleteMyShare", New Object() {ShareID}, Me.DeleteMyShareOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeleteMyShareOperationCompleted(ByVal arg As Object)
            ' No handler means no event args are built.
            If (Not (Me.DeleteMyShareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState pass through unchanged.
                RaiseEvent DeleteMyShareCompleted(Me, New DeleteMyShareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/deleteObj", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function deleteObj(ByVal request As deleteObjSubmitRequest) As Boolean
            ' The whole deleteObjSubmitRequest travels as one wrapped element, and the XML
            ' serializer writes its public fields and properties as the child elements of that
            ' element.
            Dim results() As Object = Me.Invoke("deleteObj", New Object() {request})
            ' Reads the Boolean reply from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub deleteObjAsync(ByVal request As deleteObjSubmitRequest)
            ' Overload without user state; the request object is passed through as is.
            Me.deleteObjAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub deleteObjAsync(ByVal request As deleteObjSubmitRequest, ByVal userState As Object)
            ' Builds the deleteObj delegate only once.
            If (Me.deleteObjOperationCompleted Is Nothing) Then
                Me.deleteObjOperationCompleted = AddressOf Me.OndeleteObjOperationCompleted
            End If
            ' The request reference is handed to the framework, which serializes it when the call
            ' is sent.
            Me.InvokeAsync("deleteObj", New Object() {request}, Me.deleteObjOperationCompleted, userState)
        End Sub
        
        Private Sub OndeleteObjOperationCompleted(ByVal arg As Object)
            ' Skips work if nothing subscribes to deleteObjCompleted.
            If (Not (Me.deleteObjCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises deleteObjCompleted with the framework's outcome.
                RaiseEvent deleteObjCompleted(Me, New deleteObjCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/UnQuarantineObj", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UnQuarantineObj(ByVal request As deleteObjSubmitRequest) As Boolean
            ' Takes the same request type as deleteObj, so one deleteObjSubmitRequest instance can
            ' be passed to either call; only the operation name differs.
            Dim results() As Object = Me.Invoke("UnQuarantineObj", New Object() {request})
            ' A Nothing reply reads as False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UnQuarantineObjAsync(ByVal request As deleteObjSubmitRequest)
            ' Forwards with Nothing as userState.
            Me.UnQuarantineObjAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UnQuarantineObjAsync(ByVal request As deleteObjSubmitRequest, ByVal userState As Object)
            ' Lazily creates the unquarantine completion delegate.
            If (Me.UnQuarantineObjOperationCompleted Is Nothing) Then
                Me.UnQuarantineObjOperationCompleted = AddressOf Me.OnUnQuarantineObjOperationCompleted
            End If
            ' Sends the request asynchronously under the UnQuarantineObj name.
            Me.InvokeAsync("UnQuarantineObj", New Object() {request}, Me.UnQuarantineObjOperationCompleted, userState)
        End Sub
        
        Private Sub OnUnQuarantineObjOperationCompleted(ByVal arg As Object)
            ' Event backing field is Nothing when unsubscribed.
            If (Not (Me.UnQuarantineObjCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the unquarantine event with results, error, cancel flag and state.
                RaiseEvent UnQuarantineObjCompleted(Me, New UnQuarantineObjCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/moveObj", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function moveObj(ByVal request As moveObjSubmitRequest) As Boolean
            ' Sends a moveObjSubmitRequest as the only argument; its serialized members form the
            ' request body.
            Dim results() As Object = Me.Invoke("moveObj", New Object() {request})
            ' Boolean reply converted from element 0.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub moveObjAsync(ByVal request As moveObjSubmitRequest)
            ' Convenience overload with no user state.
            Me.moveObjAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub moveObjAsync(ByVal request As moveObjSubmitRequest, ByVal userState As Object)
            ' Delegate created once and stored for reuse.
            If (Me.moveObjOperationCompleted Is Nothing) Then
                Me.moveObjOperationCompleted = AddressOf Me.OnmoveObjOperationCompleted
            End If
            ' Asynchronous counterpart of moveObj with the same single argument.
            Me.InvokeAsync("moveObj", New Object() {request}, Me.moveObjOperationCompleted, userState)
        End Sub
        
        Private Sub OnmoveObjOperationCompleted(ByVal arg As Object)
            ' Nothing subscribed means the reply is ignored.
            If (Not (Me.moveObjCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the outcome into moveObjCompletedEventArgs.
                RaiseEvent moveObjCompleted(Me, New moveObjCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/copyObj", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function copyObj(ByVal request As copyObjSubmitRequest) As Boolean
            ' Sends a copyObjSubmitRequest, a type separate from the move and delete requests.
            Dim results() As Object = Me.Invoke("copyObj", New Object() {request})
            ' Reads the Boolean outcome.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub copyObjAsync(ByVal request As copyObjSubmitRequest)
            ' Forwards with a Nothing user state.
            Me.copyObjAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub copyObjAsync(ByVal request As copyObjSubmitRequest, ByVal userState As Object)
            ' Builds the copy delegate on first use.
            If (Me.copyObjOperationCompleted Is Nothing) Then
                Me.copyObjOperationCompleted = AddressOf Me.OncopyObjOperationCompleted
            End If
            ' Starts the copy request without blocking.
            Me.InvokeAsync("copyObj", New Object() {request}, Me.copyObjOperationCompleted, userState)
        End Sub
        
        Private Sub OncopyObjOperationCompleted(ByVal arg As Object)
            ' Checks for handlers on copyObjCompleted.
            If (Not (Me.copyObjCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the copy event with the framework's data.
                RaiseEvent copyObjCompleted(Me, New copyObjCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/registerDashGroup", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub registerDashGroup(ByVal tab As String, ByVal conId As String)
            ' A Sub, so the returned array from Invoke is discarded; a server fault still surfaces
            ' here as an exception.
            Me.Invoke("registerDashGroup", New Object() {tab, conId})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub registerDashGroupAsync(ByVal tab As String, ByVal conId As String)
            ' Short form without user state.
            Me.registerDashGroupAsync(tab, conId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub registerDashGroupAsync(ByVal tab As String, ByVal conId As String, ByVal userState As Object)
            ' Creates the register delegate lazily.
            If (Me.registerDashGroupOperationCompleted Is Nothing) Then
                Me.registerDashGroupOperationCompleted = AddressOf Me.OnregisterDashGroupOperationCompleted
            End If
            ' The tab value is sent first and conId second, matching the declared parameter order.
            Me.InvokeAsync("registerDashGroup", New Object() {tab, conId}, Me.registerDashGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnregisterDashGroupOperationCompleted(ByVal arg As Object)
            ' Skips work when there is no subscriber.
            If (Not (Me.registerDashGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' With no return value, the plain AsyncCompletedEventArgs is used, so no Results
                ' are forwarded, only error, cancel flag and state.
                RaiseEvent registerDashGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/updateConnectionMetaData", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub updateConnectionMetaData(ByVal formId As String, ByVal conId As String, ByVal metaData As String)
            ' Sends three strings in order formId, conId, metaData; metaData is passed as one
            ' opaque string without parsing here.
            Me.Invoke("updateConnectionMetaData", New Object() {formId, conId, metaData})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateConnectionMetaDataAsync(ByVal formId As String, ByVal conId As String, ByVal metaData As String)
            ' Forwards with Nothing as the user state.
            Me.updateConnectionMetaDataAsync(formId, conId, metaData, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateConnectionMetaDataAsync(ByVal formId As String, ByVal conId As String, ByVal metaData As String, ByVal userState As Object)
            ' Delegate created once per instance.
            If (Me.updateConnectionMetaDataOperationCompleted Is Nothing) Then
                Me.updateConnectionMetaDataOperationCompleted = AddressOf Me.OnupdateConnectionMetaDataOperationCompleted
            End If
            ' Same three-value array as the blocking call, sent asynchronously.
            Me.InvokeAsync("updateConnectionMetaData", New Object() {formId, conId, metaData}, Me.updateConnectionMetaDataOperationCompleted, userState)
        End Sub
        
        Private Sub OnupdateConnectionMetaDataOperationCompleted(ByVal arg As Object)
            ' Checks the backing field of updateConnectionMetaDataCompleted.
            If (Not (Me.updateConnectionMetaDataCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports only error, cancellation and state, since the operation returns nothing.
                RaiseEvent updateConnectionMetaDataCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/registerFormGroup", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub registerFormGroup(ByVal formId As String, ByVal conId As String)
            ' Sends formId then conId; nothing is returned.
            Me.Invoke("registerFormGroup", New Object() {formId, conId})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub registerFormGroupAsync(ByVal formId As String, ByVal conId As String)
            ' Overload without user state.
            Me.registerFormGroupAsync(formId, conId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub registerFormGroupAsync(ByVal formId As String, ByVal conId As String, ByVal userState As Object)
            ' Lazily builds the delegate.
            If (Me.registerFormGroupOperationCompleted Is Nothing) Then
                Me.registerFormGroupOperationCompleted = AddressOf Me.OnregisterFormGroupOperationCompleted
            End If
            ' Asynchronous form with the same two arguments.
            Me.InvokeAsync("registerFormGroup", New Object() {formId, conId}, Me.registerFormGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnregisterFormGroupOperationCompleted(ByVal arg As Object)
            ' Nothing is raised unless a handler exists.
            If (Not (Me.registerFormGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Uses AsyncCompletedEventArgs because there is no result to carry.
                RaiseEvent registerFormGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/unregisterFormGroup", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub unregisterFormGroup(ByVal formId As String)
            ' Only formId is sent; unlike registerFormGroup, no conId is passed.
            Me.Invoke("unregisterFormGroup", New Object() {formId})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub unregisterFormGroupAsync(ByVal formId As String)
            ' Forwards with a Nothing user state.
            Me.unregisterFormGroupAsync(formId, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub unregisterFormGroupAsync(ByVal formId As String, ByVal userState As Object)
            ' Delegate is set up once.
            If (Me.unregisterFormGroupOperationCompleted Is Nothing) Then
                Me.unregisterFormGroupOperationCompleted = AddressOf Me.OnunregisterFormGroupOperationCompleted
            End If
            ' Starts the unregister request asynchronously.
            Me.InvokeAsync("unregisterFormGroup", New Object() {formId}, Me.unregisterFormGroupOperationCompleted, userState)
        End Sub
        
        Private Sub OnunregisterFormGroupOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event.
            If (Not (Me.unregisterFormGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards error, cancellation and state only.
                RaiseEvent unregisterFormGroupCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/SaveAssignedDoctorChanges", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub SaveAssignedDoctorChanges(ByVal referralId As Integer, ByVal csvUsers As String)
            ' csvUsers is sent as one string; no splitting or checking of its contents happens
            ' here.
            Me.Invoke("SaveAssignedDoctorChanges", New Object() {referralId, csvUsers})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAssignedDoctorChangesAsync(ByVal referralId As Integer, ByVal csvUsers As String)
            ' Convenience overload passing Nothing as state.
            Me.SaveAssignedDoctorChangesAsync(referralId, csvUsers, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveAssignedDoctorChangesAsync(ByVal referralId As Integer, ByVal csvUsers As String, ByVal userState As Object)
            ' Builds the delegate on first use.
            If (Me.SaveAssignedDoctorChangesOperationCompleted Is Nothing) Then
                Me.SaveAssignedDoctorChangesOperationCompleted = AddressOf Me.OnSaveAssignedDoctorChangesOperationCompleted
            End If
            ' Sends the referral identifier and the user string in declared order.
            Me.InvokeAsync("SaveAssignedDoctorChanges", New Object() {referralId, csvUsers}, Me.SaveAssignedDoctorChangesOperationCompleted, userState)
        End Sub
        
        Private Sub OnSaveAssignedDoctorChangesOperationCompleted(ByVal arg As Object)
            ' Skips building event args when unsubscribed.
            If (Not (Me.SaveAssignedDoctorChangesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain completion args, since the operation has no return value.
                RaiseEvent SaveAssignedDoctorChangesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth-service.example/CreateAndSendZoomForPatVisit", RequestNamespace:="http://telehealth-service.example/", ResponseNamespace:="http://telehealth-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateAndSendZoomForPatVisit(ByVal request As PatVisitInfoRequestClass) As PatVisitInfoResponseClass
            ' The request object is serialized as the only argument, and the reply is deserialized
            ' into PatVisitInfoResponseClass.
            Dim results() As Object = Me.Invoke("CreateAndSendZoomForPatVisit", New Object() {request})
            ' As a reference-type cast, a Nothing result stays Nothing, so callers must allow for
            ' a missing response object.
            Return CType(results(0),PatVisitInfoResponseClass)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CreateAndSendZoomForPatVisitAsync(ByVal request As PatVisitInfoRequestClass)
            ' Forwards with no user state.
            Me.CreateAndSendZoomForPatVisitAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CreateAndSendZoomForPatVisitAsync(ByVal request As PatVisitInfoRequestClass, ByVal userState As Object)
            ' Creates this operation's delegate once.
            If (Me.CreateAndSendZoomForPatVisitOperationCompleted Is Nothing) Then
                Me.CreateAndSendZoomForPatVisitOperationCompleted = AddressOf Me.OnCreateAndSendZoomForPatVisitOperationCompleted
            End If
            ' Starts the visit request and returns immediately; the response arrives through the
            ' event.
            Me.InvokeAsync("CreateAndSendZoomForPatVisit", New Object() {request}, Me.CreateAndSendZoomForPatVisitOperationCompleted, userState)
        End Sub
        
        Private Sub OnCreateAndSendZoomForPatVisitOperationCompleted(ByVal arg As Object)
            ' Checks for subscribers before converting the callback argument.
            If (Not (Me.CreateAndSendZoomForPatVisitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the framework's results so handlers can read the typed response, or the
                ' error if the call failed.
                RaiseEvent CreateAndSendZoomForPatVisitCompleted(Me, New CreateAndSendZoomForPatVisitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace

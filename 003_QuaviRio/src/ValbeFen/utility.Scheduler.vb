' Client-side proxy that exposes remote SOAP scheduling and notification operations as ordinary
' methods, built on SoapHttpClientProtocol. Each operation has a synchronous function and a pair
' of Async subs. The function blocks on Invoke and casts the first result element to its declared
' return type. The Async subs hand the same argument array to InvokeAsync. Each completion goes
' through a delegate field, created on first use, to a private handler that wraps the
' InvokeCompletedEventArgs in a typed args object and raises the matching Completed event, so
' callers must attach to that event to see async results.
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
        ''' The attribute sets the SOAPAction header and makes both bodies literal, wrapped document
        ''' elements in the given namespaces. The argument is serialized as a child named request
        ''' inside a wrapper named after the operation, so renaming this method or its parameter
        ''' changes the XML on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/sendNotifications", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function sendNotifications(ByVal request As NotificationsRequest) As Boolean
            ' Invoke serializes the one-element argument array, posts it over HTTP and blocks
            ' until the reply arrives. A SOAP fault is raised here as a SoapException and a
            ' transport failure as a WebException, so the return below is never reached in those
            ' cases.
            Dim results() As Object = Me.Invoke("sendNotifications", New Object() {request})
            ' Index 0 of the results holds the return value, and out parameters would follow it;
            ' this operation has none. Under VB rules an Object holding Nothing converts to False,
            ' so an absent result would read as False instead of failing.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub sendNotificationsAsync(ByVal request As NotificationsRequest)
            ' Passing Nothing as userState means completions from overlapping calls made through
            ' this overload cannot be told apart by UserState in the event args.
            Me.sendNotificationsAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub sendNotificationsAsync(ByVal request As NotificationsRequest, ByVal userState As Object)
            ' The completion delegate is built only on the first async call for this instance and
            ' is then cached in the field, so later calls reuse the same delegate instead of
            ' allocating a new one.
            If (Me.sendNotificationsOperationCompleted Is Nothing) Then
                Me.sendNotificationsOperationCompleted = AddressOf Me.OnsendNotificationsOperationCompleted
            End If
            ' InvokeAsync returns at once. The operation name is the synchronous method's name,
            ' not the Async sub's, because the base class looks up the SOAP metadata from the
            ' attributed method with that name. userState is handed back unchanged in the
            ' completion args.
            Me.InvokeAsync("sendNotifications", New Object() {request}, Me.sendNotificationsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs from the base class. Because InvokeAsync follows
        ''' the event-based async pattern, this runs through the synchronization context that was
        ''' current when the call started, so in a UI application it runs on the calling thread.
        ''' </summary>
        Private Sub OnsendNotificationsOperationCompleted(ByVal arg As Object)
            ' sendNotificationsCompletedEvent is the backing field VB generates for the
            ' sendNotificationsCompleted event. It is Nothing when no handler is attached, and
            ' then the outcome, including any error, is dropped without notice.
            If (Not (Me.sendNotificationsCompletedEvent) Is Nothing) Then
                ' The cast holds because the delegate registered in the Async sub is only ever
                ' invoked by InvokeAsync, which passes this args type.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed along instead of being thrown, so a subscriber
                ' must check them before trusting Results. Results keeps the same layout as in the
                ' synchronous call, with the return value first.
                RaiseEvent sendNotificationsCompleted(Me, New sendNotificationsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns the same AvailabilityInfo element type as the availability
        ''' queries further down, so a change to that type affects all of them together.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerGetEventByID", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerGetEventByID(ByVal request As geteventidrequestclass) As AvailabilityInfo()
            Dim results() As Object = Me.Invoke("schedulerGetEventByID", New Object() {request})
            ' When the response carries no result element, the array comes back as Nothing rather
            ' than empty, so callers need to handle both Nothing and a zero-length array.
            Return CType(results(0),AvailabilityInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerGetEventByIDAsync(ByVal request As geteventidrequestclass)
            ' Forwards to the two-argument overload with no user state; all of the caching and
            ' dispatch logic sits in that overload.
            Me.schedulerGetEventByIDAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerGetEventByIDAsync(ByVal request As geteventidrequestclass, ByVal userState As Object)
            ' Like every other operation here, the delegate field is cached per proxy instance, so
            ' operations never share one.
            If (Me.schedulerGetEventByIDOperationCompleted Is Nothing) Then
                Me.schedulerGetEventByIDOperationCompleted = AddressOf Me.OnschedulerGetEventByIDOperationCompleted
            End If
            ' The argument array must match the synchronous signature in count and order. Here it
            ' has one element, the request object.
            Me.InvokeAsync("schedulerGetEventByID", New Object() {request}, Me.schedulerGetEventByIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerGetEventByIDOperationCompleted(ByVal arg As Object)
            ' The check reads the hidden event field, so completions arriving while no handler is
            ' attached are lost rather than queued.
            If (Not (Me.schedulerGetEventByIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object also keeps UserState, which lets a caller match this
                ' completion to the call that started it.
                RaiseEvent schedulerGetEventByIDCompleted(Me, New schedulerGetEventByIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the array-returning queries, deletion returns one response object whose contents
        ''' are determined by the service's schema.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerDeleteAppointment", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerDeleteAppointment(ByVal request As DeleteAppointmentRequest) As DeleteAppointmentClassResponse
            Dim results() As Object = Me.Invoke("schedulerDeleteAppointment", New Object() {request})
            ' If the service replies with an empty result element, this cast yields Nothing, and
            ' callers must check for that before reading fields.
            Return CType(results(0),DeleteAppointmentClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerDeleteAppointmentAsync(ByVal request As DeleteAppointmentRequest)
            ' Omitting userState is fine when only one delete can be in flight per subscriber.
            Me.schedulerDeleteAppointmentAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerDeleteAppointmentAsync(ByVal request As DeleteAppointmentRequest, ByVal userState As Object)
            ' The first async call binds the handler, and later calls skip this block.
            If (Me.schedulerDeleteAppointmentOperationCompleted Is Nothing) Then
                Me.schedulerDeleteAppointmentOperationCompleted = AddressOf Me.OnschedulerDeleteAppointmentOperationCompleted
            End If
            ' This call queues the request and returns. Failures do not throw here; they come back
            ' later through the Error property of the completion args.
            Me.InvokeAsync("schedulerDeleteAppointment", New Object() {request}, Me.schedulerDeleteAppointmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerDeleteAppointmentOperationCompleted(ByVal arg As Object)
            ' The result is forwarded only when something is subscribed to
            ' schedulerDeleteAppointmentCompleted.
            If (Not (Me.schedulerDeleteAppointmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerDeleteAppointmentCompleted(Me, New schedulerDeleteAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Creation uses its own request and response types, so neither is shared with any other
        ''' operation in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCreateAppointment", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCreateAppointment(ByVal request As CreateAppointmentRequest) As CreateAppointmentClassResponse
            Dim results() As Object = Me.Invoke("schedulerCreateAppointment", New Object() {request})
            ' The cast assumes the deserializer produced a CreateAppointmentClassResponse. A
            ' response of another shape would already have failed inside Invoke during
            ' deserialization.
            Return CType(results(0),CreateAppointmentClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCreateAppointmentAsync(ByVal request As CreateAppointmentRequest)
            Me.schedulerCreateAppointmentAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCreateAppointmentAsync(ByVal request As CreateAppointmentRequest, ByVal userState As Object)
            ' The same lazy binding of the completion delegate is used for the create call.
            If (Me.schedulerCreateAppointmentOperationCompleted Is Nothing) Then
                Me.schedulerCreateAppointmentOperationCompleted = AddressOf Me.OnschedulerCreateAppointmentOperationCompleted
            End If
            ' userState is passed through unchanged, so a caller creating several appointments at
            ' once can tag each call and tell the completions apart.
            Me.InvokeAsync("schedulerCreateAppointment", New Object() {request}, Me.schedulerCreateAppointmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCreateAppointmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerCreateAppointmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raising the event runs each attached handler in turn, in the context chosen by
                ' the base class.
                RaiseEvent schedulerCreateAppointmentCompleted(Me, New schedulerCreateAppointmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes no parameters, so the wrapped request element is sent empty.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCUAvailabalSites", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCUAvailabalSites() As SitesInfo()
            ' New Object(-1) {} is a zero-length array whose upper bound is -1. It matches the
            ' empty parameter list, so the serializer writes no child elements.
            Dim results() As Object = Me.Invoke("schedulerCUAvailabalSites", New Object(-1) {})
            Return CType(results(0),SitesInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalSitesAsync()
            ' With no request to pass, this overload forwards only the Nothing user state.
            Me.schedulerCUAvailabalSitesAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalSitesAsync(ByVal userState As Object)
            If (Me.schedulerCUAvailabalSitesOperationCompleted Is Nothing) Then
                Me.schedulerCUAvailabalSitesOperationCompleted = AddressOf Me.OnschedulerCUAvailabalSitesOperationCompleted
            End If
            ' The async form also sends the zero-length argument array to stay consistent with the
            ' synchronous signature.
            Me.InvokeAsync("schedulerCUAvailabalSites", New Object(-1) {}, Me.schedulerCUAvailabalSitesOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCUAvailabalSitesOperationCompleted(ByVal arg As Object)
            ' If nobody is subscribed, this call's list of sites is discarded.
            If (Not (Me.schedulerCUAvailabalSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerCUAvailabalSitesCompleted(Me, New schedulerCUAvailabalSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Another parameterless query; it returns the same ResourceInfo element type as the other
        ''' specialist lookups.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCUAsSpecialist", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCUAsSpecialist() As ResourceInfo()
            ' No arguments are sent, so the reply depends only on the service side and on whatever
            ' the proxy sends with every request.
            Dim results() As Object = Me.Invoke("schedulerCUAsSpecialist", New Object(-1) {})
            ' As with the other array results, Nothing is possible here when the response omits
            ' the element.
            Return CType(results(0),ResourceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAsSpecialistAsync()
            Me.schedulerCUAsSpecialistAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAsSpecialistAsync(ByVal userState As Object)
            If (Me.schedulerCUAsSpecialistOperationCompleted Is Nothing) Then
                Me.schedulerCUAsSpecialistOperationCompleted = AddressOf Me.OnschedulerCUAsSpecialistOperationCompleted
            End If
            ' The empty argument array is passed to InvokeAsync just as in the synchronous call.
            Me.InvokeAsync("schedulerCUAsSpecialist", New Object(-1) {}, Me.schedulerCUAsSpecialistOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCUAsSpecialistOperationCompleted(ByVal arg As Object)
            ' Completion is routed to schedulerCUAsSpecialistCompleted only when that event has a
            ' handler.
            If (Not (Me.schedulerCUAsSpecialistCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerCUAsSpecialistCompleted(Me, New schedulerCUAsSpecialistCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' schedulerSpecialistsAvailRequest is also the parameter type of schedulerSUAvailability,
        ''' so changing its members changes the XML sent by both operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerSpecialistsAvail", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerSpecialistsAvail(ByVal request As schedulerSpecialistsAvailRequest) As ResourceInfo()
            Dim results() As Object = Me.Invoke("schedulerSpecialistsAvail", New Object() {request})
            ' The result shares the ResourceInfo() type with three other operations, so callers
            ' can process those results the same way.
            Return CType(results(0),ResourceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerSpecialistsAvailAsync(ByVal request As schedulerSpecialistsAvailRequest)
            Me.schedulerSpecialistsAvailAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerSpecialistsAvailAsync(ByVal request As schedulerSpecialistsAvailRequest, ByVal userState As Object)
            If (Me.schedulerSpecialistsAvailOperationCompleted Is Nothing) Then
                Me.schedulerSpecialistsAvailOperationCompleted = AddressOf Me.OnschedulerSpecialistsAvailOperationCompleted
            End If
            ' This runs asynchronously, while the synchronous version blocks the caller for the
            ' whole HTTP round trip.
            Me.InvokeAsync("schedulerSpecialistsAvail", New Object() {request}, Me.schedulerSpecialistsAvailOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerSpecialistsAvailOperationCompleted(ByVal arg As Object)
            ' An unsubscribed event means even a faulted call goes unreported.
            If (Not (Me.schedulerSpecialistsAvailCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerSpecialistsAvailCompleted(Me, New schedulerSpecialistsAvailCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request type is specific to this referral lookup, but the return type matches the
        ''' other specialist queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCUAvailabalReferralSpecialists", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCUAvailabalReferralSpecialists(ByVal request As schedulerCUAvailabalReferralSpecialistsRequest) As ResourceInfo()
            Dim results() As Object = Me.Invoke("schedulerCUAvailabalReferralSpecialists", New Object() {request})
            ' A Nothing result and an empty array are different outcomes to callers, though both
            ' show that no entries were returned.
            Return CType(results(0),ResourceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalReferralSpecialistsAsync(ByVal request As schedulerCUAvailabalReferralSpecialistsRequest)
            Me.schedulerCUAvailabalReferralSpecialistsAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalReferralSpecialistsAsync(ByVal request As schedulerCUAvailabalReferralSpecialistsRequest, ByVal userState As Object)
            If (Me.schedulerCUAvailabalReferralSpecialistsOperationCompleted Is Nothing) Then
                Me.schedulerCUAvailabalReferralSpecialistsOperationCompleted = AddressOf Me.OnschedulerCUAvailabalReferralSpecialistsOperationCompleted
            End If
            ' The operation name must stay identical to the attributed synchronous method, or the
            ' base class cannot find the SOAP metadata for it.
            Me.InvokeAsync("schedulerCUAvailabalReferralSpecialists", New Object() {request}, Me.schedulerCUAvailabalReferralSpecialistsOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCUAvailabalReferralSpecialistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerCUAvailabalReferralSpecialistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args class name mirrors the operation, and it receives the four values taken
                ' from the base completion args.
                RaiseEvent schedulerCUAvailabalReferralSpecialistsCompleted(Me, New schedulerCUAvailabalReferralSpecialistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' schedulerCUAvailabalSpecialistsRequest is also the parameter type of
        ''' schedulerSUsAvailability, so the two operations share one serialized request shape.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCUAvailabalSpecialists", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCUAvailabalSpecialists(ByVal request As schedulerCUAvailabalSpecialistsRequest) As ResourceInfo()
            Dim results() As Object = Me.Invoke("schedulerCUAvailabalSpecialists", New Object() {request})
            ' The cast to ResourceInfo() relies on the response element deserializing to that
            ' array type.
            Return CType(results(0),ResourceInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalSpecialistsAsync(ByVal request As schedulerCUAvailabalSpecialistsRequest)
            Me.schedulerCUAvailabalSpecialistsAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabalSpecialistsAsync(ByVal request As schedulerCUAvailabalSpecialistsRequest, ByVal userState As Object)
            If (Me.schedulerCUAvailabalSpecialistsOperationCompleted Is Nothing) Then
                Me.schedulerCUAvailabalSpecialistsOperationCompleted = AddressOf Me.OnschedulerCUAvailabalSpecialistsOperationCompleted
            End If
            ' The request object is not copied here, so changing it before the call is serialized
            ' could affect what is sent.
            Me.InvokeAsync("schedulerCUAvailabalSpecialists", New Object() {request}, Me.schedulerCUAvailabalSpecialistsOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCUAvailabalSpecialistsOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerCUAvailabalSpecialistsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive this proxy as the sender, which lets one handler serve several
                ' proxy instances.
                RaiseEvent schedulerCUAvailabalSpecialistsCompleted(Me, New schedulerCUAvailabalSpecialistsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This availability query has its own request class and returns the shared
        ''' AvailabilityInfo() type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerCUAvailability", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerCUAvailability(ByVal request As schedulerCUAvailabilityrequestclass) As AvailabilityInfo()
            Dim results() As Object = Me.Invoke("schedulerCUAvailability", New Object() {request})
            ' Callers get the deserialized array directly, or Nothing when no result element is
            ' present.
            Return CType(results(0),AvailabilityInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabilityAsync(ByVal request As schedulerCUAvailabilityrequestclass)
            Me.schedulerCUAvailabilityAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerCUAvailabilityAsync(ByVal request As schedulerCUAvailabilityrequestclass, ByVal userState As Object)
            If (Me.schedulerCUAvailabilityOperationCompleted Is Nothing) Then
                Me.schedulerCUAvailabilityOperationCompleted = AddressOf Me.OnschedulerCUAvailabilityOperationCompleted
            End If
            ' userState is given back in the completion args exactly as it was passed here.
            Me.InvokeAsync("schedulerCUAvailability", New Object() {request}, Me.schedulerCUAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerCUAvailabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerCUAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event fires with the base class's Error and Cancelled values, so a handler
                ' should check them before using the array.
                RaiseEvent schedulerCUAvailabilityCompleted(Me, New schedulerCUAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation reuses schedulerSpecialistsAvailRequest but returns availability entries
        ''' instead of resources, so one request shape serves two different queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerSUAvailability", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerSUAvailability(ByVal request As schedulerSpecialistsAvailRequest) As AvailabilityInfo()
            Dim results() As Object = Me.Invoke("schedulerSUAvailability", New Object() {request})
            ' The element type is the same AvailabilityInfo used by schedulerCUAvailability and
            ' schedulerGetEventByID.
            Return CType(results(0),AvailabilityInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerSUAvailabilityAsync(ByVal request As schedulerSpecialistsAvailRequest)
            Me.schedulerSUAvailabilityAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerSUAvailabilityAsync(ByVal request As schedulerSpecialistsAvailRequest, ByVal userState As Object)
            If (Me.schedulerSUAvailabilityOperationCompleted Is Nothing) Then
                Me.schedulerSUAvailabilityOperationCompleted = AddressOf Me.OnschedulerSUAvailabilityOperationCompleted
            End If
            ' Besides the operation name and handler, this differs from
            ' schedulerSpecialistsAvailAsync only in the return type used when results are read.
            Me.InvokeAsync("schedulerSUAvailability", New Object() {request}, Me.schedulerSUAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerSUAvailabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerSUAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerSUAvailabilityCompleted(Me, New schedulerSUAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation reuses schedulerCUAvailabalSpecialistsRequest and returns availability
        ''' entries, which pairs it with schedulerCUAvailabalSpecialists in the way
        ''' schedulerSUAvailability pairs with schedulerSpecialistsAvail.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerSUsAvailability", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerSUsAvailability(ByVal request As schedulerCUAvailabalSpecialistsRequest) As AvailabilityInfo()
            Dim results() As Object = Me.Invoke("schedulerSUsAvailability", New Object() {request})
            ' An array result may be Nothing when the service omits the result element.
            Return CType(results(0),AvailabilityInfo())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerSUsAvailabilityAsync(ByVal request As schedulerCUAvailabalSpecialistsRequest)
            Me.schedulerSUsAvailabilityAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerSUsAvailabilityAsync(ByVal request As schedulerCUAvailabalSpecialistsRequest, ByVal userState As Object)
            If (Me.schedulerSUsAvailabilityOperationCompleted Is Nothing) Then
                Me.schedulerSUsAvailabilityOperationCompleted = AddressOf Me.OnschedulerSUsAvailabilityOperationCompleted
            End If
            ' The completion delegate cached above is passed so that the base class calls back
            ' into this proxy's handler.
            Me.InvokeAsync("schedulerSUsAvailability", New Object() {request}, Me.schedulerSUsAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerSUsAvailabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerSUsAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wrapping the args gives subscribers a type specific to this operation instead of
                ' the generic InvokeCompletedEventArgs.
                RaiseEvent schedulerSUsAvailabilityCompleted(Me, New schedulerSUsAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Deleting availability returns its own response type, separate from the one used for
        ''' deleting appointments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerDeleteAvailability", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerDeleteAvailability(ByVal request As DeleteAvailabilityRequest) As DeleteAvailabilityClassResponse
            Dim results() As Object = Me.Invoke("schedulerDeleteAvailability", New Object() {request})
            ' The cast yields Nothing if the response has an empty result element.
            Return CType(results(0),DeleteAvailabilityClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerDeleteAvailabilityAsync(ByVal request As DeleteAvailabilityRequest)
            Me.schedulerDeleteAvailabilityAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerDeleteAvailabilityAsync(ByVal request As DeleteAvailabilityRequest, ByVal userState As Object)
            If (Me.schedulerDeleteAvailabilityOperationCompleted Is Nothing) Then
                Me.schedulerDeleteAvailabilityOperationCompleted = AddressOf Me.OnschedulerDeleteAvailabilityOperationCompleted
            End If
            ' As with the other mutating calls, failures are reported only later through the
            ' completion args, not thrown from this sub.
            Me.InvokeAsync("schedulerDeleteAvailability", New Object() {request}, Me.schedulerDeleteAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerDeleteAvailabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerDeleteAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent schedulerDeleteAvailabilityCompleted(Me, New schedulerDeleteAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation returns a plain Integer from the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerAddAvailability", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerAddAvailability(ByVal request As AddAvailabilityRequest) As Integer
            Dim results() As Object = Me.Invoke("schedulerAddAvailability", New Object() {request})
            ' CType from Object to Integer uses VB runtime conversion, so an absent value
            ' (Nothing) becomes 0 rather than raising an error.
            Return CType(results(0),Integer)
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerAddAvailabilityAsync(ByVal request As AddAvailabilityRequest)
            Me.schedulerAddAvailabilityAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerAddAvailabilityAsync(ByVal request As AddAvailabilityRequest, ByVal userState As Object)
            If (Me.schedulerAddAvailabilityOperationCompleted Is Nothing) Then
                Me.schedulerAddAvailabilityOperationCompleted = AddressOf Me.OnschedulerAddAvailabilityOperationCompleted
            End If
            ' The Integer result reaches async callers in boxed form inside Results until the
            ' typed args class unpacks it.
            Me.InvokeAsync("schedulerAddAvailability", New Object() {request}, Me.schedulerAddAvailabilityOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerAddAvailabilityOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerAddAvailabilityCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The completed event is raised only when a handler is attached to
                ' schedulerAddAvailabilityCompleted.
                RaiseEvent schedulerAddAvailabilityCompleted(Me, New schedulerAddAvailabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation takes a SpecialistPatientAccessRequest and returns an array of
        ''' SpecialistPatients.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://telehealth.example/schedulerSpecialistPatientAccess", RequestNamespace:="http://telehealth.example/", ResponseNamespace:="http://telehealth.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerSpecialistPatientAccess(ByVal request As SpecialistPatientAccessRequest) As SpecialistPatients()
            Dim results() As Object = Me.Invoke("schedulerSpecialistPatientAccess", New Object() {request})
            ' As with the other array operations, callers should handle both Nothing and an empty
            ' array.
            Return CType(results(0),SpecialistPatients())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerSpecialistPatientAccessAsync(ByVal request As SpecialistPatientAccessRequest)
            ' Forwards to the overload that takes userState, passing Nothing.
            Me.schedulerSpecialistPatientAccessAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerSpecialistPatientAccessAsync(ByVal request As SpecialistPatientAccessRequest, ByVal userState As Object)
            ' The delegate field is bound to OnschedulerSpecialistPatientAccessOperationCompleted
            ' the first time this is called.
            If (Me.schedulerSpecialistPatientAccessOperationCompleted Is Nothing) Then
                Me.schedulerSpecialistPatientAccessOperationCompleted = AddressOf Me.OnschedulerSpecialistPatientAccessOperationCompleted
            End If
            ' The request is sent asynchronously under the same operation name as the synchronous
            ' method, and userState is passed along for the completion.
            Me.InvokeAsync("schedulerSpecialistPatientAccess", New Object() {request}, Me.schedulerSpecialistPatientAccessOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

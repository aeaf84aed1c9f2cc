' Client-side proxy for a SOAP web service, where each remote operation (device registration,
' sign-in, authentication context, patient/specialty/user/group trees, group edit and delete, site
' lists) is reached through up to four members. A blocking method passes the operation name and
' its arguments, in order, to the inherited Invoke and casts the first element of the returned
' array to the declared type. A short async overload forwards Nothing as the user state to a
' longer one, which creates its completion callback on first use, stores it in a per-operation
' field and hands it to InvokeAsync. That callback repackages the InvokeCompletedEventArgs into a
' typed args object and raises the matching Completed event. Handlers must be attached to that
' event before an async call finishes, or the result is dropped.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen
    
    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Private Sub OnSyncPatientsDownOperationCompleted(ByVal arg As Object)
            ' The VB backing field of the SyncPatientsDownCompleted event is Nothing when no
            ' handler is attached. In that case the finished call's results, error and user state
            ' are discarded without any notice, so nothing is raised and nothing is thrown.
            If (Not (Me.SyncPatientsDownCompletedEvent) Is Nothing) Then
                ' The proxy base class hands this callback an InvokeCompletedEventArgs typed as
                ' Object, so the cast only narrows it back; any other argument type would throw
                ' InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are passed through untouched: Results is the deserialized
                ' response array, Error holds any exception from the call (including a SOAP
                ' fault), Cancelled tells whether the call was cancelled, and UserState is the
                ' object given when the call was started.
                RaiseEvent SyncPatientsDownCompleted(Me, New SyncPatientsDownCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/updateSOMobileApp", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function updateSOMobileApp(ByVal DeviceID As String) As AndroidAuthClassResponse
            ' The string must match the name of this attributed method, because Invoke resolves
            ' the SOAP action and wrapper element from it. DeviceID becomes the only child of the
            ' wrapped request element. The call blocks until the response arrives, and a SOAP
            ' fault or transport failure surfaces as an exception here.
            Dim results() As Object = Me.Invoke("updateSOMobileApp", New Object() {DeviceID})
            ' Element 0 of the result array is the deserialized return value. An empty response
            ' element gives Nothing, which is returned as is, while an object of another type
            ' makes CType throw InvalidCastException.
            Return CType(results(0),AndroidAuthClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub updateSOMobileAppAsync(ByVal DeviceID As String)
            ' Passing Nothing as the user state means the completion args report UserState as
            ' Nothing, so a handler cannot tell several concurrent calls of this kind apart.
            Me.updateSOMobileAppAsync(DeviceID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub updateSOMobileAppAsync(ByVal DeviceID As String, ByVal userState As Object)
            ' The callback field starts as Nothing and is filled once on the first async call;
            ' later calls reuse the same delegate instead of allocating a new one each time.
            If (Me.updateSOMobileAppOperationCompleted Is Nothing) Then
                Me.updateSOMobileAppOperationCompleted = AddressOf Me.OnupdateSOMobileAppOperationCompleted
            End If
            ' InvokeAsync returns at once. The outcome arrives later through
            ' OnupdateSOMobileAppOperationCompleted, posted back through the synchronization
            ' context captured when this call started, so in a UI app the event runs on the thread
            ' that began the call.
            Me.InvokeAsync("updateSOMobileApp", New Object() {DeviceID}, Me.updateSOMobileAppOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnupdateSOMobileAppOperationCompleted(ByVal arg As Object)
            ' With no subscriber to updateSOMobileAppCompleted, the outcome of the async call,
            ' including any error, is silently lost.
            If (Not (Me.updateSOMobileAppCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args object wraps the raw Results array. The response object is found
                ' at element 0, the same element the blocking updateSOMobileApp casts.
                RaiseEvent updateSOMobileAppCompleted(Me, New updateSOMobileAppCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/AndroidAuth", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AndroidAuth(ByVal username As String, ByVal password As String) As AndroidAuthClassResponse
            ' The array order, username first and then password, fixes the order of the child
            ' elements in the wrapped request and must match the method's parameter order. Both
            ' are written as text elements in the SOAP body.
            Dim results() As Object = Me.Invoke("AndroidAuth", New Object() {username, password})
            ' AndroidAuth shares its return type, AndroidAuthClassResponse, with
            ' updateSOMobileApp, so code handling one response can handle the other.
            Return CType(results(0),AndroidAuthClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AndroidAuthAsync(ByVal username As String, ByVal password As String)
            ' This overload supplies Nothing as the user state and otherwise behaves exactly like
            ' the three-argument form.
            Me.AndroidAuthAsync(username, password, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AndroidAuthAsync(ByVal username As String, ByVal password As String, ByVal userState As Object)
            ' The delegate is created lazily and then cached in AndroidAuthOperationCompleted for
            ' every later AndroidAuthAsync call on this proxy instance.
            If (Me.AndroidAuthOperationCompleted Is Nothing) Then
                Me.AndroidAuthOperationCompleted = AddressOf Me.OnAndroidAuthOperationCompleted
            End If
            ' The same two-element argument array as the blocking call is used, so both paths send
            ' identical request bodies.
            Me.InvokeAsync("AndroidAuth", New Object() {username, password}, Me.AndroidAuthOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnAndroidAuthOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when AndroidAuthCompleted has no handlers, which also means an
            ' authentication failure carried in Error goes unseen.
            If (Not (Me.AndroidAuthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled should be checked before the result inside
                ' AndroidAuthCompletedEventArgs is read.
                RaiseEvent AndroidAuthCompleted(Me, New AndroidAuthCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/setAuth", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Overloads Sub setAuth(ByVal ContextInfo As HttpContextInfo)
            ' setAuth returns nothing, so the array from Invoke is ignored. The call still blocks
            ' for the round trip and still throws if the service returns a fault.
            Me.Invoke("setAuth", New Object() {ContextInfo})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setAuthAsync(ByVal ContextInfo As HttpContextInfo)
            ' Forwards with a Nothing user state to the overload that owns the callback setup.
            Me.setAuthAsync(ContextInfo, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setAuthAsync(ByVal ContextInfo As HttpContextInfo, ByVal userState As Object)
            ' Same lazy one-time creation of the completion delegate as the other operations,
            ' stored in the field reserved for setAuth.
            If (Me.setAuthOperationCompleted Is Nothing) Then
                Me.setAuthOperationCompleted = AddressOf Me.OnsetAuthOperationCompleted
            End If
            ' ContextInfo is serialized by XmlSerializer as the single wrapped parameter. Its
            ' public readable and writable members decide what reaches the service.
            Me.InvokeAsync("setAuth", New Object() {ContextInfo}, Me.setAuthOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnsetAuthOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to setAuthCompleted, the only signal of success or failure of
            ' the async call is lost.
            If (Not (Me.setAuthCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A plain AsyncCompletedEventArgs is used because the operation has no result.
                ' Results is dropped and handlers learn the outcome only from Error and Cancelled.
                RaiseEvent setAuthCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetPatientTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPatientTree(ByVal request As GetPatientTreeRequest) As JSTreeClassResponse
            ' The request object is sent whole as the one wrapped parameter. Its XML shape comes
            ' from GetPatientTreeRequest's serializable members.
            Dim results() As Object = Me.Invoke("GetPatientTree", New Object() {request})
            ' The reply is cast to JSTreeClassResponse. No other operation here returns that type.
            Return CType(results(0),JSTreeClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPatientTreeAsync(ByVal request As GetPatientTreeRequest)
            ' Delegates with a Nothing user state.
            Me.GetPatientTreeAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPatientTreeAsync(ByVal request As GetPatientTreeRequest, ByVal userState As Object)
            ' The cached GetPatientTreeOperationCompleted delegate is created only when still
            ' Nothing, so repeated tree requests share one callback.
            If (Me.GetPatientTreeOperationCompleted Is Nothing) Then
                Me.GetPatientTreeOperationCompleted = AddressOf Me.OnGetPatientTreeOperationCompleted
            End If
            ' Several GetPatientTreeAsync calls can be outstanding at once. Each one completes
            ' through the same callback, and only its UserState tells them apart.
            Me.InvokeAsync("GetPatientTree", New Object() {request}, Me.GetPatientTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetPatientTreeOperationCompleted(ByVal arg As Object)
            ' The GetPatientTreeCompleted event is raised only if someone is listening; otherwise
            ' the downloaded tree is discarded.
            If (Not (Me.GetPatientTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into
                ' GetPatientTreeCompletedEventArgs in the same order the InvokeCompletedEventArgs
                ' constructor takes them.
                RaiseEvent GetPatientTreeCompleted(Me, New GetPatientTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetSpecialtyTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSpecialtyTree(ByVal Variation As String) As GetSpecialtyTreeClassResponse
            ' Variation is the only argument, sent as a string element. Its accepted values are
            ' decided by the service, not checked here.
            Dim results() As Object = Me.Invoke("GetSpecialtyTree", New Object() {Variation})
            ' The result is typed GetSpecialtyTreeClassResponse. A mismatching deserialized object
            ' throws InvalidCastException rather than returning Nothing.
            Return CType(results(0),GetSpecialtyTreeClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSpecialtyTreeAsync(ByVal Variation As String)
            ' Short form that passes Nothing as the user state.
            Me.GetSpecialtyTreeAsync(Variation, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSpecialtyTreeAsync(ByVal Variation As String, ByVal userState As Object)
            ' Initializes the specialty-tree callback field on first use only.
            If (Me.GetSpecialtyTreeOperationCompleted Is Nothing) Then
                Me.GetSpecialtyTreeOperationCompleted = AddressOf Me.OnGetSpecialtyTreeOperationCompleted
            End If
            ' Non-blocking. The tree is delivered through GetSpecialtyTreeCompleted once the
            ' response has been deserialized.
            Me.InvokeAsync("GetSpecialtyTree", New Object() {Variation}, Me.GetSpecialtyTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetSpecialtyTreeOperationCompleted(ByVal arg As Object)
            ' The backing field of GetSpecialtyTreeCompleted is tested so RaiseEvent only runs
            ' when handlers exist.
            If (Not (Me.GetSpecialtyTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSpecialtyTreeCompleted(Me, New GetSpecialtyTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetSpecialistTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSpecialistTree(ByVal PatientID As Integer) As GetUsersClassResponse
            ' PatientID is an Integer boxed into the argument array. As a value type it is always
            ' written, so a 0 reaches the service as 0 and is never omitted.
            Dim results() As Object = Me.Invoke("GetSpecialistTree", New Object() {PatientID})
            ' GetUsersClassResponse is also the return type of GetUsersTreeByCurrentUser and
            ' GetUsersTree, so all three replies can be read by the same code.
            Return CType(results(0),GetUsersClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSpecialistTreeAsync(ByVal PatientID As Integer)
            ' Forwards PatientID together with a Nothing user state.
            Me.GetSpecialistTreeAsync(PatientID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetSpecialistTreeAsync(ByVal PatientID As Integer, ByVal userState As Object)
            ' Creates the callback for GetSpecialistTree the first time an async specialist lookup
            ' is made.
            If (Me.GetSpecialistTreeOperationCompleted Is Nothing) Then
                Me.GetSpecialistTreeOperationCompleted = AddressOf Me.OnGetSpecialistTreeOperationCompleted
            End If
            ' The boxed PatientID array here matches the one the blocking GetSpecialistTree
            ' builds.
            Me.InvokeAsync("GetSpecialistTree", New Object() {PatientID}, Me.GetSpecialistTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetSpecialistTreeOperationCompleted(ByVal arg As Object)
            ' Results are dropped when nobody handles GetSpecialistTreeCompleted.
            If (Not (Me.GetSpecialistTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetSpecialistTreeCompleted(Me, New GetSpecialistTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetUsersTreeByCurrentUser", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsersTreeByCurrentUser() As GetUsersClassResponse
            ' New Object(-1) {} has an upper bound of -1 and so zero elements. The operation takes
            ' no parameters and the wrapped request element is sent empty, so which users come
            ' back is decided on the service side.
            Dim results() As Object = Me.Invoke("GetUsersTreeByCurrentUser", New Object(-1) {})
            ' Element 0 still holds the return value even though no arguments were sent.
            Return CType(results(0),GetUsersClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUsersTreeByCurrentUserAsync()
            ' Passes Nothing as the user state to the overload that starts the call.
            Me.GetUsersTreeByCurrentUserAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUsersTreeByCurrentUserAsync(ByVal userState As Object)
            ' Lazy one-time creation of the completion delegate for this parameterless operation.
            If (Me.GetUsersTreeByCurrentUserOperationCompleted Is Nothing) Then
                Me.GetUsersTreeByCurrentUserOperationCompleted = AddressOf Me.OnGetUsersTreeByCurrentUserOperationCompleted
            End If
            ' The same empty argument array as the blocking form is passed to InvokeAsync.
            Me.InvokeAsync("GetUsersTreeByCurrentUser", New Object(-1) {}, Me.GetUsersTreeByCurrentUserOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetUsersTreeByCurrentUserOperationCompleted(ByVal arg As Object)
            ' When GetUsersTreeByCurrentUserCompleted has no handlers, the finished call is
            ' ignored.
            If (Not (Me.GetUsersTreeByCurrentUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUsersTreeByCurrentUserCompleted(Me, New GetUsersTreeByCurrentUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetUsersTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUsersTree() As GetUsersClassResponse
            ' Another parameterless call. The zero-length array sends an empty request wrapper
            ' named GetUsersTree.
            Dim results() As Object = Me.Invoke("GetUsersTree", New Object(-1) {})
            ' Shares GetUsersClassResponse with GetSpecialistTree and GetUsersTreeByCurrentUser.
            Return CType(results(0),GetUsersClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUsersTreeAsync()
            ' Delegates with a Nothing user state.
            Me.GetUsersTreeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUsersTreeAsync(ByVal userState As Object)
            ' Caches the GetUsersTree callback so it is built once per proxy instance.
            If (Me.GetUsersTreeOperationCompleted Is Nothing) Then
                Me.GetUsersTreeOperationCompleted = AddressOf Me.OnGetUsersTreeOperationCompleted
            End If
            Me.InvokeAsync("GetUsersTree", New Object(-1) {}, Me.GetUsersTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetUsersTreeOperationCompleted(ByVal arg As Object)
            ' The event is raised only when subscribed, after InvokeAsync has finished the round
            ' trip.
            If (Not (Me.GetUsersTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUsersTreeCompleted(Me, New GetUsersTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetAllCommunityFiles", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAllCommunityFiles(ByVal request As GetAllClassRequest) As GetAllClassResponse
            ' GetAllClassRequest is sent as the one wrapped parameter of GetAllCommunityFiles.
            Dim results() As Object = Me.Invoke("GetAllCommunityFiles", New Object() {request})
            ' GetAllClassResponse is the return type of four operations in this class:
            ' GetAllCommunityFiles, GetPatientsAndUsersTree, GetGroupsTree and GetAll.
            Return CType(results(0),GetAllClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllCommunityFilesAsync(ByVal request As GetAllClassRequest)
            ' Short overload; the user state is Nothing.
            Me.GetAllCommunityFilesAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllCommunityFilesAsync(ByVal request As GetAllClassRequest, ByVal userState As Object)
            ' One-time assignment of the community-files completion delegate.
            If (Me.GetAllCommunityFilesOperationCompleted Is Nothing) Then
                Me.GetAllCommunityFilesOperationCompleted = AddressOf Me.OnGetAllCommunityFilesOperationCompleted
            End If
            Me.InvokeAsync("GetAllCommunityFiles", New Object() {request}, Me.GetAllCommunityFilesOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetAllCommunityFilesOperationCompleted(ByVal arg As Object)
            ' With no GetAllCommunityFilesCompleted handler, the reply is discarded.
            If (Not (Me.GetAllCommunityFilesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllCommunityFilesCompleted(Me, New GetAllCommunityFilesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetPatientsAndUsersTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPatientsAndUsersTree() As GetAllClassResponse
            ' Sends an empty parameter list. The response uses the same GetAllClassResponse shape
            ' as GetAll.
            Dim results() As Object = Me.Invoke("GetPatientsAndUsersTree", New Object(-1) {})
            Return CType(results(0),GetAllClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetPatientsAndUsersTreeAsync()
            ' Forwards with a Nothing user state.
            Me.GetPatientsAndUsersTreeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetPatientsAndUsersTreeAsync(ByVal userState As Object)
            ' Builds the callback field on first use, then reuses it.
            If (Me.GetPatientsAndUsersTreeOperationCompleted Is Nothing) Then
                Me.GetPatientsAndUsersTreeOperationCompleted = AddressOf Me.OnGetPatientsAndUsersTreeOperationCompleted
            End If
            Me.InvokeAsync("GetPatientsAndUsersTree", New Object(-1) {}, Me.GetPatientsAndUsersTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetPatientsAndUsersTreeOperationCompleted(ByVal arg As Object)
            ' Raises only when the event has subscribers.
            If (Not (Me.GetPatientsAndUsersTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetPatientsAndUsersTreeCompleted(Me, New GetPatientsAndUsersTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetGroupsTree", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroupsTree() As GetAllClassResponse
            ' Parameterless request whose reply is cast to GetAllClassResponse.
            Dim results() As Object = Me.Invoke("GetGroupsTree", New Object(-1) {})
            Return CType(results(0),GetAllClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGroupsTreeAsync()
            ' Passes Nothing as the user state.
            Me.GetGroupsTreeAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGroupsTreeAsync(ByVal userState As Object)
            ' Lazy creation of the GetGroupsTree completion delegate.
            If (Me.GetGroupsTreeOperationCompleted Is Nothing) Then
                Me.GetGroupsTreeOperationCompleted = AddressOf Me.OnGetGroupsTreeOperationCompleted
            End If
            Me.InvokeAsync("GetGroupsTree", New Object(-1) {}, Me.GetGroupsTreeOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetGroupsTreeOperationCompleted(ByVal arg As Object)
            ' The groups tree result is dropped when no handler is attached.
            If (Not (Me.GetGroupsTreeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGroupsTreeCompleted(Me, New GetGroupsTreeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetGroupList", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroupList() As GoupAndSiteInfo
            ' The operation takes no arguments and returns a GoupAndSiteInfo object, a type used
            ' by no other operation in this class.
            Dim results() As Object = Me.Invoke("GetGroupList", New Object(-1) {})
            ' A reply with an empty result element makes this method return Nothing, so callers
            ' must test for it before use.
            Return CType(results(0),GoupAndSiteInfo)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGroupListAsync()
            ' Forwards with a Nothing user state.
            Me.GetGroupListAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGroupListAsync(ByVal userState As Object)
            ' Creates and caches the GetGroupList callback delegate.
            If (Me.GetGroupListOperationCompleted Is Nothing) Then
                Me.GetGroupListOperationCompleted = AddressOf Me.OnGetGroupListOperationCompleted
            End If
            Me.InvokeAsync("GetGroupList", New Object(-1) {}, Me.GetGroupListOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetGroupListOperationCompleted(ByVal arg As Object)
            ' Without a subscriber to GetGroupListCompleted, the group list never reaches the
            ' caller.
            If (Not (Me.GetGroupListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGroupListCompleted(Me, New GetGroupListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetGroup", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGroup(ByVal request As GetGroupRequest) As GetGroupResponse
            ' GetGroupRequest is the single wrapped parameter, serialized from its public members.
            Dim results() As Object = Me.Invoke("GetGroup", New Object() {request})
            ' Cast of element 0 to GetGroupResponse; a Nothing element is returned as Nothing.
            Return CType(results(0),GetGroupResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetGroupAsync(ByVal request As GetGroupRequest)
            ' Delegates with a Nothing user state.
            Me.GetGroupAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetGroupAsync(ByVal request As GetGroupRequest, ByVal userState As Object)
            ' One-time set-up of the GetGroup completion delegate.
            If (Me.GetGroupOperationCompleted Is Nothing) Then
                Me.GetGroupOperationCompleted = AddressOf Me.OnGetGroupOperationCompleted
            End If
            Me.InvokeAsync("GetGroup", New Object() {request}, Me.GetGroupOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetGroupOperationCompleted(ByVal arg As Object)
            ' Raised only when the GetGroupCompleted event has handlers.
            If (Not (Me.GetGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetGroupCompleted(Me, New GetGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/DeleteGroup", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteGroup(ByVal request As DeleteGroupRequest) As Boolean
            ' The service's Boolean answer comes back boxed at element 0 of the result array.
            Dim results() As Object = Me.Invoke("DeleteGroup", New Object() {request})
            ' Converting Nothing with CType to Boolean gives False in VB. So if element 0 is
            ' Nothing, the caller sees False, which cannot be told apart from the service
            ' answering False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DeleteGroupAsync(ByVal request As DeleteGroupRequest)
            ' Short form with Nothing as the user state.
            Me.DeleteGroupAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DeleteGroupAsync(ByVal request As DeleteGroupRequest, ByVal userState As Object)
            ' Creates the DeleteGroup callback once and reuses it for every later call.
            If (Me.DeleteGroupOperationCompleted Is Nothing) Then
                Me.DeleteGroupOperationCompleted = AddressOf Me.OnDeleteGroupOperationCompleted
            End If
            Me.InvokeAsync("DeleteGroup", New Object() {request}, Me.DeleteGroupOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnDeleteGroupOperationCompleted(ByVal arg As Object)
            ' A delete result is discarded when nobody handles DeleteGroupCompleted, so the caller
            ' cannot learn whether it succeeded.
            If (Not (Me.DeleteGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeleteGroupCompleted(Me, New DeleteGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/SaveGroup", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SaveGroup(ByVal request As SaveGroupRequest) As Boolean
            ' SaveGroupRequest is sent whole. The Boolean reply follows the same pattern as
            ' DeleteGroup.
            Dim results() As Object = Me.Invoke("SaveGroup", New Object() {request})
            ' As with DeleteGroup, a Nothing element converts to False through CType, so the
            ' caller sees False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SaveGroupAsync(ByVal request As SaveGroupRequest)
            ' Passes Nothing as the user state.
            Me.SaveGroupAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SaveGroupAsync(ByVal request As SaveGroupRequest, ByVal userState As Object)
            ' Lazy creation of the SaveGroup completion delegate.
            If (Me.SaveGroupOperationCompleted Is Nothing) Then
                Me.SaveGroupOperationCompleted = AddressOf Me.OnSaveGroupOperationCompleted
            End If
            Me.InvokeAsync("SaveGroup", New Object() {request}, Me.SaveGroupOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnSaveGroupOperationCompleted(ByVal arg As Object)
            ' Raises SaveGroupCompleted only when it has subscribers.
            If (Not (Me.SaveGroupCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SaveGroupCompleted(Me, New SaveGroupCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetAll", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetAll(ByVal request As GetAllClassOptionsRequest) As GetAllClassResponse
            ' GetAllClassOptionsRequest is the one wrapped parameter. The response shares
            ' GetAllClassResponse with three other operations here.
            Dim results() As Object = Me.Invoke("GetAll", New Object() {request})
            Return CType(results(0),GetAllClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetAllAsync(ByVal request As GetAllClassOptionsRequest)
            ' Forwards the request with a Nothing user state.
            Me.GetAllAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetAllAsync(ByVal request As GetAllClassOptionsRequest, ByVal userState As Object)
            ' Caches the GetAll callback after the first async call.
            If (Me.GetAllOperationCompleted Is Nothing) Then
                Me.GetAllOperationCompleted = AddressOf Me.OnGetAllOperationCompleted
            End If
            Me.InvokeAsync("GetAll", New Object() {request}, Me.GetAllOperationCompleted, userState)
        End Sub
        
        '''<remarks/>
        Private Sub OnGetAllOperationCompleted(ByVal arg As Object)
            ' The GetAll reply is dropped if GetAllCompleted has no handlers.
            If (Not (Me.GetAllCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetAllCompleted(Me, New GetAllCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetSites", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSites(ByVal getShare As Boolean) As GetSitesClassResponse
            ' getShare is sent as a Boolean element, always present because Boolean is a value
            ' type; False is written explicitly.
            Dim results() As Object = Me.Invoke("GetSites", New Object() {getShare})
            ' The reply is cast to GetSitesClassResponse, a type returned by no other operation in
            ' this class.
            Return CType(results(0),GetSitesClassResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetSitesAsync(ByVal getShare As Boolean)
            ' Passes getShare on with Nothing as the user state, matching every other short async
            ' overload in this class.
            Me.GetSitesAsync(getShare, Nothing)
        End Sub
        
    End Class
    
End Namespace

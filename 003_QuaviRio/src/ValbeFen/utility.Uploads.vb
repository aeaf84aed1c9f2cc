' Client-side SOAP proxy members for an upload and patient-record web service. Each operation is
' exposed as a blocking call, two asynchronous overloads and a private completion handler. A
' blocking call packs its arguments into an object array in declared parameter order, hands them
' to the inherited Invoke, and casts the first element of the returned array to the result type.
' On the asynchronous path, the short overload forwards with no user state. The long overload
' caches a completion delegate in a field on first use and starts InvokeAsync. The handler later
' turns the protocol's InvokeCompletedEventArgs into the operation's completion event, plain
' AsyncCompletedEventArgs for operations with no return value and a results-carrying args object
' otherwise.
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
    ''' Completion callback for the SetCorvid19Tested asynchronous call; the protocol runs it once
    ''' the request finishes, and it relays the outcome to whoever subscribed to the matching event.
    ''' </summary>
    Private Sub OnSetCorvid19TestedOperationCompleted(ByVal arg As Object)
        ' The event's backing field is Nothing when no handler is attached, so the conversion and
        ' RaiseEvent are skipped and the outcome, including any error, is not reported anywhere.
        If (Not (Me.SetCorvid19TestedCompletedEvent) Is Nothing) Then
            ' The protocol hands its InvokeCompletedEventArgs over boxed as Object; the cast
            ' recovers Results, Error, Cancelled and UserState for the new event args.
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Results travels together with Error, Cancelled and the caller's UserState, so a
            ' subscriber sees the same four facts the protocol reported, even for a failed or
            ' cancelled call.
            RaiseEvent SetCorvid19TestedCompleted(Me, New SetCorvid19TestedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/UserIsAuthenticated", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UserIsAuthenticated() As Boolean
        ' New Object(-1) {} is a zero-length array because this operation takes no parameters; the
        ' string passed to Invoke must equal this method's name, since the protocol looks up the
        ' method's SOAP attribute and parameter metadata by that name.
        Dim results() As Object = Me.Invoke("UserIsAuthenticated", New Object(-1) {})
        ' Invoke returns the deserialized response parts with the return value first; with Option
        ' Strict Off the CType is a runtime conversion, and a SOAP fault surfaces as an exception
        ' from Invoke before this line runs.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UserIsAuthenticatedAsync()
        ' Passing Nothing as user state means the completion event carries no token, so a caller
        ' that overlaps several of these calls cannot tell their results apart by UserState.
        Me.UserIsAuthenticatedAsync(Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UserIsAuthenticatedAsync(ByVal userState As Object)
        ' The delegate is created only on the first asynchronous call and kept in the field, so
        ' later calls reuse the same callback instead of building a new one each time.
        If (Me.UserIsAuthenticatedOperationCompleted Is Nothing) Then
            Me.UserIsAuthenticatedOperationCompleted = AddressOf Me.OnUserIsAuthenticatedOperationCompleted
        End If
        ' InvokeAsync returns at once; the result arrives later through the cached delegate, which
        ' the protocol posts back through the synchronization context current at this call, so a
        ' UI caller receives the event on its own thread.
        Me.InvokeAsync("UserIsAuthenticated", New Object(-1) {}, Me.UserIsAuthenticatedOperationCompleted, userState)
    End Sub
    
    ''' <summary>
    ''' Relays the finished UserIsAuthenticated call to its completion event, following the same
    ''' null-check, cast and raise sequence as the other handlers.
    ''' </summary>
    Private Sub OnUserIsAuthenticatedOperationCompleted(ByVal arg As Object)
        If (Not (Me.UserIsAuthenticatedCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The Boolean answer stays inside invokeArgs.Results; the args class carries it so
            ' subscribers get the same value the synchronous UserIsAuthenticated returns.
            RaiseEvent UserIsAuthenticatedCompleted(Me, New UserIsAuthenticatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/uploadRemoved", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub uploadRemoved(ByVal Checksum As String)
        ' A void operation: whatever Invoke returns is discarded, so the caller learns of success
        ' only from the absence of an exception.
        Me.Invoke("uploadRemoved", New Object() {Checksum})
    End Sub
    
    '''<remarks/>
    Public Overloads Sub uploadRemovedAsync(ByVal Checksum As String)
        ' Convenience overload that supplies Nothing as user state and otherwise behaves exactly
        ' like the full overload below.
        Me.uploadRemovedAsync(Checksum, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub uploadRemovedAsync(ByVal Checksum As String, ByVal userState As Object)
        ' Lazy one-time creation of the completion delegate, shared by every uploadRemovedAsync
        ' call on this instance.
        If (Me.uploadRemovedOperationCompleted Is Nothing) Then
            Me.uploadRemovedOperationCompleted = AddressOf Me.OnuploadRemovedOperationCompleted
        End If
        ' The checksum is the sole argument and is sent as given; no local check is made on its
        ' format or length.
        Me.InvokeAsync("uploadRemoved", New Object() {Checksum}, Me.uploadRemovedOperationCompleted, userState)
    End Sub
    
    Private Sub OnuploadRemovedOperationCompleted(ByVal arg As Object)
        If (Not (Me.uploadRemovedCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' No value comes back from this operation, so the base AsyncCompletedEventArgs is used
            ' and invokeArgs.Results is left unread.
            RaiseEvent uploadRemovedCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/addDICOM2", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub addDICOM2(ByVal Filename As String, ByVal Description As String, ByVal pFirstname As String, ByVal pLastname As String, ByVal pVisibleId As String, ByVal pDOB As Date, ByVal dt As Date)
        ' The seven values must stay in this order because Invoke binds them to the parameters
        ' above by position; the two Date values are written into the request as XML date-time
        ' text by the serializer.
        Me.Invoke("addDICOM2", New Object() {Filename, Description, pFirstname, pLastname, pVisibleId, pDOB, dt})
    End Sub
    
    '''<remarks/>
    Public Overloads Sub addDICOM2Async(ByVal Filename As String, ByVal Description As String, ByVal pFirstname As String, ByVal pLastname As String, ByVal pVisibleId As String, ByVal pDOB As Date, ByVal dt As Date)
        ' Forwards all seven values plus Nothing for user state; keep the argument order identical
        ' to the full overload when either signature changes.
        Me.addDICOM2Async(Filename, Description, pFirstname, pLastname, pVisibleId, pDOB, dt, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub addDICOM2Async(ByVal Filename As String, ByVal Description As String, ByVal pFirstname As String, ByVal pLastname As String, ByVal pVisibleId As String, ByVal pDOB As Date, ByVal dt As Date, ByVal userState As Object)
        ' Caches the handler in a field on first use so every later addDICOM2Async call reuses it.
        If (Me.addDICOM2OperationCompleted Is Nothing) Then
            Me.addDICOM2OperationCompleted = AddressOf Me.OnaddDICOM2OperationCompleted
        End If
        ' The array must mirror the synchronous addDICOM2 order exactly, since both paths resolve
        ' the operation through the same name and metadata.
        Me.InvokeAsync("addDICOM2", New Object() {Filename, Description, pFirstname, pLastname, pVisibleId, pDOB, dt}, Me.addDICOM2OperationCompleted, userState)
    End Sub
    
    Private Sub OnaddDICOM2OperationCompleted(ByVal arg As Object)
        If (Not (Me.addDICOM2CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Void operation, so only Error, Cancelled and UserState reach subscribers.
            RaiseEvent addDICOM2Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/addDICOM", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Sub addDICOM(ByVal Filename As String, ByVal Description As String, ByVal UserID As Integer, ByVal IdType As String, ByVal Id As Integer, ByVal dt As Date)
        ' Unlike addDICOM2, which sends a patient's name, visible ID and birth date, this
        ' operation identifies its target by a UserID, an IdType string and a numeric Id.
        Me.Invoke("addDICOM", New Object() {Filename, Description, UserID, IdType, Id, dt})
    End Sub
    
    '''<remarks/>
    Public Overloads Sub addDICOMAsync(ByVal Filename As String, ByVal Description As String, ByVal UserID As Integer, ByVal IdType As String, ByVal Id As Integer, ByVal dt As Date)
        ' Supplies Nothing as user state so callers that do not need to correlate results can use
        ' the shorter signature.
        Me.addDICOMAsync(Filename, Description, UserID, IdType, Id, dt, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub addDICOMAsync(ByVal Filename As String, ByVal Description As String, ByVal UserID As Integer, ByVal IdType As String, ByVal Id As Integer, ByVal dt As Date, ByVal userState As Object)
        ' One delegate per instance, created on demand and never replaced afterwards.
        If (Me.addDICOMOperationCompleted Is Nothing) Then
            Me.addDICOMOperationCompleted = AddressOf Me.OnaddDICOMOperationCompleted
        End If
        ' Starts the request without blocking; the completion handler below fires later with any
        ' error the service reported.
        Me.InvokeAsync("addDICOM", New Object() {Filename, Description, UserID, IdType, Id, dt}, Me.addDICOMOperationCompleted, userState)
    End Sub
    
    Private Sub OnaddDICOMOperationCompleted(ByVal arg As Object)
        If (Not (Me.addDICOMCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' As with the other void operations, the results array is ignored and only the
            ' completion status is passed on.
            RaiseEvent addDICOMCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/uploadComplete", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function uploadComplete(ByVal Checksum As String, ByVal filename As String, ByVal propagate As Integer) As Boolean
        ' propagate travels as an Integer rather than a Boolean, so whatever values the service
        ' accepts pass through this proxy unchecked.
        Dim results() As Object = Me.Invoke("uploadComplete", New Object() {Checksum, filename, propagate})
        ' The Boolean reply is the first and only response part; a fault throws from Invoke before
        ' the cast is reached.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub uploadCompleteAsync(ByVal Checksum As String, ByVal filename As String, ByVal propagate As Integer)
        ' Shorter overload; forwards Nothing as user state.
        Me.uploadCompleteAsync(Checksum, filename, propagate, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub uploadCompleteAsync(ByVal Checksum As String, ByVal filename As String, ByVal propagate As Integer, ByVal userState As Object)
        ' The delegate field starts as Nothing and is filled here once, on the first asynchronous
        ' call.
        If (Me.uploadCompleteOperationCompleted Is Nothing) Then
            Me.uploadCompleteOperationCompleted = AddressOf Me.OnuploadCompleteOperationCompleted
        End If
        ' The three arguments keep the same order as the synchronous uploadComplete so the shared
        ' metadata binds them correctly.
        Me.InvokeAsync("uploadComplete", New Object() {Checksum, filename, propagate}, Me.uploadCompleteOperationCompleted, userState)
    End Sub
    
    Private Sub OnuploadCompleteOperationCompleted(ByVal arg As Object)
        If (Not (Me.uploadCompleteCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Returning operations use a results-carrying args class, so subscribers can read the
            ' Boolean through the event rather than from a return value.
            RaiseEvent uploadCompleteCompleted(Me, New uploadCompleteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/uploadCompleteNew", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function uploadCompleteNew(ByVal Checksum As String, ByVal UserID As Integer, ByVal filename As String, ByVal propagate As Integer) As Boolean
        ' Same as uploadComplete but with UserID inserted second; because binding is positional,
        ' swapping UserID and filename here would send the wrong values without any compile error.
        Dim results() As Object = Me.Invoke("uploadCompleteNew", New Object() {Checksum, UserID, filename, propagate})
        ' Returns the Boolean from the first response part.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub uploadCompleteNewAsync(ByVal Checksum As String, ByVal UserID As Integer, ByVal filename As String, ByVal propagate As Integer)
        ' Forwards with no user state.
        Me.uploadCompleteNewAsync(Checksum, UserID, filename, propagate, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub uploadCompleteNewAsync(ByVal Checksum As String, ByVal UserID As Integer, ByVal filename As String, ByVal propagate As Integer, ByVal userState As Object)
        ' Creates the completion delegate only once per proxy instance.
        If (Me.uploadCompleteNewOperationCompleted Is Nothing) Then
            Me.uploadCompleteNewOperationCompleted = AddressOf Me.OnuploadCompleteNewOperationCompleted
        End If
        ' The argument array matches the synchronous signature order: checksum, user, file name,
        ' propagate.
        Me.InvokeAsync("uploadCompleteNew", New Object() {Checksum, UserID, filename, propagate}, Me.uploadCompleteNewOperationCompleted, userState)
    End Sub
    
    Private Sub OnuploadCompleteNewOperationCompleted(ByVal arg As Object)
        If (Not (Me.uploadCompleteNewCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Wraps results, error, cancellation flag and user state in the operation's own args
            ' type before raising the event.
            RaiseEvent uploadCompleteNewCompleted(Me, New uploadCompleteNewCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/GetUpload", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function GetUpload(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer) As UploadManagerInfo
        ' Eight arguments in declared order; Tags, Notes and Description are plain strings handed
        ' to the service as supplied.
        Dim results() As Object = Me.Invoke("GetUpload", New Object() {Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID})
        ' results(0) is an UploadManagerInfo built by the XML serializer from the response body,
        ' so CType only retypes the reference.
        Return CType(results(0),UploadManagerInfo)
    End Function
    
    '''<remarks/>
    Public Overloads Sub GetUploadAsync(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer)
        ' Forwards the eight values and Nothing for user state.
        Me.GetUploadAsync(Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub GetUploadAsync(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer, ByVal userState As Object)
        ' Lazy, one-time delegate creation shared by all GetUploadAsync calls.
        If (Me.GetUploadOperationCompleted Is Nothing) Then
            Me.GetUploadOperationCompleted = AddressOf Me.OnGetUploadOperationCompleted
        End If
        ' Starts the call and returns immediately; the UploadManagerInfo arrives later inside the
        ' completion event's results.
        Me.InvokeAsync("GetUpload", New Object() {Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID}, Me.GetUploadOperationCompleted, userState)
    End Sub
    
    Private Sub OnGetUploadOperationCompleted(ByVal arg As Object)
        If (Not (Me.GetUploadCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The results array is forwarded so subscribers can retrieve the UploadManagerInfo
            ' from the event.
            RaiseEvent GetUploadCompleted(Me, New GetUploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/UploadCompleteNew2", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UploadCompleteNew2(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal UserID As Integer, ByVal propagate As Integer) As Boolean
        ' A file name, checksum, IdType and Id, user and propagate flag are sent in this exact
        ' order and the service replies with a Boolean.
        Dim results() As Object = Me.Invoke("UploadCompleteNew2", New Object() {Filename, Checksum, IdType, Id, UserID, propagate})
        ' The first response part is cast to Boolean; a fault throws from Invoke first.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UploadCompleteNew2Async(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal UserID As Integer, ByVal propagate As Integer)
        ' Shorter overload supplying Nothing as user state.
        Me.UploadCompleteNew2Async(Filename, Checksum, IdType, Id, UserID, propagate, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UploadCompleteNew2Async(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal UserID As Integer, ByVal propagate As Integer, ByVal userState As Object)
        ' The handler delegate is created once and reused by every later call.
        If (Me.UploadCompleteNew2OperationCompleted Is Nothing) Then
            Me.UploadCompleteNew2OperationCompleted = AddressOf Me.OnUploadCompleteNew2OperationCompleted
        End If
        ' Argument order must match UploadCompleteNew2 exactly, since both paths share its
        ' metadata.
        Me.InvokeAsync("UploadCompleteNew2", New Object() {Filename, Checksum, IdType, Id, UserID, propagate}, Me.UploadCompleteNew2OperationCompleted, userState)
    End Sub
    
    Private Sub OnUploadCompleteNew2OperationCompleted(ByVal arg As Object)
        If (Not (Me.UploadCompleteNew2CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Passes the results array on so the Boolean reply is available to subscribers.
            RaiseEvent UploadCompleteNew2Completed(Me, New UploadCompleteNew2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/getUploadPath", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function getUploadPath(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer) As String
        ' Takes the same eight arguments as GetUpload but the service returns only a String rather
        ' than an UploadManagerInfo.
        Dim results() As Object = Me.Invoke("getUploadPath", New Object() {Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID})
        ' The first response part is the returned string.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub getUploadPathAsync(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer)
        ' Forwards with Nothing as user state.
        Me.getUploadPathAsync(Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub getUploadPathAsync(ByVal Filename As String, ByVal Checksum As String, ByVal IdType As String, ByVal Id As Integer, ByVal Tags As String, ByVal Notes As String, ByVal Description As String, ByVal UserID As Integer, ByVal userState As Object)
        ' Creates the completion delegate once per proxy instance.
        If (Me.getUploadPathOperationCompleted Is Nothing) Then
            Me.getUploadPathOperationCompleted = AddressOf Me.OngetUploadPathOperationCompleted
        End If
        ' Non-blocking counterpart of getUploadPath with the same argument order.
        Me.InvokeAsync("getUploadPath", New Object() {Filename, Checksum, IdType, Id, Tags, Notes, Description, UserID}, Me.getUploadPathOperationCompleted, userState)
    End Sub
    
    Private Sub OngetUploadPathOperationCompleted(ByVal arg As Object)
        If (Not (Me.getUploadPathCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The string result travels in invokeArgs.Results to the event subscribers.
            RaiseEvent getUploadPathCompleted(Me, New getUploadPathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/UploadFile2", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UploadFile2(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal buffer As Byte(), ByVal Offset As Long, ByVal UploadPath As String) As Long
        ' The XmlElement attribute on buffer makes the serializer write the bytes as base64 text,
        ' so the request grows by about a third over the raw size; a 3,000-byte buffer, for
        ' example, travels as 4,000 characters.
        Dim results() As Object = Me.Invoke("UploadFile2", New Object() {buffer, Offset, UploadPath})
        ' UploadFile2 returns a Long where UploadFile returns a Boolean; the CType must match the
        ' actual response type or it throws at run time.
        Return CType(results(0),Long)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UploadFile2Async(ByVal buffer() As Byte, ByVal Offset As Long, ByVal UploadPath As String)
        ' The async overloads carry no base64 attribute of their own; the encoding comes from the
        ' metadata of UploadFile2 itself, which the protocol finds through the operation name.
        Me.UploadFile2Async(buffer, Offset, UploadPath, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UploadFile2Async(ByVal buffer() As Byte, ByVal Offset As Long, ByVal UploadPath As String, ByVal userState As Object)
        ' Delegate creation happens only on the first call.
        If (Me.UploadFile2OperationCompleted Is Nothing) Then
            Me.UploadFile2OperationCompleted = AddressOf Me.OnUploadFile2OperationCompleted
        End If
        ' The byte array is placed in the argument array by reference and serialized when the
        ' request is written, so the caller should not modify the buffer until the call has
        ' completed.
        Me.InvokeAsync("UploadFile2", New Object() {buffer, Offset, UploadPath}, Me.UploadFile2OperationCompleted, userState)
    End Sub
    
    Private Sub OnUploadFile2OperationCompleted(ByVal arg As Object)
        If (Not (Me.UploadFile2CompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The Long reply is carried in the results array handed to the event args.
            RaiseEvent UploadFile2Completed(Me, New UploadFile2CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/UploadFile", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function UploadFile(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal buffer As Byte(), ByVal Offset As Long, ByVal UploadPath As String) As Boolean
        ' Same three arguments as UploadFile2, including the base64 encoding of buffer, but the
        ' reply is a Boolean.
        Dim results() As Object = Me.Invoke("UploadFile", New Object() {buffer, Offset, UploadPath})
        ' Casts the first response part to Boolean.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub UploadFileAsync(ByVal buffer() As Byte, ByVal Offset As Long, ByVal UploadPath As String)
        ' Forwards with Nothing as user state.
        Me.UploadFileAsync(buffer, Offset, UploadPath, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub UploadFileAsync(ByVal buffer() As Byte, ByVal Offset As Long, ByVal UploadPath As String, ByVal userState As Object)
        ' One-time creation of the completion delegate.
        If (Me.UploadFileOperationCompleted Is Nothing) Then
            Me.UploadFileOperationCompleted = AddressOf Me.OnUploadFileOperationCompleted
        End If
        ' Starts the upload and returns immediately; large buffers make the base64 request body
        ' correspondingly large.
        Me.InvokeAsync("UploadFile", New Object() {buffer, Offset, UploadPath}, Me.UploadFileOperationCompleted, userState)
    End Sub
    
    Private Sub OnUploadFileOperationCompleted(ByVal arg As Object)
        If (Not (Me.UploadFileCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' Forwards the Boolean result to subscribers through the operation's args class.
            RaiseEvent UploadFileCompleted(Me, New UploadFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/updatePatient", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function updatePatient(ByVal VisibleID As String, ByVal OEMRpid As Integer, ByVal Firstname As String, ByVal Lastname As String, ByVal DOB As String, ByVal Gender As String, ByVal Email As String, ByVal CreateSiteIfDNE As Boolean, ByVal SiteName As String) As Boolean
        ' DOB is a String here while addDICOM2 takes a Date, so no date formatting happens in this
        ' proxy and the text goes out exactly as supplied.
        Dim results() As Object = Me.Invoke("updatePatient", New Object() {VisibleID, OEMRpid, Firstname, Lastname, DOB, Gender, Email, CreateSiteIfDNE, SiteName})
        ' The service's Boolean reply is the first response part.
        Return CType(results(0),Boolean)
    End Function
    
    '''<remarks/>
    Public Overloads Sub updatePatientAsync(ByVal VisibleID As String, ByVal OEMRpid As Integer, ByVal Firstname As String, ByVal Lastname As String, ByVal DOB As String, ByVal Gender As String, ByVal Email As String, ByVal CreateSiteIfDNE As Boolean, ByVal SiteName As String)
        ' Forwards the nine values plus Nothing for user state; positional order must match the
        ' full overload.
        Me.updatePatientAsync(VisibleID, OEMRpid, Firstname, Lastname, DOB, Gender, Email, CreateSiteIfDNE, SiteName, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub updatePatientAsync(ByVal VisibleID As String, ByVal OEMRpid As Integer, ByVal Firstname As String, ByVal Lastname As String, ByVal DOB As String, ByVal Gender As String, ByVal Email As String, ByVal CreateSiteIfDNE As Boolean, ByVal SiteName As String, ByVal userState As Object)
        ' The delegate is created only once per instance.
        If (Me.updatePatientOperationCompleted Is Nothing) Then
            Me.updatePatientOperationCompleted = AddressOf Me.OnupdatePatientOperationCompleted
        End If
        ' Nine arguments in the synchronous order, with CreateSiteIfDNE serialized as an XML
        ' Boolean.
        Me.InvokeAsync("updatePatient", New Object() {VisibleID, OEMRpid, Firstname, Lastname, DOB, Gender, Email, CreateSiteIfDNE, SiteName}, Me.updatePatientOperationCompleted, userState)
    End Sub
    
    Private Sub OnupdatePatientOperationCompleted(ByVal arg As Object)
        If (Not (Me.updatePatientCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The Boolean reply reaches subscribers through the results array.
            RaiseEvent updatePatientCompleted(Me, New updatePatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/XSLTransform", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function XSLTransform(ByVal XSLWebaddress As String, ByVal XMLWebaddress As String) As String
        ' Both arguments are sent to the service as plain strings; this proxy neither fetches nor
        ' checks them.
        Dim results() As Object = Me.Invoke("XSLTransform", New Object() {XSLWebaddress, XMLWebaddress})
        ' The transformed output comes back as the first response part, typed as String.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub XSLTransformAsync(ByVal XSLWebaddress As String, ByVal XMLWebaddress As String)
        ' Forwards with Nothing as user state.
        Me.XSLTransformAsync(XSLWebaddress, XMLWebaddress, Nothing)
    End Sub
    
    '''<remarks/>
    Public Overloads Sub XSLTransformAsync(ByVal XSLWebaddress As String, ByVal XMLWebaddress As String, ByVal userState As Object)
        ' Lazy one-time creation of the completion delegate.
        If (Me.XSLTransformOperationCompleted Is Nothing) Then
            Me.XSLTransformOperationCompleted = AddressOf Me.OnXSLTransformOperationCompleted
        End If
        ' Non-blocking counterpart of XSLTransform with the same two arguments in the same order.
        Me.InvokeAsync("XSLTransform", New Object() {XSLWebaddress, XMLWebaddress}, Me.XSLTransformOperationCompleted, userState)
    End Sub
    
    Private Sub OnXSLTransformOperationCompleted(ByVal arg As Object)
        If (Not (Me.XSLTransformCompletedEvent) Is Nothing) Then
            Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
            ' The string result is passed on inside the operation's args class.
            RaiseEvent XSLTransformCompleted(Me, New XSLTransformCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End If
    End Sub
    
    '''<remarks/>
    <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://clinic-service.example/createOEMRReferral", RequestNamespace:="http://clinic-service.example/", ResponseNamespace:="http://clinic-service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
    Public Function createOEMRReferral(ByVal summary As String, ByVal body As String, ByVal urgency As String, ByVal OEMREncounterID As Integer, ByVal OEMRPid As Integer, ByVal documents As String) As String
        ' documents is a single String, so any set of documents must already be combined into one
        ' value by the caller before this call.
        Dim results() As Object = Me.Invoke("createOEMRReferral", New Object() {summary, body, urgency, OEMREncounterID, OEMRPid, documents})
        ' The service's reply is returned as a String from the first response part.
        Return CType(results(0),String)
    End Function
    
    '''<remarks/>
    Public Overloads Sub createOEMRReferralAsync(ByVal summary As String, ByVal body As String, ByVal urgency As String, ByVal OEMREncounterID As Integer, ByVal OEMRPid As Integer, ByVal documents As String)
        ' Forwards all six values with Nothing as user state to the overload that accepts one.
        Me.createOEMRReferralAsync(summary, body, urgency, OEMREncounterID, OEMRPid, documents, Nothing)
    End Sub
    
End Class

End Namespace

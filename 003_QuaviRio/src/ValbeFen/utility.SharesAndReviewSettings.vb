' Wraps a SOAP web service as a client class, with operations for sharing, referral counts, object
' and patient lookups, the current user, document types and review session settings. Each
' operation has a blocking method that packs its arguments into an object array, calls Invoke with
' the operation name and casts the first result element. Its Async overloads funnel into one
' userState overload, which creates a completion callback on first use, stores it in a
' per-operation field and hands it to InvokeAsync. When the call ends, that callback copies the
' outcome into typed event arguments and raises the operation's Completed event, but only if a
' handler is attached. Three small XML-serializable classes at the end carry lock status, a
' username lookup and an object's id and type.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen

    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Starts a GetSites call without blocking; getShare is the only value sent, and the
        ''' outcome arrives later through GetSitesCompleted rather than as a return value.
        ''' </summary>
        Public Overloads Sub GetSitesAsync(ByVal getShare As Boolean, ByVal userState As Object)
            ' The callback is built once and cached in the field, so repeated GetSites calls share
            ' one delegate instead of allocating a new one each time.
            If (Me.GetSitesOperationCompleted Is Nothing) Then
                Me.GetSitesOperationCompleted = AddressOf Me.OnGetSitesOperationCompleted
            End If
            ' InvokeAsync returns at once. The operation name must match the service's method name
            ' exactly, and the array order must match the parameter order. The same userState is
            ' what CancelAsync later uses to find this call.
            Me.InvokeAsync("GetSites", New Object() {getShare}, Me.GetSitesOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Called when a GetSites request ends, whether it succeeded, failed or was cancelled; arg
        ''' is always the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnGetSitesOperationCompleted(ByVal arg As Object)
            ' With no subscriber attached, the outcome is dropped silently, including any Error,
            ' so a failed call goes unnoticed.
            If (Not (Me.GetSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through unchanged, so
                ' handlers must check Error and Cancelled before using the result.
                RaiseEvent GetSitesCompleted(Me, New GetSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Document/literal wrapped style sends the parameters as child elements of one element
        ''' named after the operation. Renaming ClaimToken or userId would change the element names
        ''' on the wire and break the match with the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/ClaimShare", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ClaimShare(ByVal ClaimToken As String, ByVal userId As String) As ClaimShareClassResponse
            ' Invoke blocks until the response arrives; a SOAP fault from the service is thrown
            ' here as a SoapException rather than returned.
            Dim results() As Object = Me.Invoke("ClaimShare", New Object() {ClaimToken, userId})
            ' Index 0 holds the return value of the wrapped response. If the response had no such
            ' element, it is Nothing and the method returns Nothing.
            Return CType(results(0), ClaimShareClassResponse)
        End Function

        ''' <summary>
        ''' Passes Nothing as userState, so the caller keeps no object of its own to hand to
        ''' CancelAsync for this call.
        ''' </summary>
        Public Overloads Sub ClaimShareAsync(ByVal ClaimToken As String, ByVal userId As String)
            Me.ClaimShareAsync(ClaimToken, userId, Nothing)
        End Sub

        ''' <summary>
        ''' Every ClaimShareAsync overload ends here, so the callback set-up happens in one place.
        ''' </summary>
        Public Overloads Sub ClaimShareAsync(ByVal ClaimToken As String, ByVal userId As String, ByVal userState As Object)
            If (Me.ClaimShareOperationCompleted Is Nothing) Then
                Me.ClaimShareOperationCompleted = AddressOf Me.OnClaimShareOperationCompleted
            End If
            ' ClaimToken and userId go in the same order as in the blocking ClaimShare, which
            ' keeps both paths sending identical requests.
            Me.InvokeAsync("ClaimShare", New Object() {ClaimToken, userId}, Me.ClaimShareOperationCompleted, userState)
        End Sub

        Private Sub OnClaimShareOperationCompleted(ByVal arg As Object)
            ' The event is raised only when a handler exists, on the context InvokeAsync captured
            ' when the call started.
            If (Not (Me.ClaimShareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ClaimShareCompleted(Me, New ClaimShareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' CreateShare sends a whole CreateShareRequest object, serialized as a single element
        ''' named request, and expects a plain string back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/CreateShare", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CreateShare(ByVal request As CreateShareRequest) As String
            Dim results() As Object = Me.Invoke("CreateShare", New Object() {request})
            ' The string is cast straight from the first result; an absent element gives Nothing
            ' rather than an empty string.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub CreateShareAsync(ByVal request As CreateShareRequest)
            Me.CreateShareAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Uses the same lazy callback set-up as the other operations, keyed to CreateShare's own
        ''' field so its completions never reach another operation's event.
        ''' </summary>
        Public Overloads Sub CreateShareAsync(ByVal request As CreateShareRequest, ByVal userState As Object)
            If (Me.CreateShareOperationCompleted Is Nothing) Then
                Me.CreateShareOperationCompleted = AddressOf Me.OnCreateShareOperationCompleted
            End If
            Me.InvokeAsync("CreateShare", New Object() {request}, Me.CreateShareOperationCompleted, userState)
        End Sub

        Private Sub OnCreateShareOperationCompleted(ByVal arg As Object)
            If (Not (Me.CreateShareCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' CreateShareCompletedEventArgs gets the raw Results array; reading the string out
                ' of it is left to that class.
                RaiseEvent CreateShareCompleted(Me, New CreateShareCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A parameterless operation, so its wrapper element carries no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetAssignedReferralCount", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetAssignedReferralCount() As GetAssignedReferralCountClassResponse
            ' New Object(-1) {} is a zero-length array, because an upper bound of -1 means no
            ' elements; Invoke still needs an array here, not Nothing.
            Dim results() As Object = Me.Invoke("GetAssignedReferralCount", New Object(-1) {})
            Return CType(results(0), GetAssignedReferralCountClassResponse)
        End Function

        Public Overloads Sub GetAssignedReferralCountAsync()
            Me.GetAssignedReferralCountAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Both overloads send the same empty argument list; userState is the only thing that can
        ''' tell two concurrent calls apart.
        ''' </summary>
        Public Overloads Sub GetAssignedReferralCountAsync(ByVal userState As Object)
            If (Me.GetAssignedReferralCountOperationCompleted Is Nothing) Then
                Me.GetAssignedReferralCountOperationCompleted = AddressOf Me.OnGetAssignedReferralCountOperationCompleted
            End If
            ' The argument array is empty here too, so the async request matches the blocking one.
            Me.InvokeAsync("GetAssignedReferralCount", New Object(-1) {}, Me.GetAssignedReferralCountOperationCompleted, userState)
        End Sub

        Private Sub OnGetAssignedReferralCountOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetAssignedReferralCountCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The outcome is wrapped in GetAssignedReferralCountCompletedEventArgs and sent
                ' only to current subscribers.
                RaiseEvent GetAssignedReferralCountCompleted(Me, New GetAssignedReferralCountCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends one GetObjectContentsRequest element and reads back a
        ''' GetObjectContentsClassResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetObjectContents", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetObjectContents(ByVal request As GetObjectContentsRequest) As GetObjectContentsClassResponse
            Dim results() As Object = Me.Invoke("GetObjectContents", New Object() {request})
            Return CType(results(0), GetObjectContentsClassResponse)
        End Function

        Public Overloads Sub GetObjectContentsAsync(ByVal request As GetObjectContentsRequest)
            Me.GetObjectContentsAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' The callback field is filled only when empty, so an assignment made before the first
        ''' call is kept and used.
        ''' </summary>
        Public Overloads Sub GetObjectContentsAsync(ByVal request As GetObjectContentsRequest, ByVal userState As Object)
            If (Me.GetObjectContentsOperationCompleted Is Nothing) Then
                Me.GetObjectContentsOperationCompleted = AddressOf Me.OnGetObjectContentsOperationCompleted
            End If
            Me.InvokeAsync("GetObjectContents", New Object() {request}, Me.GetObjectContentsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Only the base class calls this, once per finished GetObjectContents request.
        ''' </summary>
        Private Sub OnGetObjectContentsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetObjectContentsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetObjectContentsCompleted(Me, New GetObjectContentsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' TogglePublicPrivate returns nothing, but the call is still request and response, so
        ''' Invoke waits for the server to reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/TogglePublicPrivate", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub TogglePublicPrivate(ByVal request As ObjectIDAndTypeInfo)
            ' The returned array is ignored, but a fault still throws, so completing without an
            ' exception is the only sign of success.
            Me.Invoke("TogglePublicPrivate", New Object() {request})
        End Sub

        Public Overloads Sub TogglePublicPrivateAsync(ByVal request As ObjectIDAndTypeInfo)
            Me.TogglePublicPrivateAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' The async form still reports success, failure or cancellation through
        ''' TogglePublicPrivateCompleted, even with no value to return.
        ''' </summary>
        Public Overloads Sub TogglePublicPrivateAsync(ByVal request As ObjectIDAndTypeInfo, ByVal userState As Object)
            If (Me.TogglePublicPrivateOperationCompleted Is Nothing) Then
                Me.TogglePublicPrivateOperationCompleted = AddressOf Me.OnTogglePublicPrivateOperationCompleted
            End If
            Me.InvokeAsync("TogglePublicPrivate", New Object() {request}, Me.TogglePublicPrivateOperationCompleted, userState)
        End Sub

        Private Sub OnTogglePublicPrivateOperationCompleted(ByVal arg As Object)
            If (Not (Me.TogglePublicPrivateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs is used because there is no result, so Results is
                ' not forwarded; handlers can only read Error, Cancelled and UserState.
                RaiseEvent TogglePublicPrivateCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The operation name is lower-case and is used as given; XML names are case-sensitive, so
        ''' the Invoke string and the attribute must keep this exact spelling.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/getReviewBar", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function getReviewBar() As String
            Dim results() As Object = Me.Invoke("getReviewBar", New Object(-1) {})
            ' Casts the first result to String; an empty response gives Nothing.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub getReviewBarAsync()
            Me.getReviewBarAsync(Nothing)
        End Sub

        ''' <summary>
        ''' Same lazy callback pattern, using the getReviewBarOperationCompleted field.
        ''' </summary>
        Public Overloads Sub getReviewBarAsync(ByVal userState As Object)
            If (Me.getReviewBarOperationCompleted Is Nothing) Then
                Me.getReviewBarOperationCompleted = AddressOf Me.OngetReviewBarOperationCompleted
            End If
            Me.InvokeAsync("getReviewBar", New Object(-1) {}, Me.getReviewBarOperationCompleted, userState)
        End Sub

        Private Sub OngetReviewBarOperationCompleted(ByVal arg As Object)
            If (Not (Me.getReviewBarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw results into getReviewBarCompletedEventArgs, which is left to
                ' pull the string out.
                RaiseEvent getReviewBarCompleted(Me, New getReviewBarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes no parameters, so the service must work out the current user from its own side of
        ''' the request, such as the credentials or cookies this client sends.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetCurrentUser", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetCurrentUser() As GetCurrentUserClassResponse
            Dim results() As Object = Me.Invoke("GetCurrentUser", New Object(-1) {})
            Return CType(results(0), GetCurrentUserClassResponse)
        End Function

        Public Overloads Sub GetCurrentUserAsync()
            Me.GetCurrentUserAsync(Nothing)
        End Sub

        ''' <summary>
        ''' The callback field is shared by every GetCurrentUser call on this instance, which is
        ''' safe because the delegate holds no per-call data; the per-call data is userState.
        ''' </summary>
        Public Overloads Sub GetCurrentUserAsync(ByVal userState As Object)
            If (Me.GetCurrentUserOperationCompleted Is Nothing) Then
                Me.GetCurrentUserOperationCompleted = AddressOf Me.OnGetCurrentUserOperationCompleted
            End If
            Me.InvokeAsync("GetCurrentUser", New Object(-1) {}, Me.GetCurrentUserOperationCompleted, userState)
        End Sub

        Private Sub OnGetCurrentUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCurrentUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCurrentUserCompleted(Me, New GetCurrentUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a plain Integer. If results(0) is Nothing, CType yields 0, so an empty response
        ''' cannot be told apart from an id of 0.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/getUserIDbyUsername", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function getUserIDbyUsername(ByVal request As getUserIDbyUsernameClassRequest) As Integer
            ' The username travels inside a getUserIDbyUsernameClassRequest element, not as a bare
            ' string parameter.
            Dim results() As Object = Me.Invoke("getUserIDbyUsername", New Object() {request})
            Return CType(results(0), Integer)
        End Function

        Public Overloads Sub getUserIDbyUsernameAsync(ByVal request As getUserIDbyUsernameClassRequest)
            Me.getUserIDbyUsernameAsync(request, Nothing)
        End Sub

        ''' <summary>
        ''' Like the blocking version, it sends the request object as the only argument.
        ''' </summary>
        Public Overloads Sub getUserIDbyUsernameAsync(ByVal request As getUserIDbyUsernameClassRequest, ByVal userState As Object)
            If (Me.getUserIDbyUsernameOperationCompleted Is Nothing) Then
                Me.getUserIDbyUsernameOperationCompleted = AddressOf Me.OngetUserIDbyUsernameOperationCompleted
            End If
            Me.InvokeAsync("getUserIDbyUsername", New Object() {request}, Me.getUserIDbyUsernameOperationCompleted, userState)
        End Sub

        Private Sub OngetUserIDbyUsernameOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUserIDbyUsernameCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Integer result is left inside Results for
                ' getUserIDbyUsernameCompletedEventArgs to unpack.
                RaiseEvent getUserIDbyUsernameCompleted(Me, New getUserIDbyUsernameCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A parameterless call whose reply comes back as getSitesCountInfoClassResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/getSitesCountInfo", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function getSitesCountInfo() As getSitesCountInfoClassResponse
            Dim results() As Object = Me.Invoke("getSitesCountInfo", New Object(-1) {})
            Return CType(results(0), getSitesCountInfoClassResponse)
        End Function

        Public Overloads Sub getSitesCountInfoAsync()
            Me.getSitesCountInfoAsync(Nothing)
        End Sub

        Public Overloads Sub getSitesCountInfoAsync(ByVal userState As Object)
            If (Me.getSitesCountInfoOperationCompleted Is Nothing) Then
                Me.getSitesCountInfoOperationCompleted = AddressOf Me.OngetSitesCountInfoOperationCompleted
            End If
            ' An empty argument array again matches the operation's lack of parameters.
            Me.InvokeAsync("getSitesCountInfo", New Object(-1) {}, Me.getSitesCountInfoOperationCompleted, userState)
        End Sub

        Private Sub OngetSitesCountInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSitesCountInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getSitesCountInfoCompleted(Me, New getSitesCountInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Three values are sent as separate elements in the order parentIDType, patientID,
        ''' DocumentTypeName. The reply type GetNewDocumentTypesClassResponse drops the WOmissions
        ''' suffix, although the event-args class keeps it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetNewDocumentTypesWOmissions", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetNewDocumentTypesWOmissions(ByVal parentIDType As String, ByVal patientID As Integer, ByVal DocumentTypeName As String) As GetNewDocumentTypesClassResponse
            ' patientID is an Integer, so it is always sent with a value, 0 if unset, while either
            ' string may go as Nothing.
            Dim results() As Object = Me.Invoke("GetNewDocumentTypesWOmissions", New Object() {parentIDType, patientID, DocumentTypeName})
            Return CType(results(0), GetNewDocumentTypesClassResponse)
        End Function

        Public Overloads Sub GetNewDocumentTypesWOmissionsAsync(ByVal parentIDType As String, ByVal patientID As Integer, ByVal DocumentTypeName As String)
            Me.GetNewDocumentTypesWOmissionsAsync(parentIDType, patientID, DocumentTypeName, Nothing)
        End Sub

        ''' <summary>
        ''' Keep this argument order in step with the blocking version; a swap of the two strings
        ''' would still compile but send wrong values.
        ''' </summary>
        Public Overloads Sub GetNewDocumentTypesWOmissionsAsync(ByVal parentIDType As String, ByVal patientID As Integer, ByVal DocumentTypeName As String, ByVal userState As Object)
            If (Me.GetNewDocumentTypesWOmissionsOperationCompleted Is Nothing) Then
                Me.GetNewDocumentTypesWOmissionsOperationCompleted = AddressOf Me.OnGetNewDocumentTypesWOmissionsOperationCompleted
            End If
            Me.InvokeAsync("GetNewDocumentTypesWOmissions", New Object() {parentIDType, patientID, DocumentTypeName}, Me.GetNewDocumentTypesWOmissionsOperationCompleted, userState)
        End Sub

        Private Sub OnGetNewDocumentTypesWOmissionsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetNewDocumentTypesWOmissionsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results go to GetNewDocumentTypesWOmissionsCompletedEventArgs, whose name
                ' differs from the response type the blocking call casts to.
                RaiseEvent GetNewDocumentTypesWOmissionsCompleted(Me, New GetNewDocumentTypesWOmissionsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes the same type-and-id pair that ObjectIDAndTypeInfo holds, but sends them as two
        ''' separate parameters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetObjectInfo", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetObjectInfo(ByVal idType As String, ByVal id As Integer) As GetObjectInfoClassResponse
            ' The element order is idType then id, matching the signature.
            Dim results() As Object = Me.Invoke("GetObjectInfo", New Object() {idType, id})
            Return CType(results(0), GetObjectInfoClassResponse)
        End Function

        Public Overloads Sub GetObjectInfoAsync(ByVal idType As String, ByVal id As Integer)
            Me.GetObjectInfoAsync(idType, id, Nothing)
        End Sub

        Public Overloads Sub GetObjectInfoAsync(ByVal idType As String, ByVal id As Integer, ByVal userState As Object)
            If (Me.GetObjectInfoOperationCompleted Is Nothing) Then
                Me.GetObjectInfoOperationCompleted = AddressOf Me.OnGetObjectInfoOperationCompleted
            End If
            ' The async request uses the same two-element array as the blocking one.
            Me.InvokeAsync("GetObjectInfo", New Object() {idType, id}, Me.GetObjectInfoOperationCompleted, userState)
        End Sub

        Private Sub OnGetObjectInfoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetObjectInfoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetObjectInfoCompleted(Me, New GetObjectInfoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' searchText is passed as given, with no trimming or empty check on this side; any
        ''' handling of blank text is up to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/SearchForPatient", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SearchForPatient(ByVal searchText As String) As SearchForPatientClassResponse
            Dim results() As Object = Me.Invoke("SearchForPatient", New Object() {searchText})
            Return CType(results(0), SearchForPatientClassResponse)
        End Function

        Public Overloads Sub SearchForPatientAsync(ByVal searchText As String)
            Me.SearchForPatientAsync(searchText, Nothing)
        End Sub

        ''' <summary>
        ''' The search runs in the background; results arrive through SearchForPatientCompleted with
        ''' whatever userState was passed here.
        ''' </summary>
        Public Overloads Sub SearchForPatientAsync(ByVal searchText As String, ByVal userState As Object)
            If (Me.SearchForPatientOperationCompleted Is Nothing) Then
                Me.SearchForPatientOperationCompleted = AddressOf Me.OnSearchForPatientOperationCompleted
            End If
            Me.InvokeAsync("SearchForPatient", New Object() {searchText}, Me.SearchForPatientOperationCompleted, userState)
        End Sub

        Private Sub OnSearchForPatientOperationCompleted(ByVal arg As Object)
            If (Not (Me.SearchForPatientCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SearchForPatientCompleted(Me, New SearchForPatientCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Reads the current review session settings with no input.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/GetReviewSessionSettings", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetReviewSessionSettings() As GetReviewSessionSettingsClassResponse
            Dim results() As Object = Me.Invoke("GetReviewSessionSettings", New Object(-1) {})
            Return CType(results(0), GetReviewSessionSettingsClassResponse)
        End Function

        Public Overloads Sub GetReviewSessionSettingsAsync()
            Me.GetReviewSessionSettingsAsync(Nothing)
        End Sub

        Public Overloads Sub GetReviewSessionSettingsAsync(ByVal userState As Object)
            If (Me.GetReviewSessionSettingsOperationCompleted Is Nothing) Then
                Me.GetReviewSessionSettingsOperationCompleted = AddressOf Me.OnGetReviewSessionSettingsOperationCompleted
            End If
            Me.InvokeAsync("GetReviewSessionSettings", New Object(-1) {}, Me.GetReviewSessionSettingsOperationCompleted, userState)
        End Sub

        Private Sub OnGetReviewSessionSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetReviewSessionSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetReviewSessionSettingsCompleted(Me, New GetReviewSessionSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends a ReviewSessionSettingsDTO and gets back a WebServiceResponse; a failure the
        ''' service reports inside that object does not throw, so callers must inspect it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://service.example/SetReviewSessionSettings", RequestNamespace:="http://service.example/", ResponseNamespace:="http://service.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SetReviewSessionSettings(ByVal settings As ReviewSessionSettingsDTO) As WebServiceResponse
            Dim results() As Object = Me.Invoke("SetReviewSessionSettings", New Object() {settings})
            Return CType(results(0), WebServiceResponse)
        End Function

        Public Overloads Sub SetReviewSessionSettingsAsync(ByVal settings As ReviewSessionSettingsDTO)
            Me.SetReviewSessionSettingsAsync(settings, Nothing)
        End Sub

        ''' <summary>
        ''' The settings object is serialized when the request is sent, not when this method is
        ''' called, so later changes to it can still reach the wire.
        ''' </summary>
        Public Overloads Sub SetReviewSessionSettingsAsync(ByVal settings As ReviewSessionSettingsDTO, ByVal userState As Object)
            If (Me.SetReviewSessionSettingsOperationCompleted Is Nothing) Then
                Me.SetReviewSessionSettingsOperationCompleted = AddressOf Me.OnSetReviewSessionSettingsOperationCompleted
            End If
            Me.InvokeAsync("SetReviewSessionSettings", New Object() {settings}, Me.SetReviewSessionSettingsOperationCompleted, userState)
        End Sub

        Private Sub OnSetReviewSessionSettingsOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetReviewSessionSettingsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the raw Results; reading the WebServiceResponse out of them is left to
                ' SetReviewSessionSettingsCompletedEventArgs.
                RaiseEvent SetReviewSessionSettingsCompleted(Me, New SetReviewSessionSettingsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Shadows the base method but forwards to it unchanged. A pending call started with the
        ''' same userState is cancelled, and its Completed event fires with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Tells whether a service address points at this machine on a non-privileged port.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string both return False before parsing, since the Uri
            ' constructor rejects them.
            If ((url Is Nothing) _
                        OrElse (url Is String.Empty)) Then
                Return False
            End If
            ' A malformed address throws UriFormatException here; it is not turned into False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' A localhost address on port 8080 returns True. One with no explicit port takes the
            ' scheme's default, for example 80, and returns False because that is below 1024. The
            ' host match ignores case, but a loopback IP address does not match.
            If ((wsUri.Port >= 1024) _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return True
            End If
            Return False
        End Function
    End Class

    ''' <summary>
    ''' A serializable lock-status record for the service's XML namespace; it only holds values and
    ''' does no locking itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.example/")> _
    Public Class ToggleLockReturn

        ''' <summary>
        ''' False by default, so a reply that omits the element reads as not locked.
        ''' </summary>
        Private isLockedField As Boolean

        Private lockedByUsernameField As String

        ''' <summary>
        ''' Kept as a string, unlike the Integer ids used elsewhere in this client.
        ''' </summary>
        Private lockedByUserIDField As String

        ''' <summary>
        ''' Each property maps to an XML element of the same name in the namespace set on the class.
        ''' </summary>
        Public Property IsLocked() As Boolean
            Get
                Return Me.isLockedField
            End Get
            Set
                Me.isLockedField = value
            End Set
        End Property

        Public Property LockedByUsername() As String
            Get
                Return Me.lockedByUsernameField
            End Get
            Set
                Me.lockedByUsernameField = value
            End Set
        End Property

        ''' <summary>
        ''' Holds whatever text the service sends; nothing here checks that it parses as a number.
        ''' </summary>
        Public Property LockedByUserID() As String
            Get
                Return Me.lockedByUserIDField
            End Get
            Set
                Me.lockedByUserIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Wraps a single username for getUserIDbyUsername, so that call sends an element rather than a
    ''' bare string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.example/")> _
    Public Class getUserIDbyUsernameClassRequest

        Private usernameField As String

        ''' <summary>
        ''' The lower-case property name is also the XML element name, so renaming it would change
        ''' the request the service receives.
        ''' </summary>
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs an object's integer id with a string naming its type; TogglePublicPrivate sends it as
    ''' its only argument.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3221.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://service.example/")> _
    Public Class ObjectIDAndTypeInfo

        ''' <summary>
        ''' Defaults to 0 when unset, and 0 is still serialized and sent.
        ''' </summary>
        Private objectIDField As Integer

        Private objectIDTypeField As String

        Public Property ObjectID() As Integer
            Get
                Return Me.objectIDField
            End Get
            Set
                Me.objectIDField = value
            End Set
        End Property

        ''' <summary>
        ''' Free text on this side; which values are accepted is decided by the service.
        ''' </summary>
        Public Property ObjectIDType() As String
            Get
                Return Me.objectIDTypeField
            End Get
            Set
                Me.objectIDTypeField = value
            End Set
        End Property
    End Class

End Namespace

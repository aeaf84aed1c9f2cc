' Partial SOAP client proxy for remote operations on patient referrals, category settings,
' clinical form submissions, document tool state and the caller's sites. Most operations come in
' four parts. A blocking method passes the operation name and an argument array to the inherited
' Invoke and casts the first result. A short async overload forwards with no user state. The full
' async overload caches a completion callback once and starts InvokeAsync. A private handler turns
' the framework's completion data into a typed Completed event. The only instance state these
' members share is the cached callback fields and the events' backing fields.
Imports System.Xml.Serialization

Namespace ValbeFen
    
    '''<remarks/>
    Partial Public Class utility
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion handler for the specialist-access operation. It first reads the hidden
        ''' backing field VB creates for the event. When nobody is subscribed, the reply is dropped
        ''' without being examined, and that includes any error it carries.
        ''' </summary>
        Private Sub OnschedulerSpecialistPatientAccessOperationCompleted(ByVal arg As Object)
            If (Not (Me.schedulerSpecialistPatientAccessCompletedEvent) Is Nothing) Then
                ' The callback signature only offers Object, so the framework's completion data is
                ' cast back. Results holds the decoded reply values, Error holds any fault or
                ' transport exception, and Cancelled tells whether the call was cancelled before
                ' it finished.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is handed on unchanged inside the typed arguments, so subscribers read
                ' the reply from there. InvokeAsync routes this callback through the
                ' synchronization context it captured when the call started, so a UI thread that
                ' started the call also receives the event.
                RaiseEvent schedulerSpecialistPatientAccessCompleted(Me, New schedulerSpecialistPatientAccessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/schedulerPatientReferrals", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function schedulerPatientReferrals(ByVal request As PatientReferralsRequest) As PatientReferrals()
            ' Invoke sends request as the only child of the wrapped operation element and blocks
            ' until the reply arrives. A SOAP fault or network failure surfaces here as a thrown
            ' exception, never as a returned value.
            Dim results() As Object = Me.Invoke("schedulerPatientReferrals", New Object() {request})
            ' In the wrapped style the operation's return value is the first element of results.
            ' The cast throws InvalidCastException if the reply deserialized to any type other
            ' than a PatientReferrals array.
            Return CType(results(0),PatientReferrals())
        End Function
        
        '''<remarks/>
        Public Overloads Sub schedulerPatientReferralsAsync(ByVal request As PatientReferralsRequest)
            ' Forwards with userState Nothing. A completion handler therefore cannot tell this
            ' call apart from other pending calls made without state.
            Me.schedulerPatientReferralsAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub schedulerPatientReferralsAsync(ByVal request As PatientReferralsRequest, ByVal userState As Object)
            ' The delegate is created on first use and kept in the field, so every later async
            ' call on this instance reuses the same callback instead of allocating a new one.
            If (Me.schedulerPatientReferralsOperationCompleted Is Nothing) Then
                Me.schedulerPatientReferralsOperationCompleted = AddressOf Me.OnschedulerPatientReferralsOperationCompleted
            End If
            ' Returns at once without waiting for the server. The outcome, including failure,
            ' reaches the caller only through schedulerPatientReferralsCompleted, with userState
            ' handed back unchanged for matching replies to requests.
            Me.InvokeAsync("schedulerPatientReferrals", New Object() {request}, Me.schedulerPatientReferralsOperationCompleted, userState)
        End Sub
        
        Private Sub OnschedulerPatientReferralsOperationCompleted(ByVal arg As Object)
            ' Checking for subscribers first also avoids building event arguments that no handler
            ' would read.
            If (Not (Me.schedulerPatientReferralsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments receive the raw Results array, so a handler gets the
                ' PatientReferrals array through them rather than through a return value.
                RaiseEvent schedulerPatientReferralsCompleted(Me, New schedulerPatientReferralsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetCategoryAllowOther", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategoryAllowOther(ByVal Name As String) As String
            ' Wrapped, literal style takes element names from parameter names. The value therefore
            ' travels as an element called Name in the request namespace, and renaming the
            ' parameter changes the message the server receives.
            Dim results() As Object = Me.Invoke("GetCategoryAllowOther", New Object() {Name})
            ' The reply is expected to deserialize to a String. A reply of any other type makes
            ' the cast throw.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCategoryAllowOtherAsync(ByVal Name As String)
            ' Convenience overload that sends the same request with no user state.
            Me.GetCategoryAllowOtherAsync(Name, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCategoryAllowOtherAsync(ByVal Name As String, ByVal userState As Object)
            ' Same lazy caching as the other async starters: the field is filled at most once per
            ' proxy instance.
            If (Me.GetCategoryAllowOtherOperationCompleted Is Nothing) Then
                Me.GetCategoryAllowOtherOperationCompleted = AddressOf Me.OnGetCategoryAllowOtherOperationCompleted
            End If
            ' Invoke and InvokeAsync look up the serialization metadata through the method name
            ' string. The string must therefore match the synchronous method GetCategoryAllowOther
            ' exactly, together with its SoapDocumentMethod attribute, or the call fails before
            ' anything is sent.
            Me.InvokeAsync("GetCategoryAllowOther", New Object() {Name}, Me.GetCategoryAllowOtherOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategoryAllowOtherOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCategoryAllowOtherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The String result reaches subscribers through
                ' GetCategoryAllowOtherCompletedEventArgs, built from the untouched Results array.
                RaiseEvent GetCategoryAllowOtherCompleted(Me, New GetCategoryAllowOtherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/SetCategoryAllowOther", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetCategoryAllowOther(ByVal Name As String, ByVal Value As String) As Boolean
            ' Arguments are matched to the method's parameters by position. If Name and Value were
            ' swapped in this array, each would be sent under the other's element name.
            Dim results() As Object = Me.Invoke("SetCategoryAllowOther", New Object() {Name, Value})
            ' The reply's Boolean arrives boxed inside the Object array and is unboxed by this
            ' cast.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetCategoryAllowOtherAsync(ByVal Name As String, ByVal Value As String)
            ' Forwards both values unchanged, with no user state attached.
            Me.SetCategoryAllowOtherAsync(Name, Value, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetCategoryAllowOtherAsync(ByVal Name As String, ByVal Value As String, ByVal userState As Object)
            If (Me.SetCategoryAllowOtherOperationCompleted Is Nothing) Then
                Me.SetCategoryAllowOtherOperationCompleted = AddressOf Me.OnSetCategoryAllowOtherOperationCompleted
            End If
            ' Name and Value keep the same order as in the synchronous call, because the same
            ' positional parameter metadata is used for both.
            Me.InvokeAsync("SetCategoryAllowOther", New Object() {Name, Value}, Me.SetCategoryAllowOtherOperationCompleted, userState)
        End Sub
        
        Private Sub OnSetCategoryAllowOtherOperationCompleted(ByVal arg As Object)
            If (Not (Me.SetCategoryAllowOtherCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the Boolean outcome inside
                ' SetCategoryAllowOtherCompletedEventArgs, not as a direct value.
                RaiseEvent SetCategoryAllowOtherCompleted(Me, New SetCategoryAllowOtherCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetCategory", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCategory(ByVal Name As String) As CategoriesResponse
            ' Sends a single category name and receives a structured CategoriesResponse rather
            ' than a plain string.
            Dim results() As Object = Me.Invoke("GetCategory", New Object() {Name})
            ' The whole response object is cast in one step. Its fields are filled by XML
            ' deserialization according to the CategoriesResponse type's mapping.
            Return CType(results(0),CategoriesResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetCategoryAsync(ByVal Name As String)
            Me.GetCategoryAsync(Name, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetCategoryAsync(ByVal Name As String, ByVal userState As Object)
            If (Me.GetCategoryOperationCompleted Is Nothing) Then
                ' The callback is bound to this proxy instance, so completions always report Me as
                ' the sender.
                Me.GetCategoryOperationCompleted = AddressOf Me.OnGetCategoryOperationCompleted
            End If
            Me.InvokeAsync("GetCategory", New Object() {Name}, Me.GetCategoryOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCategoryOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCategoryCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetCategoryCompleted(Me, New GetCategoryCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/removeCategories", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub removeCategories(ByVal request() As saveCategoriesRequest)
            ' Wrapping the array as one element of the argument array sends the whole list as a
            ' single request parameter instead of spreading it across parameters. An empty array
            ' is not checked here and still produces a call. The operation returns nothing, so
            ' whatever Invoke returns is discarded.
            Me.Invoke("removeCategories", New Object() {request})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeCategoriesAsync(ByVal request() As saveCategoriesRequest)
            Me.removeCategoriesAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeCategoriesAsync(ByVal request() As saveCategoriesRequest, ByVal userState As Object)
            If (Me.removeCategoriesOperationCompleted Is Nothing) Then
                Me.removeCategoriesOperationCompleted = AddressOf Me.OnremoveCategoriesOperationCompleted
            End If
            ' As with the blocking call, the array travels as one argument, so all categories in
            ' it go to the server in a single request.
            Me.InvokeAsync("removeCategories", New Object() {request}, Me.removeCategoriesOperationCompleted, userState)
        End Sub
        
        Private Sub OnremoveCategoriesOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeCategoriesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' There is no return value, so the plain AsyncCompletedEventArgs is used and
                ' Results is not passed on. Handlers learn only about errors, cancellation and the
                ' user state.
                RaiseEvent removeCategoriesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/saveCategories", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub saveCategories(ByVal request() As saveCategoriesRequest)
            ' Takes the same saveCategoriesRequest array type as removeCategories. Only the
            ' operation name string and its SOAPAction decide which server action runs.
            Me.Invoke("saveCategories", New Object() {request})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub saveCategoriesAsync(ByVal request() As saveCategoriesRequest)
            Me.saveCategoriesAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub saveCategoriesAsync(ByVal request() As saveCategoriesRequest, ByVal userState As Object)
            If (Me.saveCategoriesOperationCompleted Is Nothing) Then
                Me.saveCategoriesOperationCompleted = AddressOf Me.OnsaveCategoriesOperationCompleted
            End If
            ' Runs in the background like the blocking version. A failure shows up only in the
            ' Error property of the Completed event's arguments.
            Me.InvokeAsync("saveCategories", New Object() {request}, Me.saveCategoriesOperationCompleted, userState)
        End Sub
        
        Private Sub OnsaveCategoriesOperationCompleted(ByVal arg As Object)
            If (Not (Me.saveCategoriesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent saveCategoriesCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/PHAHeightWeightSubmit", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub PHAHeightWeightSubmit(ByVal request As PHAHeightWeightSubmitRequest)
            ' The operation returns nothing. Returning without an exception is therefore the only
            ' sign that the server accepted the submission.
            Me.Invoke("PHAHeightWeightSubmit", New Object() {request})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAHeightWeightSubmitAsync(ByVal request As PHAHeightWeightSubmitRequest)
            Me.PHAHeightWeightSubmitAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAHeightWeightSubmitAsync(ByVal request As PHAHeightWeightSubmitRequest, ByVal userState As Object)
            If (Me.PHAHeightWeightSubmitOperationCompleted Is Nothing) Then
                Me.PHAHeightWeightSubmitOperationCompleted = AddressOf Me.OnPHAHeightWeightSubmitOperationCompleted
            End If
            ' The request is serialized when the background call runs, so the object should stay
            ' unchanged until saveCategoriesCompleted-style completion reaches
            ' PHAHeightWeightSubmitCompleted.
            Me.InvokeAsync("PHAHeightWeightSubmit", New Object() {request}, Me.PHAHeightWeightSubmitOperationCompleted, userState)
        End Sub
        
        Private Sub OnPHAHeightWeightSubmitOperationCompleted(ByVal arg As Object)
            If (Not (Me.PHAHeightWeightSubmitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other void operations, only error, cancellation and state are
                ' reported; there is no result to read.
                RaiseEvent PHAHeightWeightSubmitCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/PHAPregnancyTestSubmit", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub PHAPregnancyTestSubmit(ByVal request As PHAPregnancyTestSubmitRequest)
            ' Follows the same blocking, no-result pattern as PHAHeightWeightSubmit, but with its
            ' own request type and operation name.
            Me.Invoke("PHAPregnancyTestSubmit", New Object() {request})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAPregnancyTestSubmitAsync(ByVal request As PHAPregnancyTestSubmitRequest)
            Me.PHAPregnancyTestSubmitAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAPregnancyTestSubmitAsync(ByVal request As PHAPregnancyTestSubmitRequest, ByVal userState As Object)
            If (Me.PHAPregnancyTestSubmitOperationCompleted Is Nothing) Then
                Me.PHAPregnancyTestSubmitOperationCompleted = AddressOf Me.OnPHAPregnancyTestSubmitOperationCompleted
            End If
            ' The userState given here comes back unchanged in PHAPregnancyTestSubmitCompleted. A
            ' distinct value per call lets handlers match overlapping submissions.
            Me.InvokeAsync("PHAPregnancyTestSubmit", New Object() {request}, Me.PHAPregnancyTestSubmitOperationCompleted, userState)
        End Sub
        
        Private Sub OnPHAPregnancyTestSubmitOperationCompleted(ByVal arg As Object)
            If (Not (Me.PHAPregnancyTestSubmitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PHAPregnancyTestSubmitCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/PHAReviewedSubmit", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub PHAReviewedSubmit(ByVal request As PHAReviewedSubmitRequest)
            ' Another no-result submission. A server fault is thrown from Invoke to the caller.
            Me.Invoke("PHAReviewedSubmit", New Object() {request})
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAReviewedSubmitAsync(ByVal request As PHAReviewedSubmitRequest)
            Me.PHAReviewedSubmitAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub PHAReviewedSubmitAsync(ByVal request As PHAReviewedSubmitRequest, ByVal userState As Object)
            If (Me.PHAReviewedSubmitOperationCompleted Is Nothing) Then
                Me.PHAReviewedSubmitOperationCompleted = AddressOf Me.OnPHAReviewedSubmitOperationCompleted
            End If
            ' InvokeAsync posts the completion to OnPHAReviewedSubmitOperationCompleted, which
            ' raises the event only when handlers are attached.
            Me.InvokeAsync("PHAReviewedSubmit", New Object() {request}, Me.PHAReviewedSubmitOperationCompleted, userState)
        End Sub
        
        Private Sub OnPHAReviewedSubmitOperationCompleted(ByVal arg As Object)
            If (Not (Me.PHAReviewedSubmitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent PHAReviewedSubmitCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/getDOMReferralImages", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getDOMReferralImages(ByVal referralID As Integer) As String
            ' The Integer is boxed into the argument array and serialized as an integer element
            ' named referralID.
            Dim results() As Object = Me.Invoke("getDOMReferralImages", New Object() {referralID})
            ' The images come back as a single String, so any structure inside it has to be parsed
            ' by the caller.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub getDOMReferralImagesAsync(ByVal referralID As Integer)
            Me.getDOMReferralImagesAsync(referralID, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub getDOMReferralImagesAsync(ByVal referralID As Integer, ByVal userState As Object)
            If (Me.getDOMReferralImagesOperationCompleted Is Nothing) Then
                Me.getDOMReferralImagesOperationCompleted = AddressOf Me.OngetDOMReferralImagesOperationCompleted
            End If
            ' The boxed referralID is captured in the argument array at call time. Changing the
            ' caller's variable afterwards does not affect the request.
            Me.InvokeAsync("getDOMReferralImages", New Object() {referralID}, Me.getDOMReferralImagesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetDOMReferralImagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.getDOMReferralImagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getDOMReferralImagesCompleted(Me, New getDOMReferralImagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/CommitDocCSToolState", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CommitDocCSToolState(ByVal request As CommitDocToolStateRequest) As Boolean
            ' Sends a CommitDocToolStateRequest to the CommitDocCSToolState operation. The request
            ' type name differs from the operation name, and the message uses the type bound here.
            Dim results() As Object = Me.Invoke("CommitDocCSToolState", New Object() {request})
            ' The Boolean the server returns is the only success indicator this wrapper provides.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CommitDocCSToolStateAsync(ByVal request As CommitDocToolStateRequest)
            Me.CommitDocCSToolStateAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CommitDocCSToolStateAsync(ByVal request As CommitDocToolStateRequest, ByVal userState As Object)
            If (Me.CommitDocCSToolStateOperationCompleted Is Nothing) Then
                Me.CommitDocCSToolStateOperationCompleted = AddressOf Me.OnCommitDocCSToolStateOperationCompleted
            End If
            Me.InvokeAsync("CommitDocCSToolState", New Object() {request}, Me.CommitDocCSToolStateOperationCompleted, userState)
        End Sub
        
        Private Sub OnCommitDocCSToolStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.CommitDocCSToolStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean result is passed inside the Results array to
                ' CommitDocCSToolStateCompletedEventArgs.
                RaiseEvent CommitDocCSToolStateCompleted(Me, New CommitDocCSToolStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetDocCSToolState", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetDocCSToolState(ByVal request As GetDocCSToolStateRequest) As String
            ' Reads the stored state as a String. Any structure inside it is left for the caller
            ' to interpret.
            Dim results() As Object = Me.Invoke("GetDocCSToolState", New Object() {request})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetDocCSToolStateAsync(ByVal request As GetDocCSToolStateRequest)
            Me.GetDocCSToolStateAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetDocCSToolStateAsync(ByVal request As GetDocCSToolStateRequest, ByVal userState As Object)
            If (Me.GetDocCSToolStateOperationCompleted Is Nothing) Then
                Me.GetDocCSToolStateOperationCompleted = AddressOf Me.OnGetDocCSToolStateOperationCompleted
            End If
            ' Mirrors the blocking read but reports the string through GetDocCSToolStateCompleted.
            Me.InvokeAsync("GetDocCSToolState", New Object() {request}, Me.GetDocCSToolStateOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetDocCSToolStateOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetDocCSToolStateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetDocCSToolStateCompleted(Me, New GetDocCSToolStateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetVital_ComServer", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetVital_ComServer() As String
            ' New Object(-1) {} declares an upper bound of -1, which gives a zero-length array.
            ' The operation is sent as an empty wrapper element with no parameters.
            Dim results() As Object = Me.Invoke("GetVital_ComServer", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetVital_ComServerAsync()
            Me.GetVital_ComServerAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetVital_ComServerAsync(ByVal userState As Object)
            If (Me.GetVital_ComServerOperationCompleted Is Nothing) Then
                Me.GetVital_ComServerOperationCompleted = AddressOf Me.OnGetVital_ComServerOperationCompleted
            End If
            ' The empty argument array must still be supplied, because InvokeAsync always expects
            ' a parameter array, even for an operation with no inputs.
            Me.InvokeAsync("GetVital_ComServer", New Object(-1) {}, Me.GetVital_ComServerOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetVital_ComServerOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetVital_ComServerCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetVital_ComServerCompleted(Me, New GetVital_ComServerCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetUserDefaultSite", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserDefaultSite() As DefaultSiteInfo
            ' Takes no arguments, so the server has to work out whose default site to return from
            ' something other than the message body.
            Dim results() As Object = Me.Invoke("GetUserDefaultSite", New Object(-1) {})
            ' The reply is deserialized into a DefaultSiteInfo object and cast in one step.
            Return CType(results(0),DefaultSiteInfo)
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserDefaultSiteAsync()
            Me.GetUserDefaultSiteAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserDefaultSiteAsync(ByVal userState As Object)
            If (Me.GetUserDefaultSiteOperationCompleted Is Nothing) Then
                Me.GetUserDefaultSiteOperationCompleted = AddressOf Me.OnGetUserDefaultSiteOperationCompleted
            End If
            ' Like the other parameterless operations, this sends an empty argument array and only
            ' the operation name varies.
            Me.InvokeAsync("GetUserDefaultSite", New Object(-1) {}, Me.GetUserDefaultSiteOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserDefaultSiteOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserDefaultSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserDefaultSiteCompleted(Me, New GetUserDefaultSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/GetUserSites", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetUserSites() As String()
            ' The sites come back as a String array taken from the first result element.
            Dim results() As Object = Me.Invoke("GetUserSites", New Object(-1) {})
            Return CType(results(0),String())
        End Function
        
        '''<remarks/>
        Public Overloads Sub GetUserSitesAsync()
            Me.GetUserSitesAsync(Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub GetUserSitesAsync(ByVal userState As Object)
            If (Me.GetUserSitesOperationCompleted Is Nothing) Then
                Me.GetUserSitesOperationCompleted = AddressOf Me.OnGetUserSitesOperationCompleted
            End If
            ' Completion arrives through GetUserSitesCompleted, whose typed arguments carry the
            ' String array.
            Me.InvokeAsync("GetUserSites", New Object(-1) {}, Me.GetUserSitesOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetUserSitesOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetUserSitesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetUserSitesCompleted(Me, New GetUserSitesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://webservice.example/SetCorvid19Tested", RequestNamespace:="http://webservice.example/", ResponseNamespace:="http://webservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetCorvid19Tested(ByVal request As SetCorvid19TestedRequest) As Boolean
            ' Sends one request object and returns the server's Boolean reply. A fault is thrown
            ' instead of returning False.
            Dim results() As Object = Me.Invoke("SetCorvid19Tested", New Object() {request})
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SetCorvid19TestedAsync(ByVal request As SetCorvid19TestedRequest)
            ' Forwards with no user state, so overlapping calls cannot be told apart in the
            ' handler.
            Me.SetCorvid19TestedAsync(request, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SetCorvid19TestedAsync(ByVal request As SetCorvid19TestedRequest, ByVal userState As Object)
            If (Me.SetCorvid19TestedOperationCompleted Is Nothing) Then
                Me.SetCorvid19TestedOperationCompleted = AddressOf Me.OnSetCorvid19TestedOperationCompleted
            End If
            ' Starts the operation with the lazily cached callback. The result reaches callers
            ' only through that callback, never as a return value.
            Me.InvokeAsync("SetCorvid19Tested", New Object() {request}, Me.SetCorvid19TestedOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

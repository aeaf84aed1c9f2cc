Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ValbeFen
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UnassignPublicFromReferralCompletedEventHandler(ByVal sender As Object, ByVal e As UnassignPublicFromReferralCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UnassignPublicFromReferralCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's results as passed; Result reads element 0, so the array needs at least
        ''' one element when neither an error nor a cancellation is reported.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly builds one; the exception, cancellation flag and
        ''' user state go to the base class, and only results stays here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' AsyncCompletedEventArgs keeps these as Error, Cancelled and UserState, which
            ' RaiseExceptionIfNecessary checks before Result returns anything.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws a TargetInvocationException wrapping Error when one was passed, otherwise
                ' an InvalidOperationException when cancelled; only when neither holds does the
                ' cast below run.
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off lets CType convert the element: Nothing gives False, the
                ' string "True" gives True, 0 gives False and 5 gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UnMarkReferralReadyCompletedEventHandler(ByVal sender As Object, ByVal e As UnMarkReferralReadyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UnMarkReferralReadyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept by reference, not copied, so a change the caller makes to its array after
        ''' construction shows through Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built with the results array, the failure or Nothing, the cancellation flag and the
        ''' caller's state token, in that order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' When both an error and a cancellation are passed, Error is checked first, so the
                ' caller gets the TargetInvocationException and not the InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' A results array of Nothing raises NullReferenceException here and an empty one
                ' IndexOutOfRangeException, both only after the checks above have passed.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub AddNewSpecialtyCompletedEventHandler(ByVal sender As Object, ByVal e As AddNewSpecialtyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AddNewSpecialtyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result reads only element 0; any further elements in the array are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState comes back unchanged through UserState, so a handler can tell apart several
        ''' AddNewSpecialty calls that overlap.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A handler that tests Error and Cancelled itself before reading Result avoids
                ' this throw.
                Me.RaiseExceptionIfNecessary
                ' The checks and the conversion run again on each read of Result; reading twice
                ' gives the same Boolean while the array is unchanged.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub TogglePatientLockCompletedEventHandler(ByVal sender As Object, ByVal e As TogglePatientLockCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TogglePatientLockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the lock outcome; the array is stored exactly as passed.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A cancelled call may pass results of Nothing: Result then still throws the cancellation
        ''' error, because the check comes before the index.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ToggleLockReturn
            Get
                ' Checking first keeps a failed call's missing results from showing up as a
                ' NullReferenceException in place of the real error.
                Me.RaiseExceptionIfNecessary
                ' Converted to ToggleLockReturn, the same type that
                ' ToggleReferralLockCompletedEventArgs.Result returns.
                Return CType(Me.results(0),ToggleLockReturn)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ToggleReferralLockCompletedEventHandler(ByVal sender As Object, ByVal e As ToggleReferralLockCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ToggleReferralLockCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array the constructor receives; only its first element matters to Result.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' exception is Nothing on success; any other value makes Result throw, whatever results
        ''' holds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ToggleLockReturn
            Get
                ' With cancelled True and exception Nothing this throws InvalidOperationException,
                ' so a cancelled ToggleReferralLock call yields no ToggleLockReturn.
                Me.RaiseExceptionIfNecessary
                ' Same conversion as in TogglePatientLockCompletedEventArgs; the two classes
                ' differ only in name.
                Return CType(Me.results(0),ToggleLockReturn)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ToggleReferralReadyCompletedEventHandler(ByVal sender As Object, ByVal e As ToggleReferralReadyCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ToggleReferralReadyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' A results array whose first element is Nothing is accepted: Result turns it into False.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor takes exception, cancelled and userState; results is the only value
        ''' this class adds.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Error takes precedence over Cancelled: passing both gives a
                ' TargetInvocationException whose InnerException is the passed exception.
                Me.RaiseExceptionIfNecessary
                ' Worked cases: results {"False"} gives False, results {1} gives True, and results
                ' {} throws IndexOutOfRangeException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ForceReferralCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As ForceReferralCompleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ForceReferralCompleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private, so handlers reach the outcome only through Result and its checks.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend keeps construction inside this assembly; a handler elsewhere receives one but
        ''' cannot build one.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A handler that reads Result without first testing Error gets the wrapped
                ' exception thrown in its own code.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is read anew on each call, so if the array's owner changes that
                ' element, Result changes with it.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ToggleReferralCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As ToggleReferralCompleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ToggleReferralCompleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The array may carry more than one value, but Result looks only at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' UserState later returns exactly the object passed as userState, Nothing included.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' On success, with exception Nothing and cancelled False, this returns without
                ' effect and the conversion below gives the value.
                Me.RaiseExceptionIfNecessary
                ' A Boolean element is returned as is; a Double 0.0 converts to False and -1.0 to
                ' True under Option Strict Off.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ToggleConsultationCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As ToggleConsultationCompleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ToggleConsultationCompleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Field and parameter share the name results; Me.results in the constructor is what picks
        ''' the field.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The language requires this base-constructor call to come first in the constructor.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancelled is checked only after Error, so a cancelled call that also reports an
                ' error surfaces as that error.
                Me.RaiseExceptionIfNecessary
                ' Conversion is late bound under Option Strict Off; an element such as a Date,
                ' which has no Boolean conversion, throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ToggleShareActiveCompletedEventHandler(ByVal sender As Object, ByVal e As ToggleShareActiveCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ToggleShareActiveCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored as given; its length and element type are tested only implicitly, when Result
        ''' indexes and converts element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception, cancelled and userState pass straight to AsyncCompletedEventArgs, whose
            ' Error, Cancelled and UserState read them back.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' If either check throws, element 0 is never touched, so on those paths the array
                ' may hold anything, or be Nothing.
                Me.RaiseExceptionIfNecessary
                ' Results {True} gives True and {Nothing} gives False, the same as an explicit
                ' False, so Result alone can't tell the two apart.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub testingCompletedEventHandler(ByVal sender As Object, ByVal e As testingCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class testingCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Result needs element 0 to hold an Image or Nothing to succeed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are kept by the base class and decide, before the image is
            ' looked at, whether Result throws.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Image
            Get
                ' Throws before the cast when the call failed or was cancelled, so a Nothing image
                ' from Result means the call succeeded with Nothing in element 0.
                Me.RaiseExceptionIfNecessary
                ' A plain reference cast: an Image element comes back as the same object, Nothing
                ' comes back as Nothing, and any other type throws InvalidCastException.
                Return CType(Me.results(0),Image)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub DeleteShareCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteShareCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteShareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One array per completion; Result converts its first element to Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' With exception Nothing, passing cancelled True here makes each read of Result throw
            ' InvalidOperationException, whatever results holds.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off the string "false", in any letter case, gives False,
                ' while text such as "yes" throws InvalidCastException.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub DeleteMyShareCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteMyShareCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteMyShareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Shared by reference with whatever built this object; Result reads through to that array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values; this class holds only the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' The TargetInvocationException keeps the original failure as its InnerException,
                ' which is where a handler finds the real cause.
                Me.RaiseExceptionIfNecessary
                ' Text that is not True or False is parsed as a number, so the string "0" converts
                ' to False and "1" to True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub deleteObjCompletedEventHandler(ByVal sender As Object, ByVal e As deleteObjCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class deleteObjCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The deleteObj outcome sits in element 0; other indices are not consulted.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base values stay as passed, since AsyncCompletedEventArgs exposes them
            ' only as read-only properties.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A successful call passes through silently; a failed one stops Result here before
                ' element 0 is read.
                Me.RaiseExceptionIfNecessary
                ' Converted afresh on each read; the stored element keeps its own type, so a
                ' string "True" stays a string inside the array.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UnQuarantineObjCompletedEventHandler(ByVal sender As Object, ByVal e As UnQuarantineObjCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UnQuarantineObjCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' An array field, not a Boolean: conversion to Boolean happens only when Result is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array itself is kept, so Result and the caller see the same elements.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancellation without an error turns a read of Result into
                ' InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Example: results {-1} gives True, since any nonzero number converts to True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub moveObjCompletedEventHandler(ByVal sender As Object, ByVal e As moveObjCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class moveObjCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the value Result converts; an array of length 0 makes Result throw after
        ''' the checks.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' userState may be Nothing; UserState then reads Nothing, with no effect on Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Result's value is only as good as these checks: it is returned solely when Error
                ' is Nothing and Cancelled is False.
                Me.RaiseExceptionIfNecessary
                ' An element holding the Boolean False and one holding Nothing both come back as
                ' False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub copyObjCompletedEventHandler(ByVal sender As Object, ByVal e As copyObjCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class copyObjCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored without inspection; a wrong element type is found only when Result converts it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor: the object is complete once built, since results is set only here in
        ''' the code shown.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws TargetInvocationException for a reported error first, and
                ' InvalidOperationException for a cancellation second.
                Me.RaiseExceptionIfNecessary
                ' Example: results {"True"} gives True; results {New Object()} throws
                ' InvalidCastException, having no Boolean conversion.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub registerDashGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub updateConnectionMetaDataCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub registerFormGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetSpecialitiesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSpecialitiesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSpecialitiesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 should hold a GetSpecialtiesResponse, which Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState come from these three arguments through the base
            ' class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetSpecialtiesResponse
            Get
                ' A failed or cancelled call never reaches the cast, so Result returns only on
                ' success.
                Me.RaiseExceptionIfNecessary
                ' A reference cast: the same response object comes back, Nothing stays Nothing,
                ' and an object of another class throws InvalidCastException.
                Return CType(Me.results(0),GetSpecialtiesResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SyncPatientsDownCompletedEventHandler(ByVal sender As Object, ByVal e As SyncPatientsDownCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SyncPatientsDownCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The response sits in element 0; the array is stored as passed and not copied.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor only stores values; nothing about the call is checked until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SyncPatientsDownClassResponse
            Get
                ' Each read of Result repeats this check, so a handler that reads it twice after a
                ' failure gets the exception twice.
                Me.RaiseExceptionIfNecessary
                ' Returns the same SyncPatientsDownClassResponse object on each read; changes a
                ' handler makes to it are seen by later reads.
                Return CType(Me.results(0),SyncPatientsDownClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub updateSOMobileAppCompletedEventHandler(ByVal sender As Object, ByVal e As updateSOMobileAppCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class updateSOMobileAppCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the updateSOMobileApp outcome in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is handed back unchanged as UserState for matching this completion to its
            ' call.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AndroidAuthClassResponse
            Get
                ' Nothing in Error and False in Cancelled are both needed for Result to reach the
                ' cast.
                Me.RaiseExceptionIfNecessary
                ' Cast to AndroidAuthClassResponse, the same type
                ' AndroidAuthCompletedEventArgs.Result gives; a Nothing element comes back as
                ' Nothing.
                Return CType(Me.results(0),AndroidAuthClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub AndroidAuthCompletedEventHandler(ByVal sender As Object, ByVal e As AndroidAuthCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AndroidAuthCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only element 0 is read, as an AndroidAuthClassResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base constructor first, then the results array, so the base state is in place before
            ' this class's own field is set.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AndroidAuthClassResponse
            Get
                ' A handler can read Error directly to see the failure without the
                ' TargetInvocationException wrapper this throws.
                Me.RaiseExceptionIfNecessary
                ' Same cast as updateSOMobileAppCompletedEventArgs.Result; an element of another
                ' class throws InvalidCastException.
                Return CType(Me.results(0),AndroidAuthClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub setAuthCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetPatientTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetPatientTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPatientTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The tree response sits in element 0 of this array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array reference is kept, so the tree response read later is the one in this
            ' array at that time.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As JSTreeClassResponse
            Get
                ' On failure the exception thrown here carries the original one inside; on
                ' cancellation it carries none.
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 is returned as Nothing, so a handler must check before
                ' using the tree.
                Return CType(Me.results(0),JSTreeClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetSpecialtyTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetSpecialtyTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSpecialtyTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the specialty tree response in element 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built once per completed GetSpecialtyTree call; results, error and cancellation describe
        ''' that one call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetSpecialtyTreeClassResponse
            Get
                ' Stops Result for failed or cancelled calls before the array is indexed.
                Me.RaiseExceptionIfNecessary
                ' The same GetSpecialtyTreeClassResponse object is returned on each read, not a
                ' copy.
                Return CType(Me.results(0),GetSpecialtyTreeClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetSpecialistTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetSpecialistTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSpecialistTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a GetUsersClassResponse, the same result type as the two user-tree
        ''' classes below.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception Nothing and cancelled False mark a successful call for Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetUsersClassResponse
            Get
                ' Both checks come from AsyncCompletedEventArgs; this class adds none of its own.
                Me.RaiseExceptionIfNecessary
                ' Cast to GetUsersClassResponse; an element of another class throws
                ' InvalidCastException.
                Return CType(Me.results(0),GetUsersClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetUsersTreeByCurrentUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetUsersTreeByCurrentUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUsersTreeByCurrentUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored exactly as passed; Result indexes it later.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' A cancelled call may carry results of Nothing, which Result never indexes because
            ' the cancellation check throws first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetUsersClassResponse
            Get
                ' Reading Result inside a handler without checking Error rethrows the failure
                ' there.
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 comes back as Nothing rather than an empty response.
                Return CType(Me.results(0),GetUsersClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetUsersTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetUsersTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUsersTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' First element is the GetUsersClassResponse Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base class receives the failure, cancellation flag and state token before the array
            ' is stored.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetUsersClassResponse
            Get
                ' Order of checks: Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored object itself; a handler that edits it changes what later
                ' reads of Result see.
                Return CType(Me.results(0),GetUsersClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetAllCommunityFilesCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllCommunityFilesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllCommunityFilesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a GetAllClassResponse, the result type shared with
        ''' GetPatientsAndUsersTree, GetGroupsTree and GetAll here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments are kept by AsyncCompletedEventArgs; this class adds only
            ' results.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAllClassResponse
            Get
                ' Throws InvalidOperationException for a cancelled call whose exception is
                ' Nothing.
                Me.RaiseExceptionIfNecessary
                ' Cast to GetAllClassResponse; Nothing passes through unchanged.
                Return CType(Me.results(0),GetAllClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetPatientsAndUsersTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetPatientsAndUsersTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetPatientsAndUsersTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array passed at construction; only index 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is returned by UserState exactly as given, so handlers can match this
            ' completion to its request.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAllClassResponse
            Get
                ' A failed call's Result throws TargetInvocationException, whose InnerException is
                ' the exception passed here.
                Me.RaiseExceptionIfNecessary
                ' A results array of Nothing, on a call reported as successful, throws
                ' NullReferenceException at this index.
                Return CType(Me.results(0),GetAllClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetGroupsTreeCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupsTreeCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetGroupsTreeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is read as a GetAllClassResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Nothing is validated here; a mismatch between results and the success flags surfaces
            ' only when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAllClassResponse
            Get
                ' Result is reachable only when the call neither failed nor was cancelled.
                Me.RaiseExceptionIfNecessary
                ' An empty results array on a successful call throws IndexOutOfRangeException
                ' here.
                Return CType(Me.results(0),GetAllClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetGroupListCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetGroupListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the GoupAndSiteInfo that Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor keeps exception, cancelled and userState for the checks in
            ' Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GoupAndSiteInfo
            Get
                ' Error takes precedence: a call both failed and cancelled reports the failure.
                Me.RaiseExceptionIfNecessary
                ' Reference cast to GoupAndSiteInfo, the type name as it stands; another class in
                ' element 0 throws InvalidCastException.
                Return CType(Me.results(0),GoupAndSiteInfo)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetGroupCompletedEventHandler(ByVal sender As Object, ByVal e As GetGroupCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetGroupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the GetGroup response in its first element.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Arguments go to the base class unchanged and in the order exception, cancelled,
            ' userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetGroupResponse
            Get
                ' Without an error or cancellation this returns and the cast runs.
                Me.RaiseExceptionIfNecessary
                ' Returns the same GetGroupResponse object on each read; Nothing stays Nothing.
                Return CType(Me.results(0),GetGroupResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub DeleteGroupCompletedEventHandler(ByVal sender As Object, ByVal e As DeleteGroupCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeleteGroupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The DeleteGroup outcome is element 0, converted to Boolean by Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' cancelled True with exception Nothing makes Result throw InvalidOperationException.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' These checks keep a failed delete from reading back as False.
                Me.RaiseExceptionIfNecessary
                ' An Integer 0 in element 0 gives False and 1 gives True under Option Strict Off.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SaveGroupCompletedEventHandler(ByVal sender As Object, ByVal e As SaveGroupCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SaveGroupCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the SaveGroup outcome.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The error, if any, is kept as Error and wrapped when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws for failure or cancellation; otherwise returns with no effect.
                Me.RaiseExceptionIfNecessary
                ' A string "True" or "true" gives True; an empty string throws
                ' InvalidCastException, as it is neither a Boolean nor a number.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetAllCompletedEventHandler(ByVal sender As Object, ByVal e As GetAllCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAllCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The GetAll response is stored in element 0 of this array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure, cancellation and state token pass to the base class for Result's checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAllClassResponse
            Get
                ' Reading Result after a failed call throws here instead of returning Nothing.
                Me.RaiseExceptionIfNecessary
                ' Cast to GetAllClassResponse, the result type
                ' GetAllCommunityFilesCompletedEventArgs also uses.
                Return CType(Me.results(0),GetAllClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetSitesCompletedEventHandler(ByVal sender As Object, ByVal e As GetSitesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the GetSitesClassResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the three values; they are read back through Error, Cancelled
            ' and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetSitesClassResponse
            Get
                ' Success is required: Error Nothing and Cancelled False.
                Me.RaiseExceptionIfNecessary
                ' The same response object comes back on each read, or Nothing if element 0 is
                ' Nothing.
                Return CType(Me.results(0),GetSitesClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ClaimShareCompletedEventHandler(ByVal sender As Object, ByVal e As ClaimShareCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ClaimShareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the ClaimShare response in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ClaimShareClassResponse
            Get
                ' A cancelled claim reports InvalidOperationException from Result, not a response.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; an element of another class throws InvalidCastException.
                Return CType(Me.results(0),ClaimShareClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub CreateShareCompletedEventHandler(ByVal sender As Object, ByVal e As CreateShareCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CreateShareCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is read as a String by Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base constructor first, as the language requires of a MyBase.New call.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Result throws for a failed or cancelled CreateShare call, before the element is
                ' converted.
                Me.RaiseExceptionIfNecessary
                ' Under Option Strict Off: Nothing stays Nothing, the Integer 7 becomes "7" and
                ' the Boolean True becomes "True".
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetAssignedReferralCountCompletedEventHandler(ByVal sender As Object, ByVal e As GetAssignedReferralCountCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetAssignedReferralCountCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The referral count response sits in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception, cancelled and userState are stored by AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetAssignedReferralCountClassResponse
            Get
                ' Throws TargetInvocationException, with the passed exception inside, when the
                ' call failed.
                Me.RaiseExceptionIfNecessary
                ' Cast to GetAssignedReferralCountClassResponse; a Nothing element is returned as
                ' Nothing, not as a zero count.
                Return CType(Me.results(0),GetAssignedReferralCountClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetObjectContentsCompletedEventHandler(ByVal sender As Object, ByVal e As GetObjectContentsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetObjectContentsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the GetObjectContentsClassResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The array reference is kept; Result reads through it on each access.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetObjectContentsClassResponse
            Get
                ' Stops here for failed or cancelled calls, before element 0 is read.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored response object itself, not a copy.
                Return CType(Me.results(0),GetObjectContentsClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub TogglePublicPrivateCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getReviewBarCompletedEventHandler(ByVal sender As Object, ByVal e As getReviewBarCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getReviewBarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation go to the base class; the text stays in the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws here, so a Nothing string from Result means success with
                ' Nothing in element 0.
                Me.RaiseExceptionIfNecessary
                ' A String element comes back as the same string; a number such as 12 is converted
                ' to "12".
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetCurrentUserCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCurrentUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The current-user response is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is handed back as UserState for matching the completion to its request.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetCurrentUserClassResponse
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Cast to GetCurrentUserClassResponse; another class in element 0 throws
                ' InvalidCastException.
                Return CType(Me.results(0),GetCurrentUserClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getUserIDbyUsernameCompletedEventHandler(ByVal sender As Object, ByVal e As getUserIDbyUsernameCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getUserIDbyUsernameCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the id that Result converts to Integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception and cancelled decide whether Result may read the id at all.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A failed lookup throws here, so it can't be mistaken for the id 0 the conversion
                ' gives for Nothing.
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off conversion: Nothing gives 0, the string "42" gives 42, and a
                ' Double rounds to even, 2.5 to 2 and 3.5 to 4.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getSitesCountInfoCompletedEventHandler(ByVal sender As Object, ByVal e As getSitesCountInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSitesCountInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the site count response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base values are stored for the checks Result makes before reading element 0.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getSitesCountInfoClassResponse
            Get
                ' Error first, then Cancelled; either one stops Result.
                Me.RaiseExceptionIfNecessary
                ' Cast to getSitesCountInfoClassResponse; Nothing comes back as Nothing.
                Return CType(Me.results(0),getSitesCountInfoClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetNewDocumentTypesWOmissionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetNewDocumentTypesWOmissionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetNewDocumentTypesWOmissionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the document type response in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged to AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetNewDocumentTypesClassResponse
            Get
                ' Only a call reported as successful gets past this line.
                Me.RaiseExceptionIfNecessary
                ' Returns the same GetNewDocumentTypesClassResponse object on each read.
                Return CType(Me.results(0),GetNewDocumentTypesClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetObjectInfoCompletedEventHandler(ByVal sender As Object, ByVal e As GetObjectInfoCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetObjectInfoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the object info response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState, Nothing included, comes back as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetObjectInfoClassResponse
            Get
                ' A handler can test Cancelled first to avoid the InvalidOperationException thrown
                ' here.
                Me.RaiseExceptionIfNecessary
                ' Reference cast to GetObjectInfoClassResponse; another class throws
                ' InvalidCastException.
                Return CType(Me.results(0),GetObjectInfoClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SearchForPatientCompletedEventHandler(ByVal sender As Object, ByVal e As SearchForPatientCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SearchForPatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The search response is stored in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception Nothing and cancelled False let Result return the response.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SearchForPatientClassResponse
            Get
                ' A failed search throws here with the original exception as InnerException.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element returns Nothing, distinct from a response that found no match.
                Return CType(Me.results(0),SearchForPatientClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetReviewSessionSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As GetReviewSessionSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetReviewSessionSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the session settings response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps failure, cancellation and state for later checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As GetReviewSessionSettingsClassResponse
            Get
                ' Result throws for failed or cancelled calls before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' The same settings object is returned on each read; edits to it are seen by later
                ' reads.
                Return CType(Me.results(0),GetReviewSessionSettingsClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SetReviewSessionSettingsCompletedEventHandler(ByVal sender As Object, ByVal e As SetReviewSessionSettingsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetReviewSessionSettingsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a WebServiceResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three values go to the base class; only results stays here.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As WebServiceResponse
            Get
                ' Cancellation without an error gives InvalidOperationException here.
                Me.RaiseExceptionIfNecessary
                ' Cast to WebServiceResponse; Nothing passes through as Nothing.
                Return CType(Me.results(0),WebServiceResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub unregisterFormGroupCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SaveAssignedDoctorChangesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub CreateAndSendZoomForPatVisitCompletedEventHandler(ByVal sender As Object, ByVal e As CreateAndSendZoomForPatVisitCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CreateAndSendZoomForPatVisitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the PatVisitInfoResponseClass that Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base constructor first; the array is stored after it.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PatVisitInfoResponseClass
            Get
                ' A failed call throws here, carrying the original exception as InnerException.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; another class in element 0 throws InvalidCastException.
                Return CType(Me.results(0),PatVisitInfoResponseClass)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub sendNotificationsCompletedEventHandler(ByVal sender As Object, ByVal e As sendNotificationsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendNotificationsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The sendNotifications outcome is element 0, converted to Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception, cancelled and userState become Error, Cancelled and UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws before conversion for failed or cancelled calls, so False from Result
                ' always means a reported False or Nothing.
                Me.RaiseExceptionIfNecessary
                ' The string "False" gives False and the Integer 2 gives True under Option Strict
                ' Off.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerGetEventByIDCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerGetEventByIDCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerGetEventByIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an AvailabilityInfo array, so this field is an array holding an array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values; only results stays here.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AvailabilityInfo()
            Get
                ' Stops Result for failed or cancelled calls before the inner array is reached.
                Me.RaiseExceptionIfNecessary
                ' The inner array is returned as stored, not copied, so a handler that changes its
                ' elements changes what later reads return.
                Return CType(Me.results(0),AvailabilityInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerDeleteAppointmentCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerDeleteAppointmentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerDeleteAppointmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the delete-appointment response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is returned unchanged by UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DeleteAppointmentClassResponse
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Cast to DeleteAppointmentClassResponse; Nothing comes back as Nothing.
                Return CType(Me.results(0),DeleteAppointmentClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCreateAppointmentCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCreateAppointmentCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCreateAppointmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the create-appointment response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are kept by the base class for Result's checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CreateAppointmentClassResponse
            Get
                ' A failed create throws here, before the response is read.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored CreateAppointmentClassResponse object itself.
                Return CType(Me.results(0),CreateAppointmentClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCUAvailabalSitesCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCUAvailabalSitesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCUAvailabalSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a SitesInfo array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor receives exception, cancelled and userState unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SitesInfo()
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Array cast: the stored array comes back itself, Nothing as Nothing, and an array
                ' of another element type throws InvalidCastException.
                Return CType(Me.results(0),SitesInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCUAsSpecialistCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCUAsSpecialistCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCUAsSpecialistCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a ResourceInfo array, the result type of the three scheduler classes
        ''' that follow as well.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base values first; then the array is kept.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceInfo()
            Get
                ' Result returns only after a call that neither failed nor was cancelled.
                Me.RaiseExceptionIfNecessary
                ' The ResourceInfo array is returned as stored; an empty array and Nothing are
                ' both possible values.
                Return CType(Me.results(0),ResourceInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerSpecialistsAvailCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerSpecialistsAvailCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerSpecialistsAvailCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the ResourceInfo array Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceInfo()
            Get
                ' A failed call throws TargetInvocationException here.
                Me.RaiseExceptionIfNecessary
                ' Same array object on each read; handlers share any changes they make to it.
                Return CType(Me.results(0),ResourceInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCUAvailabalReferralSpecialistsCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCUAvailabalReferralSpecialistsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCUAvailabalReferralSpecialistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the ResourceInfo array in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments are stored by AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceInfo()
            Get
                ' Error first, then Cancelled; either stops Result.
                Me.RaiseExceptionIfNecessary
                ' Array cast with no copy; Nothing in element 0 returns Nothing.
                Return CType(Me.results(0),ResourceInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCUAvailabalSpecialistsCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCUAvailabalSpecialistsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCUAvailabalSpecialistsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries a ResourceInfo array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation reach Result through the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As ResourceInfo()
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored array reference; another element type throws
                ' InvalidCastException.
                Return CType(Me.results(0),ResourceInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerCUAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerCUAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerCUAvailabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds an AvailabilityInfo array, the result type the two classes below also
        ''' use.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AvailabilityInfo()
            Get
                ' Only a successful call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' The stored array comes back itself, not a copy.
                Return CType(Me.results(0),AvailabilityInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerSUAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerSUAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerSUAvailabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the AvailabilityInfo array in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState, Nothing included, is returned unchanged by UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AvailabilityInfo()
            Get
                ' A failed call throws here with the original exception inside.
                Me.RaiseExceptionIfNecessary
                ' Array cast; Nothing comes back as Nothing.
                Return CType(Me.results(0),AvailabilityInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerSUsAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerSUsAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerSUsAvailabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 carries the AvailabilityInfo array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base constructor first, then the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As AvailabilityInfo()
            Get
                ' Error takes precedence over Cancelled when both are set.
                Me.RaiseExceptionIfNecessary
                ' Same array object on each read of Result.
                Return CType(Me.results(0),AvailabilityInfo())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerDeleteAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerDeleteAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerDeleteAvailabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the delete-availability response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base values are stored for Result's checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DeleteAvailabilityClassResponse
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Cast to DeleteAvailabilityClassResponse; Nothing stays Nothing.
                Return CType(Me.results(0),DeleteAvailabilityClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerAddAvailabilityCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerAddAvailabilityCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerAddAvailabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the value Result converts to Integer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation go to the base class; the value stays in the array.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Integer
            Get
                ' A failed call throws here, so it can't read back as the 0 that Nothing converts
                ' to.
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off conversion: the string "15" gives 15, a Boolean True gives -1,
                ' and a Double 7.5 rounds to even, giving 8.
                Return CType(Me.results(0),Integer)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerSpecialistPatientAccessCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerSpecialistPatientAccessCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerSpecialistPatientAccessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a SpecialistPatients array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor receives exception, cancelled and userState unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As SpecialistPatients()
            Get
                ' Only a call reported as successful gets past this line.
                Me.RaiseExceptionIfNecessary
                ' The stored array is returned itself; another element type throws
                ' InvalidCastException.
                Return CType(Me.results(0),SpecialistPatients())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub schedulerPatientReferralsCompletedEventHandler(ByVal sender As Object, ByVal e As schedulerPatientReferralsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class schedulerPatientReferralsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a PatientReferrals array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As PatientReferrals()
            Get
                ' Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Array cast with no copy; Nothing comes back as Nothing.
                Return CType(Me.results(0),PatientReferrals())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetCategoryAllowOtherCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoryAllowOtherCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCategoryAllowOtherCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values for Result's checks.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws here, before the text is converted.
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing; a Boolean False element becomes "False".
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SetCategoryAllowOtherCompletedEventHandler(ByVal sender As Object, ByVal e As SetCategoryAllowOtherCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetCategoryAllowOtherCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The SetCategoryAllowOther outcome is element 0, converted to Boolean.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception Nothing and cancelled False mark success.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancelled with no error gives InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' A Decimal 0 gives False and 0.5 gives True, since any nonzero number converts to
                ' True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetCategoryCompletedEventHandler(ByVal sender As Object, ByVal e As GetCategoryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCategoryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the CategoriesResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged to AsyncCompletedEventArgs.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As CategoriesResponse
            Get
                ' Only a successful call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' Returns the same CategoriesResponse on each read; Nothing stays Nothing.
                Return CType(Me.results(0),CategoriesResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub removeCategoriesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub saveCategoriesCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub PHAHeightWeightSubmitCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub PHAPregnancyTestSubmitCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub PHAReviewedSubmitCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getDOMReferralImagesCompletedEventHandler(ByVal sender As Object, ByVal e As getDOMReferralImagesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getDOMReferralImagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are stored by the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws TargetInvocationException here.
                Me.RaiseExceptionIfNecessary
                ' A String element comes back unchanged, Nothing included.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub CommitDocCSToolStateCompletedEventHandler(ByVal sender As Object, ByVal e As CommitDocCSToolStateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class CommitDocCSToolStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The CommitDocCSToolState outcome sits in element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back through UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Nothing gives False, the same as a reported False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetDocCSToolStateCompletedEventHandler(ByVal sender As Object, ByVal e As GetDocCSToolStateCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetDocCSToolStateCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the state text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Converted to String; the Integer 3 would become "3".
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetVital_ComServerCompletedEventHandler(ByVal sender As Object, ByVal e As GetVital_ComServerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetVital_ComServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Base constructor first, then the array is stored.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws here with the original exception inside.
                Me.RaiseExceptionIfNecessary
                ' A String element is returned as is; Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetUserDefaultSiteCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserDefaultSiteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUserDefaultSiteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the DefaultSiteInfo.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three values reach Result through the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As DefaultSiteInfo
            Get
                ' Only a call reported as successful reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; another class in element 0 throws InvalidCastException.
                Return CType(Me.results(0),DefaultSiteInfo)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetUserSitesCompletedEventHandler(ByVal sender As Object, ByVal e As GetUserSitesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUserSitesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a String array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is returned unchanged by UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' The stored String array is returned itself, not a copy; Nothing stays Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub SetCorvid19TestedCompletedEventHandler(ByVal sender As Object, ByVal e As SetCorvid19TestedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class SetCorvid19TestedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The SetCorvid19Tested outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps failure, cancellation and state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' The string "TRUE" gives True; letter case does not matter in the conversion.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UserIsAuthenticatedCompletedEventHandler(ByVal sender As Object, ByVal e As UserIsAuthenticatedCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UserIsAuthenticatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the authentication outcome.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' exception Nothing and cancelled False mark success.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed check throws here, so it can't read back as False.
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 gives False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub uploadRemovedCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub addDICOM2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub addDICOMCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub uploadCompleteCompletedEventHandler(ByVal sender As Object, ByVal e As uploadCompleteCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uploadCompleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The uploadComplete outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Converted to Boolean under Option Strict Off; the Integer 1 gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub uploadCompleteNewCompletedEventHandler(ByVal sender As Object, ByVal e As uploadCompleteNewCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class uploadCompleteNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the uploadCompleteNew outcome.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed call throws TargetInvocationException here.
                Me.RaiseExceptionIfNecessary
                ' The string "false" gives False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetUploadCompletedEventHandler(ByVal sender As Object, ByVal e As GetUploadCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetUploadCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the UploadManagerInfo.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As UploadManagerInfo
            Get
                ' Only a successful call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; Nothing comes back as Nothing.
                Return CType(Me.results(0),UploadManagerInfo)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UploadCompleteNew2CompletedEventHandler(ByVal sender As Object, ByVal e As UploadCompleteNew2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UploadCompleteNew2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The UploadCompleteNew2 outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are stored by the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Any nonzero number in element 0 gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getUploadPathCompletedEventHandler(ByVal sender As Object, ByVal e As getUploadPathCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getUploadPathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the path text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed call throws here before the text is read.
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing; a String element comes back unchanged.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UploadFile2CompletedEventHandler(ByVal sender As Object, ByVal e As UploadFile2CompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UploadFile2CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored like the other results arrays, but this class has no Result property to read it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' A handler learns the outcome only from Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values this class exposes.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as passed.
            Me.results = results
        End Sub
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UploadFileCompletedEventHandler(ByVal sender As Object, ByVal e As UploadFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UploadFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Stored like the other results arrays, but this class has no Result property to read it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Handlers learn the outcome only from Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values.
            MyBase.New(exception, cancelled, userState)
            ' The array is kept as passed.
            Me.results = results
        End Sub
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub updatePatientCompletedEventHandler(ByVal sender As Object, ByVal e As updatePatientCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class updatePatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The updatePatient outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Nothing gives False under Option Strict Off.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub XSLTransformCompletedEventHandler(ByVal sender As Object, ByVal e As XSLTransformCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class XSLTransformCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the transformed text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' A failed transform throws here with the original exception inside.
                Me.RaiseExceptionIfNecessary
                ' A String element is returned as is.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub createOEMRReferralCompletedEventHandler(ByVal sender As Object, ByVal e As createOEMRReferralCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class createOEMRReferralCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub accountRecoveryCompletedEventHandler(ByVal sender As Object, ByVal e As accountRecoveryCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class accountRecoveryCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the account recovery response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps exception, cancelled and userState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As accountRecoveryClassResponse
            Get
                ' Only a successful call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; another class in element 0 throws InvalidCastException.
                Return CType(Me.results(0),accountRecoveryClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub matchPatientCompletedEventHandler(ByVal sender As Object, ByVal e As matchPatientCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class matchPatientCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the patient match response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As matchPatientClassResponse
            Get
                ' A failed match throws here before the response is read.
                Me.RaiseExceptionIfNecessary
                ' Returns the stored response object itself; Nothing stays Nothing.
                Return CType(Me.results(0),matchPatientClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub loginUserCompletedEventHandler(ByVal sender As Object, ByVal e As loginUserCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class loginUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the login text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are stored by the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' A String element comes back unchanged; Nothing stays Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub setTokenCompletedEventHandler(ByVal sender As Object, ByVal e As setTokenCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the text Result returns.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' A String element is returned as is.
                Return CType(Me.results(0),String)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getTokenOwnerCompletedEventHandler(ByVal sender As Object, ByVal e As getTokenOwnerCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getTokenOwnerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the token owner response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getTokenOwnerClassResponse
            Get
                ' Only a successful call reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; Nothing comes back as Nothing.
                Return CType(Me.results(0),getTokenOwnerClassResponse)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub AddVitalsCompletedEventHandler(ByVal sender As Object, ByVal e As AddVitalsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AddVitalsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The AddVitals outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed call throws here.
                Me.RaiseExceptionIfNecessary
                ' The Integer 0 gives False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub getPatientVitalsCompletedEventHandler(ByVal sender As Object, ByVal e As getPatientVitalsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getPatientVitalsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a VitalValues array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps failure, cancellation and state.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As VitalValues()
            Get
                ' Error first, then Cancelled.
                Me.RaiseExceptionIfNecessary
                ' The stored array comes back itself, not a copy.
                Return CType(Me.results(0),VitalValues())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub signalRforToggleConsultationCompleteExposedCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub cornerStoneAuditCompletedEventHandler(ByVal sender As Object, ByVal e As cornerStoneAuditCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class cornerStoneAuditCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The cornerStoneAudit outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Nothing gives False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UnassignCUFromReferralCompletedEventHandler(ByVal sender As Object, ByVal e As UnassignCUFromReferralCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UnassignCUFromReferralCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The UnassignCUFromReferral outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' A failed call throws here with the original exception inside.
                Me.RaiseExceptionIfNecessary
                ' The string "True" gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub resetSessionCompletedEventHandler(ByVal sender As Object, ByVal e As resetSessionCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class resetSessionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The resetSession outcome is element 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the three values.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Only a successful call reaches the conversion.
                Me.RaiseExceptionIfNecessary
                ' Any nonzero number gives True.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub isVitalDeviceInUseCompletedEventHandler(ByVal sender As Object, ByVal e As isVitalDeviceInUseCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class isVitalDeviceInUseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds the device-in-use response.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The three base arguments pass unchanged.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As IsVitalDeviceInUseResponseClass
            Get
                ' Error is checked before Cancelled.
                Me.RaiseExceptionIfNecessary
                ' Reference cast; Nothing stays Nothing.
                Return CType(Me.results(0),IsVitalDeviceInUseResponseClass)
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetLanguagesCompletedEventHandler(ByVal sender As Object, ByVal e As GetLanguagesCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetLanguagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a String array, the same result type as GetReligionsCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Failure and cancellation are stored by the base class.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' Cancelled with no error throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' The stored array is returned itself, not a copy.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub GetReligionsCompletedEventHandler(ByVal sender As Object, ByVal e As GetReligionsCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetReligionsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 holds a String array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged as UserState.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String()
            Get
                ' A failed call throws TargetInvocationException here.
                Me.RaiseExceptionIfNecessary
                ' Array cast; Nothing in element 0 returns Nothing.
                Return CType(Me.results(0),String())
            End Get
        End Property
        
    End Class
    
End Namespace

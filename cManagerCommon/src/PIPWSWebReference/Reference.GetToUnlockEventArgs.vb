' Carries the outcome of each asynchronous web-service call in this namespace to its completion
' handler, with one class per response type. Each class derives from AsyncCompletedEventArgs,
' which keeps the error, cancellation flag and caller's user state passed to its constructor,
' while the class itself keeps the raw result array. The typed Result property first calls
' RaiseExceptionIfNecessary, so reading it after a failed or cancelled call throws instead of
' returning data. Only on success does it cast the array's first element to that class's response
' type. Constructors are Friend, and the array field is private, so outside code reads these
' objects only through Result and the inherited members.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getHospitalsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw array of values returned for the call; Result reads only its first
        ''' element, so any further elements are kept but never exposed by this class.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code inside this assembly can build it; the error, cancellation flag and
        ''' user state go to the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stores a reference to the caller's array rather than a copy, so later changes to
            ' that array's elements change what Result returns.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getHospitalsListResponse
            Get
                ' Must run before the cast: it throws when Error is set or Cancelled is True, so a
                ' failed or cancelled call never yields a response object from this property.
                Me.RaiseExceptionIfNecessary
                ' Example: results holding one getHospitalsListResponse, with no error and no
                ' cancellation, returns that object; an element of another type raises
                ' InvalidCastException, and a Nothing element returns Nothing.
                Return CType(Me.results(0),getHospitalsListResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getMyUsersListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same role as in the other classes here: the whole returned array, of which only index 0
        ''' is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Because the base constructor receives the exception, a handler can inspect Error
        ''' directly without touching Result, which would throw in that case.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getMyUsersListResponse
            Get
                ' Reading Result in a completion handler without first checking Error or Cancelled
                ' can raise TargetInvocationException, wrapping the stored error, or
                ' InvalidOperationException for a cancelled call.
                Me.RaiseExceptionIfNecessary
                ' An empty results array makes this index fail with IndexOutOfRangeException, and
                ' a Nothing array with NullReferenceException, both only after the error check has
                ' passed.
                Return CType(Me.results(0),getMyUsersListResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getNotificationsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Nothing here checks results; a Nothing or empty array is accepted and fails only later,
        ''' when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getNotificationsListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' CType from Object to a class type is a reference conversion, so the returned
                ' getNotificationsListResponse is the same instance stored in the array.
                Return CType(Me.results(0),getNotificationsListResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getOrganisationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private, so the typed Result property is the only way for outside code to reach the
        ''' stored value.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getOrganisationResponse
            Get
                ' Throws before any array access, so for a failed call the error surfaces even
                ' when results is Nothing.
                Me.RaiseExceptionIfNecessary
                ' Worked case: Error Nothing, Cancelled False, results(0) a
                ' getOrganisationResponse gives back that response; with Error set an exception is
                ' raised and no cast is attempted.
                Return CType(Me.results(0),getOrganisationResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getPrintableDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through untouched, so a handler can match this completion to the
        ''' call that supplied the same state object.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getPrintableDocumentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Option Strict Off does not soften this explicit CType; an element of the wrong
                ' type still raises InvalidCastException at run time.
                Return CType(Me.results(0),getPrintableDocumentResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getPrintableDocumentsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Construction does no checks of its own; the base class only records the error, flag and
        ''' state for later use.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getPrintableDocumentsListResponse
            Get
                ' Each read of Result repeats this check, so for a failed call the property throws
                ' on every access, not just the first.
                Me.RaiseExceptionIfNecessary
                ' Cast target is getPrintableDocumentsListResponse, distinct from the
                ' single-document response above, so the two classes cannot stand in for each
                ' other.
                Return CType(Me.results(0),getPrintableDocumentsListResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class getSystemProcessVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same parameter shape as every other constructor in this namespace, so handlers for
        ''' different calls can share code written against AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As getSystemProcessVersionResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Result has no setter, so the response can change only through the array given at
                ' construction.
                Return CType(Me.results(0),getSystemProcessVersionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class lockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Assignment follows the base constructor, so Error, Cancelled and UserState are
            ' already set when the array is stored.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As lockClaimResponse
            Get
                ' Cancellation wins over any stored data: with Cancelled True this throws even if
                ' results(0) holds a lockClaimResponse.
                Me.RaiseExceptionIfNecessary
                ' A Nothing element passes the cast and returns Nothing, so a call with no error
                ' can still hand back no lockClaimResponse; callers need their own Nothing check.
                Return CType(Me.results(0),lockClaimResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class reassignToAnotherCMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Exception may be Nothing for a successful call; the base class then reports Error as
        ''' Nothing and RaiseExceptionIfNecessary lets Result proceed.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As reassignToAnotherCMResponse
            Get
                ' Checks happen at read time, not at construction, so an instance built for a
                ' failed call is still valid to pass to a handler.
                Me.RaiseExceptionIfNecessary
                ' Only the first element is typed as reassignToAnotherCMResponse; the array itself
                ' stays typed as Object throughout.
                Return CType(Me.results(0),reassignToAnotherCMResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class rejectClaimToCRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The cancelled flag is stored by the base class; setting it True makes every later Result
        ''' read throw InvalidOperationException.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As rejectClaimToCRResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' With results(0) a rejectClaimToCRResponse and no error, this returns it; with
                ' Cancelled True the line is never reached.
                Return CType(Me.results(0),rejectClaimToCRResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class rejectInterimSettlementPackCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same contract as the constructors above: array first, then exception, flag and user
        ''' state, in that order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As rejectInterimSettlementPackResponse
            Get
                ' Guard placed first so that callers never see partial data from a call that
                ' reported an error.
                Me.RaiseExceptionIfNecessary
                ' Cast target is rejectInterimSettlementPackResponse; a mismatched element type
                ' surfaces here as InvalidCastException.
                Return CType(Me.results(0),rejectInterimSettlementPackResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class removeNotificationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Only this assembly can create these objects, so the array's contents depend entirely on
        ''' the code that raises the completion.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As removeNotificationResponse
            Get
                ' A handler that only needs success or failure can read Error and Cancelled and
                ' skip Result, avoiding this throw.
                Me.RaiseExceptionIfNecessary
                ' Example: an array of length 1 holding Nothing, no error, not cancelled, returns
                ' Nothing rather than a removeNotificationResponse.
                Return CType(Me.results(0),removeNotificationResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class resendRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The array reference is kept as given; a Nothing array is stored as Nothing and only
        ''' fails on the index in Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As resendRejectedClaimResponse
            Get
                ' Throws whenever Error is non-Nothing, even if results also contains a
                ' resendRejectedClaimResponse.
                Me.RaiseExceptionIfNecessary
                ' Returns the first element cast to resendRejectedClaimResponse; the same object
                ' comes back on every read.
                Return CType(Me.results(0),resendRejectedClaimResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class returnToStartOfStage21CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Constructor body does nothing beyond the base call and the array store, so building one
        ''' has no side effects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As returnToStartOfStage21Response
            Get
                ' Guard order matters: without it, a failed call with a Nothing array would
                ' surface as NullReferenceException instead of the stored error.
                Me.RaiseExceptionIfNecessary
                ' Casts to returnToStartOfStage21Response; a successful call with that element
                ' returns it unchanged.
                Return CType(Me.results(0),returnToStartOfStage21Response)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class searchClaimsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Base constructor receives exception, cancelled and userState in that order, matching
        ''' AsyncCompletedEventArgs's own signature.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As searchClaimsResponse
            Get
                ' Throws TargetInvocationException with the stored error as inner exception when
                ' Error is set.
                Me.RaiseExceptionIfNecessary
                ' Returns the searchClaimsResponse at index 0; any later elements in the array are
                ' ignored.
                Return CType(Me.results(0),searchClaimsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class searchCompensatorsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' As elsewhere, no copy of the array is made; the event args and the caller share it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As searchCompensatorsResponse
            Get
                ' A cancelled call throws InvalidOperationException here regardless of what the
                ' array holds.
                Me.RaiseExceptionIfNecessary
                ' Cast target searchCompensatorsResponse differs from the by-insurer-index
                ' response in the next class.
                Return CType(Me.results(0),searchCompensatorsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class searchCompensatorsByInsurerIndexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction contract as the other classes; nothing is checked until Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As searchCompensatorsByInsurerIndexResponse
            Get
                ' Throws first for error or cancellation, before index 0 is touched.
                Me.RaiseExceptionIfNecessary
                ' Returns results(0) as searchCompensatorsByInsurerIndexResponse, or Nothing if
                ' that element is Nothing.
                Return CType(Me.results(0),searchCompensatorsByInsurerIndexResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class sendLiabilityDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' exception may be Nothing and cancelled False for a successful call; only then does
        ''' Result return data.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As sendLiabilityDecisionResponse
            Get
                ' Each access repeats this check; reading Result twice after a failure throws
                ' twice.
                Me.RaiseExceptionIfNecessary
                ' Element of another type than sendLiabilityDecisionResponse raises
                ' InvalidCastException even after a successful call.
                Return CType(Me.results(0),sendLiabilityDecisionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setAdditionalDamagesExistenceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Results, error, flag and state are fixed at construction; no member of this class
        ''' changes them afterwards.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setAdditionalDamagesExistenceResponse
            Get
                ' Guard keeps failed or cancelled completions from returning a
                ' setAdditionalDamagesExistenceResponse.
                Me.RaiseExceptionIfNecessary
                ' First element only; an empty array raises IndexOutOfRangeException at this
                ' index.
                Return CType(Me.results(0),setAdditionalDamagesExistenceResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setInterimPaymentNeededCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Friend visibility limits creation to this assembly, while handlers elsewhere can still
        ''' read the public Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setInterimPaymentNeededResponse
            Get
                ' With Error set, throws TargetInvocationException; with Cancelled True,
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Success path: results(0) cast to setInterimPaymentNeededResponse and returned as
                ' the same instance.
                Return CType(Me.results(0),setInterimPaymentNeededResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setS2SPFAdditionalDamagesDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same parameter order as every constructor in this namespace; the array comes first and
        ''' goes to this class, the rest to the base.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setS2SPFAdditionalDamagesDecisionResponse
            Get
                ' Throws before reading the array, so the stored error takes precedence over any
                ' array problem.
                Me.RaiseExceptionIfNecessary
                ' Returns index 0 as setS2SPFAdditionalDamagesDecisionResponse, or Nothing when
                ' that element is Nothing.
                Return CType(Me.results(0),setS2SPFAdditionalDamagesDecisionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setStage1PaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No validation of results; an empty array is accepted here and fails only when Result is
        ''' read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setStage1PaymentResponse
            Get
                ' Guard must stay ahead of the cast so that cancelled calls do not expose stored
                ' data.
                Me.RaiseExceptionIfNecessary
                ' Cast target setStage1PaymentResponse differs from the Stage21 payment response
                ' in the next class.
                Return CType(Me.results(0),setStage1PaymentResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setStage21PaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the caller's array by reference; the base class keeps error, flag and state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setStage21PaymentResponse
            Get
                ' Throws on error or cancellation, on every read of Result.
                Me.RaiseExceptionIfNecessary
                ' Returns results(0) as setStage21PaymentResponse; a wrong element type raises
                ' InvalidCastException.
                Return CType(Me.results(0),setStage21PaymentResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setStage2SPFAgreementDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Construction records the outcome without acting on it; any exception surfaces only when
        ''' Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setStage2SPFAgreementDecisionResponse
            Get
                ' Failed call: throws with the stored error as inner exception, so the original
                ' cause stays reachable.
                Me.RaiseExceptionIfNecessary
                ' Success path returns the first element as setStage2SPFAgreementDecisionResponse.
                Return CType(Me.results(0),setStage2SPFAgreementDecisionResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setStage2SPFCounterOfferNeededCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Same construction contract as the preceding classes; the array is not checked for length
        ''' or contents.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As setStage2SPFCounterOfferNeededResponse
            Get
                ' Cancelled True makes this throw InvalidOperationException even when the array
                ' holds a response.
                Me.RaiseExceptionIfNecessary
                ' Index 0 cast to setStage2SPFCounterOfferNeededResponse; a Nothing element comes
                ' back as Nothing.
                Return CType(Me.results(0),setStage2SPFCounterOfferNeededResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class stateFraudCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState come from the base class once this call returns; only the
        ''' array is held here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As stateFraudResponse
            Get
                ' Prevents a stateFraudResponse from being returned for a call that reported an
                ' error.
                Me.RaiseExceptionIfNecessary
                ' Returns the same object stored at index 0; an empty array raises
                ' IndexOutOfRangeException here.
                Return CType(Me.results(0),stateFraudResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class unlockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Last class in the namespace, built exactly like the others: base call first, then the
        ''' array store.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As unlockClaimResponse
            Get
                ' Throws on error or cancellation before the array is read, as in every Result
                ' property in this namespace.
                Me.RaiseExceptionIfNecessary
                ' Example: results holding one unlockClaimResponse, no error, not cancelled,
                ' returns it; an element of another type raises InvalidCastException.
                Return CType(Me.results(0),unlockClaimResponse)
            End Get
        End Property
    End Class
End Namespace

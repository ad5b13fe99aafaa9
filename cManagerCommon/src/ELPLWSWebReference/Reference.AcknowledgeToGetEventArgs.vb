' Carry the outcome of asynchronous web service operations to completion handlers, one class per
' operation, each returning that operation's own response type. Every class follows the same path.
' A Friend constructor takes the raw results array with the error, cancel flag and caller state,
' hands the last three to AsyncCompletedEventArgs, and keeps the array. Its Result property first
' calls RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of returning data,
' and only then converts the first array element to the response type. The classes share no state,
' and handlers should test Error and Cancelled before reading Result.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, and DesignerCategory code
    ''' makes the class open in the code editor instead of a designer surface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array passed to the constructor by reference; Result reads only index 0, so
        ''' any further elements are ignored.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend scope means only code in this assembly can create these arguments; handlers
        ''' elsewhere just receive and read them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores these three values and exposes them as Error, Cancelled and
            ' UserState, which Result relies on through RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeClaimResponse
            Get
                ' Throws a TargetInvocationException wrapping Error when the call failed, or an
                ' InvalidOperationException when it was cancelled, before the array is touched.
                Me.RaiseExceptionIfNecessary
                ' Worked case: results holds one acknowledgeClaimResponse, Error is Nothing and
                ' Cancelled is False, so the guard passes and that element is converted and
                ' returned.
                Return CType(Me.results(0),acknowledgeClaimResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeDeniedLiabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same single-slot contract: element 0 must be convertible to
        ''' acknowledgeDeniedLiabilityResponse for Result to succeed.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result on a cancelled call throws rather than returning anything, so handlers
        ''' should check Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeDeniedLiabilityResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Slot 0 is typed Object, so this runtime conversion is the only point where its
                ' type is checked.
                Return CType(Me.results(0),acknowledgeDeniedLiabilityResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeExitProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the array without copying it, so later changes to that array by whoever built it
        ''' would show through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeExitProcessResponse
            Get
                ' The guard runs first so that a failed call surfaces its own exception rather
                ' than an IndexOutOfRangeException from an empty array.
                Me.RaiseExceptionIfNecessary
                ' An object of any incompatible type in slot 0 raises InvalidCastException here.
                Return CType(Me.results(0),acknowledgeExitProcessResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeFraudStatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Nothing writes this field after construction, so the instance is effectively read-only
        ''' once built.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeFraudStatedResponse
            Get
                ' With exception set to a fault and results Nothing, this line throws, and the
                ' Nothing array is never indexed.
                Me.RaiseExceptionIfNecessary
                ' Index 0 is the only slot read; a results array of length zero would fail here
                ' with IndexOutOfRangeException.
                Return CType(Me.results(0),acknowledgeFraudStatedResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState is passed through untouched so a handler can match this completion to the call
        ''' that started it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeInterimPaymentDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' If results itself is Nothing and no error or cancellation was recorded, indexing
                ' throws NullReferenceException.
                Return CType(Me.results(0),acknowledgeInterimPaymentDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' These attributes change debugger and designer behaviour only; they have no effect on what
    ''' Result returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedResponse
            Get
                ' Example: cancelled True and exception Nothing makes this call throw
                ' InvalidOperationException, and the response is never converted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedForChildCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Each instance keeps its own array, and no shared state links this class to the others in
        ''' the namespace.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedForChildResponse
            Get
                ' The check is repeated on every read, so each access to Result on a failed
                ' operation throws again; the failure is not cached.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedForChildResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedWithNegCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Argument order differs from the base constructor: results comes first and is kept here,
        ''' and the remaining three go to MyBase.New.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedWithNegResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The conversion checks at runtime that slot 0 holds something compatible with
                ' acknowledgeLiabilityAdmittedWithNegResponse.
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedWithNegResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Typed as Object so one array shape can carry any response; the typed view is supplied
        ''' only by Result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeLiabilityDecisionTimeoutResponse
            Get
                ' When both exception and cancelled are set, the error is checked first, so the
                ' failure rather than the cancellation is what surfaces.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgePartialPaymentDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' No argument validation is done here; an empty or Nothing array is accepted and only
        ''' fails later when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgePartialPaymentDecisionResponse
            Get
                ' A handler that must not throw should check Error and Cancelled before reading
                ' this property.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgePartialPaymentDecisionResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Element 0 is expected to be an acknowledgeRejectedClaimResponse; elements beyond it are
        ''' never read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeRejectedClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Worked case: results = {r} with r an acknowledgeRejectedClaimResponse, Error
                ' Nothing and Cancelled False; the guard passes and r is returned.
                Return CType(Me.results(0),acknowledgeRejectedClaimResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeRejectedInterimSettlementPackCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The base constructor records the completion state before the array is stored, so both
        ''' are fixed by the time the object is handed out.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeRejectedInterimSettlementPackResponse
            Get
                ' The wrapping exception's InnerException holds the original Error, which is where
                ' a handler finds the service failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeRejectedInterimSettlementPackResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFAgreedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Read only by Result; there is no public accessor to the raw array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeStage2SPFAgreedResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' No data is parsed or rebuilt here; the element is only converted to
                ' acknowledgeStage2SPFAgreedResponse.
                Return CType(Me.results(0),acknowledgeStage2SPFAgreedResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFConfirmationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Internal construction stops code outside the assembly from supplying its own results
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeStage2SPFConfirmationResponse
            Get
                ' Cancelled with no error: this throws InvalidOperationException, so slot 0 is
                ' never converted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFConfirmationResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Uses the same one-element convention as the other classes in this namespace.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeStage2SPFDecisionTimeoutResponse
            Get
                ' A successful completion passes this check silently and falls through to the
                ' conversion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFNotAgreedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' exception is Nothing for success; the base class treats any non-Nothing value as a
        ''' failure.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeStage2SPFNotAgreedResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' If slot 0 holds some other response type from this namespace, the conversion
                ' fails with InvalidCastException instead of adapting it.
                Return CType(Me.results(0),acknowledgeStage2SPFNotAgreedResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFRepudiationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Assigned once in the constructor and never replaced.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As acknowledgeStage2SPFRepudiationResponse
            Get
                ' The guard comes before the index, so an error completion with an empty array
                ' throws the wrapped error, not an index error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFRepudiationResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The object keeps whatever results array it receives; this class never allocates its own.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addAttachmentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts slot 0 to addAttachmentResponse only after the guard has let a clean
                ' completion through.
                Return CType(Me.results(0),addAttachmentResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addCPPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the raw outcome for the addCPPFRequest call; only its first element matters.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addCPPFRequestResponse
            Get
                ' The failure check comes before the conversion, so handlers get the real error
                ' even when results is Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addCPPFRequestResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addCPPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' userState may be Nothing; it is stored as given and plays no part in Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addCPPFResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The runtime type of slot 0 must be convertible to addCPPFResponseResponse, or
                ' this read throws InvalidCastException.
                Return CType(Me.results(0),addCPPFResponseResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Private to this class; two instances share an array only if both were built from the
        ''' same one.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addClaimResponse
            Get
                ' Example: exception set to a timeout error yields a TargetInvocationException
                ' here, with that error as its InnerException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addClaimResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addInterimSPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' In a Visual Basic constructor the base call must come first, so the completion state is
        ''' set before the array is saved.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addInterimSPFRequestResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Any mismatch between the stored object and addInterimSPFRequestResponse shows up
                ' here, not at construction.
                Return CType(Me.results(0),addInterimSPFRequestResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addInterimSPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The Object element type lets the same field shape serve every response class here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addInterimSPFResponseResponse
            Get
                ' A cancelled call without an error throws InvalidOperationException from this
                ' line.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addInterimSPFResponseResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFCounterOfferByCMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Completion data flows in only through this constructor, and nothing afterwards changes
        ''' it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addStage2SPFCounterOfferByCMResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Index 0 is read on every access, so Result always reflects the array's current
                ' first element.
                Return CType(Me.results(0),addStage2SPFCounterOfferByCMResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFCounterOfferByCRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Expected to carry an addStage2SPFCounterOfferByCRResponse at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addStage2SPFCounterOfferByCRResponse
            Get
                ' Handlers that read Result without checking Error get an exception on failed
                ' calls.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addStage2SPFCounterOfferByCRResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' results is kept without checks; its length and element type are only tested when Result
        ''' is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addStage2SPFRequestResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' For results {x, y}, only x is converted and returned; y is ignored.
                Return CType(Me.results(0),addStage2SPFRequestResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Only this class's Result property reads the array.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As addStage2SPFResponseResponse
            Get
                ' Both failure modes stop here; only a clean completion reaches the conversion
                ' below.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addStage2SPFResponseResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class allocateClaimToBranchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The three base arguments define the outcome; results is pure payload and does not affect
        ''' success or failure.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As allocateClaimToBranchResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' A wrong element type gives InvalidCastException when a handler reads this, long
                ' after construction.
                Return CType(Me.results(0),allocateClaimToBranchResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class allocateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Reference to the completion payload, whose index 0 is the allocateUserResponse.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As allocateUserResponse
            Get
                ' Placed before the conversion so that no absent payload is read from a failed
                ' call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),allocateUserResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deallocateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' With Friend access, callers elsewhere see only the public Result and the inherited
        ''' members.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As deallocateUserResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The conversion succeeds only for an object compatible with
                ' deallocateUserResponse; anything else throws.
                Return CType(Me.results(0),deallocateUserResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exitProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same array contract as the other classes: one meaningful element at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As exitProcessResponse
            Get
                ' Throws on error or cancellation, so a handler that wants no exception tests
                ' Error and Cancelled first.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),exitProcessResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exitRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Nothing is copied: the array reference and the base values are stored as given.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As exitRejectedClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: a results array of length 0, with no error or cancellation, throws
                ' IndexOutOfRangeException here.
                Return CType(Me.results(0),exitRejectedClaimResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendInterimPaymentDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Payload for the extendInterimPaymentDecisionTimeout call; only element 0 is used.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As extendInterimPaymentDecisionTimeoutResponse
            Get
                ' Repeated reads re-run the check, so a failed completion throws on each read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),extendInterimPaymentDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendStage2SPFCounterOfferTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' The exception and cancel flag go to the base class, and they decide whether Result may
        ''' be read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As extendStage2SPFCounterOfferTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Each read converts slot 0 afresh; the property keeps no cached result.
                Return CType(Me.results(0),extendStage2SPFCounterOfferTimeoutResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendStage2SPFDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The element type is Object, and Result applies the typed conversion.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As extendStage2SPFDecisionTimeoutResponse
            Get
                ' With Error Nothing and Cancelled False this passes, and the conversion below
                ' runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),extendStage2SPFDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class forceUnlockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Like every constructor here, this stores the results array only after MyBase.New has
        ''' recorded the completion state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As forceUnlockClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts to forceUnlockClaimResponse; a mismatched object raises
                ' InvalidCastException.
                Return CType(Me.results(0),forceUnlockClaimResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the getAttachmentResponse; the other slots are unused.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As getAttachmentResponse
            Get
                ' A failure surfaces as a TargetInvocationException with the original error
                ' inside.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getAttachmentResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAttachmentsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' results is not validated; a Nothing array only fails when Result indexes it.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As getAttachmentsListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Converts slot 0 to getAttachmentsListResponse; no list content is inspected
                ' here.
                Return CType(Me.results(0),getAttachmentsListResponse)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getBranchesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the payload for the getBranchesList call; only its first element is returned.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed accessor for the getBranchesListResponse; it throws rather than returning data
        ''' when the call failed or was cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As getBranchesListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results {b}, with b a getBranchesListResponse and no error, returns b;
                ' with results Nothing and no error, indexing throws NullReferenceException.
                Return CType(Me.results(0),getBranchesListResponse)
            End Get
        End Property
    End Class
    
End Namespace

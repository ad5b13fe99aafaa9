' Wraps the outcome of asynchronous web service operations, with one event-args class per
' operation. Each class pairs the operation's raw results array with the error, cancellation flag
' and caller state held by AsyncCompletedEventArgs. Every class follows the same path: code in the
' same assembly builds it through the Friend constructor once the call finishes, and a completion
' handler then reads the strongly typed Result property. Result first calls
' RaiseExceptionIfNecessary, so a failed or cancelled call throws instead of yielding data. Only
' after that check does it cast element 0 of the stored array to that operation's response type.
' Handlers that want to avoid exceptions should test Error and Cancelled before touching Result.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference

    ''' <summary>
    ''' Completion arguments for acknowledgePartialPaymentDecision. The only data beyond the base
    ''' class state is the results array, and Result exposes its first element as
    ''' acknowledgePartialPaymentDecisionResponse. DebuggerStepThrough makes the debugger step over
    ''' these members, so a breakpoint inside them is needed to stop here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgePartialPaymentDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw return values of the call, kept untyped. Only index 0 is ever read, so any further
        ''' elements are carried but never exposed.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend scope means only code in this assembly can create instances, while handlers
        ''' elsewhere receive them through the public class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor runs first and records the exception, cancellation flag and
            ' user state that RaiseExceptionIfNecessary later inspects.
            MyBase.New(exception, cancelled, userState)
            ' The array reference is stored as given, not copied, so later writes to that same
            ' array by its creator change what Result returns.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgePartialPaymentDecisionResponse
            Get
                ' Throws TargetInvocationException with the call's exception as InnerException
                ' when Error is set, or InvalidOperationException when Cancelled is True. Either
                ' way, the cast below never runs on a failed call.
                Me.RaiseExceptionIfNecessary
                ' CType from Object acts as a cast here: a Nothing element yields Nothing, and an
                ' element of another type throws InvalidCastException. An empty or Nothing array
                ' throws before the cast. Example: with results = {r}, exception Nothing and
                ' cancelled False, Result returns r typed as the response.
                Return CType(Me.results(0),acknowledgePartialPaymentDecisionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the other completion classes, specialised so that Result returns
    ''' acknowledgeRejectedClaimResponse without the handler casting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeRejectedClaimResponse
            Get
                ' Example: built with results = {resp} and exception e, Result throws
                ' TargetInvocationException wrapping e even though resp is present, because this
                ' check runs before any index is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeRejectedClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the outcome of acknowledgeRejectedInterimSettlementPack. The typed Result is usable
    ''' only when the call neither failed nor was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeRejectedInterimSettlementPackCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeRejectedInterimSettlementPackResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' If the stored array is empty, this index throws IndexOutOfRangeException rather
                ' than returning Nothing.
                Return CType(Me.results(0),acknowledgeRejectedInterimSettlementPackResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments whose Result is typed as acknowledgeStage2SPFAgreedResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFAgreedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The exception parameter is Nothing for a successful call. The base class then reports
        ''' Error as Nothing, and Result proceeds to the cast.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeStage2SPFAgreedResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Reading Result repeatedly re-runs the check and the cast each time, because no
                ' value is cached.
                Return CType(Me.results(0),acknowledgeStage2SPFAgreedResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the acknowledgeStage2SPFConfirmation result to completion handlers, and UserState
    ''' lets one handler tell overlapping calls apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFConfirmationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeStage2SPFConfirmationResponse
            Get
                ' A cancelled call with no error throws InvalidOperationException here even if
                ' results holds data, so cancellation hides the payload from Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFConfirmationResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result is exposed as acknowledgeStage2SPFDecisionTimeoutResponse. The event args themselves
    ''' carry no timing logic, only the call outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeStage2SPFDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: with results = {Nothing}, no error and not cancelled, the check passes
                ' and Result returns Nothing, so handlers should test the value before using it.
                Return CType(Me.results(0),acknowledgeStage2SPFDecisionTimeoutResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for acknowledgeStage2SPFNotAgreed, built like the agreed variant but
    ''' typed to its own response class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFNotAgreedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Arguments arrive in the order results, exception, cancelled, userState, and the last
        ''' three are forwarded unchanged to AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeStage2SPFNotAgreedResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFNotAgreedResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Exposes the acknowledgeStage2SPFRepudiation outcome through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeStage2SPFRepudiationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Nothing stops a Nothing array from being stored here. The failure surfaces only when
            ' Result indexes it, as a NullReferenceException after the error check passes.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As acknowledgeStage2SPFRepudiationResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeStage2SPFRepudiationResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for addAttachment. Result gives the typed addAttachmentResponse once
    ''' the call has succeeded.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addAttachmentResponse
            Get
                ' Error takes precedence over Cancelled in this check: when both are set, the
                ' thrown exception is the TargetInvocationException wrapping Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addAttachmentResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the addCPPFRequest outcome. The untyped array is private, so handlers can reach the
    ''' payload only through the checked Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addCPPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addCPPFRequestResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 must be an addCPPFRequestResponse or a subclass of it, and any other
                ' runtime type throws InvalidCastException at this line.
                Return CType(Me.results(0),addCPPFRequestResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result is typed as addCPPFResponseResponse, the response class for the addCPPFResponse
    ''' operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addCPPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field is never reassigned after this line, so the array passed in stays the
            ' payload for the object's whole life.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addCPPFResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addCPPFResponseResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for addClaim, handed to a handler so it can read addClaimResponse
    ''' without casting.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addClaimResponse
            Get
                ' Handlers that catch here should inspect the InnerException of the
                ' TargetInvocationException to see the original call failure.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed completion wrapper for addInterimSPFRequest, returning addInterimSPFRequestResponse
    ''' from Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addInterimSPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addInterimSPFRequestResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast is a reference conversion, so the returned object is the same instance
                ' held in the array, not a copy.
                Return CType(Me.results(0),addInterimSPFRequestResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivers the addInterimSPFResponse outcome, with Result typed as
    ''' addInterimSPFResponseResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addInterimSPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' userState is whatever object the caller attached when starting the call. The base class
        ''' stores it and returns it through UserState untouched.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addInterimSPFResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addInterimSPFResponseResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for addS2SPFAdditionalDamagesRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addS2SPFAdditionalDamagesRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addS2SPFAdditionalDamagesRequestResponse
            Get
                ' Because this check throws, a handler that only logs Error must not read Result
                ' on failure, or it will raise a second exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addS2SPFAdditionalDamagesRequestResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' For addS2SPFAdditionalDamagesResponse, Result returns
    ''' addS2SPFAdditionalDamagesResponseResponse after the usual failure check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addS2SPFAdditionalDamagesResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addS2SPFAdditionalDamagesResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: with results = {a, b}, Result returns a cast to the response type, and
                ' b stays unreachable through this class.
                Return CType(Me.results(0),addS2SPFAdditionalDamagesResponseResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the outcome of addStage2SPFCounterOfferByCM, typed to its own response class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFCounterOfferByCMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Friend visibility keeps creation inside this assembly, while the class and Result remain
        ''' Public for handlers elsewhere.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addStage2SPFCounterOfferByCMResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addStage2SPFCounterOfferByCMResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for addStage2SPFCounterOfferByCR. It differs from the CM class above
    ''' only in the response type Result casts to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFCounterOfferByCRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addStage2SPFCounterOfferByCRResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Success path: no error, not cancelled, and results(0) is an
                ' addStage2SPFCounterOfferByCRResponse, so the value comes back typed with no
                ' further checks.
                Return CType(Me.results(0),addStage2SPFCounterOfferByCRResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for addStage2SPFRequest.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFRequestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addStage2SPFRequestResponse
            Get
                ' The inherited check reads only the state set through MyBase.New, so it gives the
                ' same answer on every read of Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addStage2SPFRequestResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result delivers addStage2SPFResponseResponse for the addStage2SPFResponse operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class addStage2SPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' No argument is validated here. A Nothing or empty results array is accepted and fails
        ''' only later, when Result reads index 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As addStage2SPFResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),addStage2SPFResponseResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the allocateClaimToBranch outcome to completion handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class allocateClaimToBranchCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As allocateClaimToBranchResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Result does nothing beyond this index and cast. Any reading of the data belongs
                ' to the returned allocateClaimToBranchResponse.
                Return CType(Me.results(0),allocateClaimToBranchResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for allocateUser, with Result typed as allocateUserResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class allocateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As allocateUserResponse
            Get
                ' A cancellation without an error throws InvalidOperationException, and its
                ' message comes from the base class, not from this code.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),allocateUserResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the applyArticle75 outcome behind the typed Result property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class applyArticle75CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Passing True for cancelled makes Result throw even when results holds a valid response.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As applyArticle75Response
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),applyArticle75Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for deallocateUser, with Result typed as deallocateUserResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class deallocateUserCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As deallocateUserResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' An element that is Nothing passes through the cast unchanged, so a successful
                ' call can still yield Nothing here.
                Return CType(Me.results(0),deallocateUserResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Typed completion wrapper for exitProcess.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exitProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As exitProcessResponse
            Get
                ' Order matters here. If the cast came first, a failed call with an empty array
                ' would throw IndexOutOfRangeException and hide the real Error.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),exitProcessResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivers the exitRejectedClaim outcome, and Result returns exitRejectedClaimResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class exitRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Construction only stores state and throws nothing, even when exception is not Nothing,
        ''' because rethrowing is left to Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As exitRejectedClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),exitRejectedClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for extendAdditionalDamagesDecisionTimeout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendAdditionalDamagesDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As extendAdditionalDamagesDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: with error e set and cancelled True, the check throws
                ' TargetInvocationException wrapping e, and this line is not reached.
                Return CType(Me.results(0),extendAdditionalDamagesDecisionTimeoutResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the extendInterimPaymentDecisionTimeout outcome, typed through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendInterimPaymentDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field is private and has no setter, so after this line the payload cannot be
            ' replaced through this class.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As extendInterimPaymentDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),extendInterimPaymentDecisionTimeoutResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for extendStage2SPFCounterOfferTimeout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendStage2SPFCounterOfferTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As extendStage2SPFCounterOfferTimeoutResponse
            Get
                ' Each read of Result repeats this check, so a handler that catches once and reads
                ' again gets the same kind of exception again.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),extendStage2SPFCounterOfferTimeoutResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Result returns extendStage2SPFDecisionTimeoutResponse for the extendStage2SPFDecisionTimeout
    ''' operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class extendStage2SPFDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As extendStage2SPFDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Only index 0 is read, so a one-element array such as {resp} is enough for a
                ' successful Result.
                Return CType(Me.results(0),extendStage2SPFDecisionTimeoutResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for forceUnlockClaim.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class forceUnlockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Parameters map one to one onto the base constructor, except results, which this class
        ''' keeps itself.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As forceUnlockClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),forceUnlockClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Carries the getAttachment outcome, with Result typed as getAttachmentResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAttachmentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getAttachmentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The response is returned as the same object it was stored as, so reading Result
                ' does not duplicate a large payload.
                Return CType(Me.results(0),getAttachmentResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for getAttachmentsList, which differs from getAttachment above in its
    ''' response type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getAttachmentsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getAttachmentsListResponse
            Get
                ' Handlers can skip a try block by first testing that Error Is Nothing and
                ' Cancelled is False, which is exactly when this check returns quietly.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getAttachmentsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the getBranchesList outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getBranchesListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getBranchesListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: with results = {Nothing}, Result returns Nothing rather than an empty
                ' list object, since no default is substituted.
                Return CType(Me.results(0),getBranchesListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for getClaim, with Result typed as getClaimResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' results is the first parameter and the only one this class handles directly;
            ' everything else lives in the base class.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Delivers the getToken outcome to completion handlers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getTokenResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' This class does not inspect or retain the returned getTokenResponse. It hands
                ' back whatever results(0) holds, cast to that type.
                Return CType(Me.results(0),getTokenResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for refreshToken, built like the getToken class but typed to
    ''' refreshTokenResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class refreshTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As refreshTokenResponse
            Get
                ' A call failure reaches the handler only through this check or through Error,
                ' because the constructor never throws it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),refreshTokenResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the changePassword outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class changePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As changePasswordResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' The cast returns the response by reference while results still holds it, so both
                ' refer to the same instance.
                Return CType(Me.results(0),changePasswordResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for getClaimsList.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Element types inside results are not checked at construction, so a mismatch appears
            ' only when Result casts.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimsListResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getClaimsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Holds the getClaimsStatus outcome, with Result typed as getClaimsStatusResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimsStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimsStatusResponse
            Get
                ' Same rules as every class in this namespace: failure or cancellation throws, and
                ' success returns element 0 cast to the response type, possibly Nothing.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getClaimsStatusResponse)
            End Get
        End Property
    End Class

End Namespace

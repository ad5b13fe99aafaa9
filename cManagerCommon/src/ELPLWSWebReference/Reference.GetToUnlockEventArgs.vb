Namespace ELPLWSWebReference

    ''' <summary>
    ''' Holds the outcome of one asynchronous getClaim call. Error, Cancelled and UserState come
    ''' from the base class and can be read without throwing. Result throws when the call failed or
    ''' was cancelled. The attributes make the debugger step over these members and make the
    ''' designer open the file as code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw payload of the call. Only element 0 is ever read, as the getClaimResponse.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build one. The array is kept by reference, not
        ''' copied, so later changes to it by the creator show through Result.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class records the error, the cancel flag and the caller's state object,
            ' which RaiseExceptionIfNecessary checks on every read of Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimResponse
            Get
                ' Must stay ahead of the index. A call with an Error throws
                ' TargetInvocationException wrapping that error, and a cancelled call throws
                ' InvalidOperationException. Callers therefore never get a payload from a call
                ' that did not finish. The check repeats on each read rather than running once.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in element 0 comes back as Nothing. An object of another type throws
                ' InvalidCastException. An empty array throws IndexOutOfRangeException and a
                ' Nothing array throws NullReferenceException, both before the cast.
                Return CType(Me.results(0),getClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract as getClaimCompletedEventArgs, carrying a getTokenResponse. Read Error or
    ''' Cancelled first to avoid the throw from Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Set once in the constructor and never reassigned, so this object always points at the
        ''' same array it was given.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' If both an exception and cancelled = True arrive, the base class reports the error.
            ' Result then throws TargetInvocationException, not InvalidOperationException, because
            ' the Error check comes first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getTokenResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: built with results {r}, exception Nothing and cancelled False, every
                ' read returns what element 0 holds at that moment, which is r unless the array
                ' was changed.
                Return CType(Me.results(0),getTokenResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a refreshTokenResponse. Result throws instead of returning a value
    ''' when the refresh failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class refreshTokenCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Extra elements are ignored. An array of two objects gives Result only the first, and the
        ''' second is never read.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored after the base call because Visual Basic requires MyBase.New to be the first
            ' statement of a constructor.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As refreshTokenResponse
            Get
                ' Catching the exception and reading Result again throws again. The error and
                ' cancel state is fixed at construction and nothing here clears it.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),refreshTokenResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a changePasswordResponse. A failed call surfaces only through Error
    ''' or the exception thrown by Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class changePasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the array by reference. The constructor costs the same whatever the array's
        ''' length, since nothing is copied.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState is handed back untouched through UserState, so a handler can match this
            ' completion to the call that started it when several calls are in flight.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As changePasswordResponse
            Get
                ' On a failure, the thrown TargetInvocationException carries the original
                ' exception as InnerException. Unwrap it to see the error the call reported.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),changePasswordResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getClaimsListResponse in element 0 of the payload.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Accepts any combination of arguments. A Nothing results array passed together with an
        ''' exception causes no failure, since Result throws on the error before it indexes the
        ''' array.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimsListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: exception Nothing, cancelled True and results {r}. Result throws
                ' InvalidOperationException even though r is present, so the payload of a
                ' cancelled call cannot be reached through this property.
                Return CType(Me.results(0),getClaimsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getClaimsStatusResponse. Result is re-checked for error and
    ''' cancellation on every read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getClaimsStatusCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Private, so code outside this class sees the payload only through Result and its checks.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error, Cancelled and UserState are fixed here and exposed by the base class. Reading
            ' them never throws, unlike Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getClaimsStatusResponse
            Get
                ' Runs on every read, so a handler may read Result several times. Each read
                ' repeats the check and gets the same outcome.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getClaimsStatusResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getHospitalsListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getHospitalsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Takes the whole outcome of one call. results may be Nothing when exception is set, since
        ''' Result never reaches the index then.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getHospitalsListResponse
            Get
                ' If Error is set, this throws before element 0 is touched, so a handler that
                ' skips the Error check still cannot get a payload from the failed call.
                Me.RaiseExceptionIfNecessary
                ' Element 0 must hold a getHospitalsListResponse or Nothing. A Nothing reaches the
                ' handler unchanged, and the handler then has to test for it.
                Return CType(Me.results(0),getHospitalsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getMyUsersListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getMyUsersListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only index 0 is used, so a length-one array is the smallest that lets Result succeed.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Runs first so the error and cancel flags exist before any member could read them.
            ' The field assignment after it needs neither.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getMyUsersListResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results {Nothing}, no error, not cancelled. Result returns Nothing
                ' rather than throwing, so Nothing here does not mean the call failed; check Error
                ' for that.
                Return CType(Me.results(0),getMyUsersListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getNotificationsListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getNotificationsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Typed as Object. The cast to getNotificationsListResponse happens in Result on each
        ''' read, not here.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getNotificationsListResponse
            Get
                ' When both the error and the cancel flag are set, this throws
                ' TargetInvocationException for the error, and the cancel flag is not reported
                ' separately.
                Me.RaiseExceptionIfNecessary
                ' Returns what element 0 holds at the moment of the read, not what it held at
                ' construction.
                Return CType(Me.results(0),getNotificationsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getOrganisationResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getOrganisationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Parameters map one to one onto the base class and the field. Nothing is validated or
        ''' transformed on the way in.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getOrganisationResponse
            Get
                ' A thrown InvalidOperationException here means Cancelled is True and Error is
                ' Nothing. A TargetInvocationException means Error is set.
                Me.RaiseExceptionIfNecessary
                ' An empty array with no error and no cancel makes this line throw
                ' IndexOutOfRangeException, which is not wrapped the way Error is.
                Return CType(Me.results(0),getOrganisationResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getPrintableDocumentResponse. The payload array is shared with its
    ''' creator, not copied.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPrintableDocumentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Never replaced after construction. Only the array's contents can change, and only
        ''' through the creator's reference.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the exception as it is given, without wrapping it. The wrapping into
            ' TargetInvocationException happens only when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getPrintableDocumentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results {d} with no error. The first read and each later one return d,
                ' provided element 0 was not changed in between.
                Return CType(Me.results(0),getPrintableDocumentResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getPrintableDocumentsListResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getPrintableDocumentsListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Like the other event-argument classes here, this one differs only in the response type
        ''' that Result casts to.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getPrintableDocumentsListResponse
            Get
                ' Must come before the index below. Swapping the two lines would let a cancelled
                ' call with an empty array throw IndexOutOfRangeException instead of
                ' InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),getPrintableDocumentsListResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a getSystemProcessVersionResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getSystemProcessVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Only element 0 matters. The field is not exposed, so callers cannot see whether the
        ''' array held more.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The cancelled flag is stored as given. A call reported as both cancelled and failed
            ' still surfaces as the failure when Result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As getSystemProcessVersionResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 holding an object of an unrelated type throws InvalidCastException
                ' here, after the error check has already passed.
                Return CType(Me.results(0),getSystemProcessVersionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a lockClaimResponse. A cancelled call throws from Result, so check
    ''' Cancelled before reading the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class lockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Does no work beyond storing state, so creating one cannot fail for any argument values.
        ''' Problems appear only when Result is read.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As lockClaimResponse
            Get
                ' Example: exception e, cancelled False. Reading Result throws
                ' TargetInvocationException whose InnerException is e, and the cast below never
                ' runs.
                Me.RaiseExceptionIfNecessary
                ' Reached only when Error is Nothing and Cancelled is False.
                Return CType(Me.results(0),lockClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a reassignToAnotherCMResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class reassignToAnotherCMCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the payload exactly as it was handed in. Nothing in this class writes to it after
        ''' construction.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps userState only to hand it back through UserState. Nothing here
            ' reads or changes it.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As reassignToAnotherCMResponse
            Get
                ' Each read repeats this check, so a handler that catches the exception and reads
                ' again gets the same exception again.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),reassignToAnotherCMResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a rejectClaimToCRResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class rejectClaimToCRCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' A Nothing array is allowed here. Result still reports error or cancel correctly because
        ''' it throws before the index.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The field is written after MyBase.New. No member reads it until Result is called, so
            ' the order of these two steps is not visible from outside.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As rejectClaimToCRResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' With no error and no cancel, this line alone decides the outcome: the typed
                ' response, Nothing, or an exception from the index or the cast.
                Return CType(Me.results(0),rejectClaimToCRResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a rejectInterimSettlementPackResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class rejectInterimSettlementPackCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The four arguments carry the whole outcome of the call, and the instance holds no other
        ''' state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As rejectInterimSettlementPackResponse
            Get
                ' Reading Error or Cancelled first lets a handler take the failure path without a
                ' Try block. This line throws in both cases.
                Me.RaiseExceptionIfNecessary
                ' Example: results {x, y} with no error. Result returns x cast to
                ' rejectInterimSettlementPackResponse, and y is ignored.
                Return CType(Me.results(0),rejectInterimSettlementPackResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a removeNotificationResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class removeNotificationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Reading Error, Cancelled or UserState never runs the check in Result, so those
            ' properties can be read in any order without throwing.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As removeNotificationResponse
            Get
                ' A cancelled call without an error throws InvalidOperationException here, and the
                ' cast below never runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),removeNotificationResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a resendRejectedClaimResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class resendRejectedClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Stores its arguments and nothing else. The base constructor is the only call made.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As resendRejectedClaimResponse
            Get
                ' The check reads the error and cancel flag the base class stored, so its outcome
                ' never changes between reads.
                Me.RaiseExceptionIfNecessary
                ' An empty array with no error throws IndexOutOfRangeException here, which a
                ' handler that only inspects Error will not foresee.
                Return CType(Me.results(0),resendRejectedClaimResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a returnToStartOfStage21Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class returnToStartOfStage21CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Error and Cancelled are decided here for the lifetime of the object, and no member
            ' changes them afterward.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As returnToStartOfStage21Response
            Get
                ' When this throws, the cast below is skipped, so a mismatched element 0 in a
                ' failed call is never noticed.
                Me.RaiseExceptionIfNecessary
                ' Example: no error, not cancelled, results {Nothing}. This returns Nothing, which
                ' by itself does not show whether the call failed.
                Return CType(Me.results(0),returnToStartOfStage21Response)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a searchClaimsResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchClaimsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the raw result set of the call. Result returns only the element at index 0.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Arguments pass through unchanged. An exception given here is thrown again, wrapped,
            ' on every read of Result.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As searchClaimsResponse
            Get
                ' Checks for an error before checking for cancellation. With both set, the handler
                ' sees TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' The cast is checked at run time. Element 0 must be Nothing or a
                ' searchClaimsResponse for this line to return.
                Return CType(Me.results(0),searchClaimsResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a searchCompensatorsResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchCompensatorsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Runs before the field is set because a Visual Basic constructor must call MyBase.New
            ' first.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As searchCompensatorsResponse
            Get
                ' Guards the read. A failed or cancelled call throws here rather than returning
                ' whatever element 0 held.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),searchCompensatorsResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a searchCompensatorsByInsurerIndexResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class searchCompensatorsByInsurerIndexCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' All four values are stored without checks, so an instance can describe success, failure,
        ''' cancellation, or failure and cancellation together.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As searchCompensatorsByInsurerIndexResponse
            Get
                ' Example: exception e and cancelled True. This throws TargetInvocationException
                ' with InnerException e, and InvalidOperationException is never raised in that
                ' case.
                Me.RaiseExceptionIfNecessary
                ' Reached only on success, but the index and the cast may still throw if element 0
                ' is missing or of another type.
                Return CType(Me.results(0),searchCompensatorsByInsurerIndexResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a sendLiabilityDecisionResponse. A failed call surfaces only through
    ''' Error or the exception thrown by Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class sendLiabilityDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The error is stored unwrapped, and the base class wraps it each time Result checks
            ' it.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As sendLiabilityDecisionResponse
            Get
                ' Must run before the index below. Otherwise a failed call with a Nothing array
                ' would throw NullReferenceException and hide the error the call reported.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),sendLiabilityDecisionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a setInterimPaymentNeededResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setInterimPaymentNeededCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Does no validation, so whether Result succeeds depends entirely on what is passed in
        ''' here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Element 0 is read on each Result call, so a change the creator makes to the array
            ' after construction shows up in the next read.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As setInterimPaymentNeededResponse
            Get
                ' On cancel without error this throws InvalidOperationException. Test Cancelled
                ' first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),setInterimPaymentNeededResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a setStage21PaymentResponse. Result throws instead of returning a
    ''' value when the call failed or was cancelled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setStage21PaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The cancel flag given here makes every later read of Result throw. If an exception
            ' was also given, the error is thrown instead.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As setStage21PaymentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Example: results {p}, no error, not cancelled. This returns p as
                ' setStage21PaymentResponse on each read.
                Return CType(Me.results(0),setStage21PaymentResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a setStage2SPFAgreementDecisionResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setStage2SPFAgreementDecisionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' userState comes back unchanged through UserState, so the handler can tell which
            ' request this completion answers.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As setStage2SPFAgreementDecisionResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Element 0 of an unrelated type throws InvalidCastException, while a Nothing
                ' passes through as Nothing.
                Return CType(Me.results(0),setStage2SPFAgreementDecisionResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a setStage2SPFCounterOfferNeededResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class setStage2SPFCounterOfferNeededCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' The constructor has no side effects beyond storing its arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As setStage2SPFCounterOfferNeededResponse
            Get
                ' A throw here means either Error is set, giving TargetInvocationException, or
                ' only Cancelled is set, giving InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                ' Example: empty results array, no error, not cancelled. IndexOutOfRangeException
                ' comes from this line, not from the check above.
                Return CType(Me.results(0),setStage2SPFCounterOfferNeededResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying a stateFraudResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class stateFraudCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Stores the outcome flags first. Result relies on them to decide whether element 0
            ' may be read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As stateFraudResponse
            Get
                ' A handler that reads Result without first checking Error must be ready to catch
                ' TargetInvocationException.
                Me.RaiseExceptionIfNecessary
                ' Returns element 0 as stateFraudResponse, and any extra elements are ignored.
                Return CType(Me.results(0),stateFraudResponse)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same contract, carrying an unlockClaimResponse. A cancelled call throws from Result, so
    ''' check Cancelled before reading the outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class unlockClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Shared with the creator, and never copied or replaced.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' With cancelled True and exception Nothing, every read of Result throws
            ' InvalidOperationException.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As unlockClaimResponse
            Get
                ' Uses the same check order as the other classes here: Error first, then
                ' Cancelled, then the payload.
                Me.RaiseExceptionIfNecessary
                ' Last step. On success this returns element 0 cast to unlockClaimResponse, and a
                ' Nothing stays Nothing.
                Return CType(Me.results(0),unlockClaimResponse)
            End Get
        End Property
    End Class

End Namespace

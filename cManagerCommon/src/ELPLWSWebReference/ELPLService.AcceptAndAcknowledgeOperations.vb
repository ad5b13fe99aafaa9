' Client-side proxy operations for a SOAP web service, where each remote operation has a blocking
' call and an event-based asynchronous pair. A blocking call passes its single request object to
' the base class Invoke, which serializes it as the bare literal body element, sends it and
' returns the deserialized reply as element zero of an object array. An asynchronous call lazily
' stores a completion delegate in a per-operation field, then hands that delegate and a caller
' token to InvokeAsync. The matching private handler later turns the base class's
' InvokeCompletedEventArgs into that operation's own completed event. The delegate field must be
' set before InvokeAsync reads it, and asynchronous outcomes reach callers only through events
' that have at least one subscriber.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Overloads Sub acceptClaimAsync(ByVal acceptClaim1 As acceptClaim, ByVal userState As Object)
            ' The delegate is built on the first asynchronous acceptClaim call from this instance
            ' and cached in the field, so later calls reuse it instead of allocating a new
            ' delegate each time; the base class still tracks each pending call on its own, so
            ' sharing one delegate does not merge completions.
            If (Me.acceptClaimOperationCompleted Is Nothing) Then
                ' AddressOf binds the handler to this instance, so a completion raises the event
                ' on the same proxy object that started the call.
                Me.acceptClaimOperationCompleted = AddressOf Me.OnacceptClaimOperationCompleted
            End If
            ' The name string must match the method name the proxy's SOAP metadata is registered
            ' under, and the request is wrapped in a one-element array because the bare style
            ' sends exactly one body element. userState travels untouched to the completed event
            ' and is the token the base class CancelAsync uses to find this call.
            Me.InvokeAsync("acceptClaim", New Object() {acceptClaim1}, Me.acceptClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the base class's completion argument, typed as Object to fit the callback
        ''' signature InvokeAsync expects, once the call finishes, fails or is cancelled.
        ''' </summary>
        Private Sub OnacceptClaimOperationCompleted(ByVal arg As Object)
            ' acceptClaimCompletedEvent is the hidden delegate field behind the
            ' acceptClaimCompleted event and is Nothing while no handler is attached; in that case
            ' the outcome, including any error, is dropped without notice.
            If (Not (Me.acceptClaimCompletedEvent) Is Nothing) Then
                ' Completion from InvokeAsync arrives as InvokeCompletedEventArgs; calling this
                ' handler directly with any other type would make CType throw
                ' InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Errors and cancellation are passed on as data rather than thrown, so a
                ' subscriber must check Error and Cancelled first; Results is the raw object array
                ' whose element zero is the reply.
                RaiseEvent acceptClaimCompleted(Me, New acceptClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acceptPartialInterimPayment(<System.Xml.Serialization.XmlElementAttribute("acceptPartialInterimPayment", Namespace:="http://wstk.elpl.crif.com/")> ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment) As <System.Xml.Serialization.XmlElementAttribute("acceptPartialInterimPaymentResponse", Namespace:="http://wstk.elpl.crif.com/")> acceptPartialInterimPaymentResponse
            ' Invoke blocks the calling thread until the reply arrives or the request fails; a
            ' SOAP fault comes back as a SoapException and transport failures as WebException, and
            ' nothing here catches either, so both reach the caller.
            Dim results() As Object = Me.Invoke("acceptPartialInterimPayment", New Object() {acceptPartialInterimPayment1})
            ' With the bare style the reply body holds one element, so results has one entry; it
            ' is already deserialized to acceptPartialInterimPaymentResponse through the return
            ' value's element mapping, and CType only narrows the static type.
            Return CType(results(0),acceptPartialInterimPaymentResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acceptPartialInterimPaymentAsync(ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment)
            ' Forwards to the two-argument overload with Nothing as the token, so the completed
            ' event reports Nothing as UserState and the caller gets no per-call context back.
            Me.acceptPartialInterimPaymentAsync(acceptPartialInterimPayment1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acceptPartialInterimPaymentAsync(ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment, ByVal userState As Object)
            ' Each operation owns its own delegate field, so a completion raises only that
            ' operation's event even when several different operations are pending on the same
            ' proxy.
            If (Me.acceptPartialInterimPaymentOperationCompleted Is Nothing) Then
                ' Assigned only once per proxy instance; every later
                ' acceptPartialInterimPaymentAsync call skips this line and reuses the stored
                ' delegate.
                Me.acceptPartialInterimPaymentOperationCompleted = AddressOf Me.OnacceptPartialInterimPaymentOperationCompleted
            End If
            ' InvokeAsync returns at once and does the network work in the background; this Sub
            ' therefore returns before the reply exists, and the outcome arrives only through the
            ' handler below.
            Me.InvokeAsync("acceptPartialInterimPayment", New Object() {acceptPartialInterimPayment1}, Me.acceptPartialInterimPaymentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs once per asynchronous acceptPartialInterimPayment call, whether it succeeded,
        ''' failed or was cancelled through CancelAsync with the same userState.
        ''' </summary>
        Private Sub OnacceptPartialInterimPaymentOperationCompleted(ByVal arg As Object)
            ' Checking the backing field first avoids allocating event arguments when nobody
            ' listens; RaiseEvent would also do nothing with no handlers attached.
            If (Not (Me.acceptPartialInterimPaymentCompletedEvent) Is Nothing) Then
                ' The argument carries Results, Error, Cancelled and UserState, and all four are
                ' copied into the operation-specific event arguments below.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passing Me as sender lets one handler serve several proxy instances and still
                ' tell which one finished.
                RaiseEvent acceptPartialInterimPaymentCompleted(Me, New acceptPartialInterimPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeCPPFResponse(<System.Xml.Serialization.XmlElementAttribute("acknowledgeCPPFResponse", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeCPPFResponseResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeCPPFResponseResponse
            ' The request element is named acknowledgeCPPFResponse and the reply element
            ' acknowledgeCPPFResponseResponse, since each reply element here is the request
            ' element name with Response appended, which is why the reply type carries the suffix
            ' twice.
            Dim results() As Object = Me.Invoke("acknowledgeCPPFResponse", New Object() {acknowledgeCPPFResponse1})
            ' A reply of any other element name would fail during deserialization inside Invoke,
            ' before this cast is reached.
            Return CType(results(0),acknowledgeCPPFResponseResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeCPPFResponseAsync(ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse)
            ' A trace of this overload: acknowledgeCPPFResponseAsync(req) calls
            ' acknowledgeCPPFResponseAsync(req, Nothing), which sets the delegate on first use and
            ' starts the call; later OnacknowledgeCPPFResponseOperationCompleted raises
            ' acknowledgeCPPFResponseCompleted with UserState Nothing.
            Me.acknowledgeCPPFResponseAsync(acknowledgeCPPFResponse1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeCPPFResponseAsync(ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse, ByVal userState As Object)
            ' The field is checked for Nothing rather than rebuilt, so an instance that has
            ' already made this call once never creates a second delegate for it.
            If (Me.acknowledgeCPPFResponseOperationCompleted Is Nothing) Then
                ' The handler must be stored before the next line, because InvokeAsync receives
                ' the field's current value and a Nothing callback would leave the completion with
                ' no route back to the event.
                Me.acknowledgeCPPFResponseOperationCompleted = AddressOf Me.OnacknowledgeCPPFResponseOperationCompleted
            End If
            ' userState may be any object, such as a row or request id of the caller, and is
            ' returned as is in the completed event without being inspected or serialized.
            Me.InvokeAsync("acknowledgeCPPFResponse", New Object() {acknowledgeCPPFResponse1}, Me.acknowledgeCPPFResponseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Mirrors the other completion handlers: it only adapts the base class's generic
        ''' completion into the acknowledgeCPPFResponse-specific event and holds no state of its
        ''' own.
        ''' </summary>
        Private Sub OnacknowledgeCPPFResponseOperationCompleted(ByVal arg As Object)
            ' Subscribers are attached with AddHandler or a WithEvents field; until one exists,
            ' acknowledgeCPPFResponse completions are ignored here.
            If (Not (Me.acknowledgeCPPFResponseCompletedEvent) Is Nothing) Then
                ' UserState in these arguments is the same object passed to
                ' acknowledgeCPPFResponseAsync, which lets a subscriber match the completion to
                ' its request.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A subscriber that reads the reply must expect it only when Error is Nothing and
                ' Cancelled is False; otherwise Results holds no usable reply.
                RaiseEvent acknowledgeCPPFResponseCompleted(Me, New acknowledgeCPPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeClaim(<System.Xml.Serialization.XmlElementAttribute("acknowledgeClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeClaim1 As acknowledgeClaim) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeClaimResponse
            ' The single request object is the whole body element; with bare literal style no
            ' wrapper element named after the method is added around it.
            Dim results() As Object = Me.Invoke("acknowledgeClaim", New Object() {acknowledgeClaim1})
            ' Element zero is the deserialized acknowledgeClaimResponse; the array never holds the
            ' request, only reply values.
            Return CType(results(0),acknowledgeClaimResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeClaimAsync(ByVal acknowledgeClaim1 As acknowledgeClaim)
            ' Callers that need to match completions to requests should use the two-argument
            ' overload and pass a distinct token for each pending call.
            Me.acknowledgeClaimAsync(acknowledgeClaim1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeClaimAsync(ByVal acknowledgeClaim1 As acknowledgeClaim, ByVal userState As Object)
            ' Lazy creation keeps the constructor free of per-operation delegate setup; the cost
            ' is paid only for operations that are actually called asynchronously.
            If (Me.acknowledgeClaimOperationCompleted Is Nothing) Then
                ' The stored delegate is a SendOrPostCallback pointing at the private handler
                ' below, the form InvokeAsync accepts as its completion callback.
                Me.acknowledgeClaimOperationCompleted = AddressOf Me.OnacknowledgeClaimOperationCompleted
            End If
            ' The base class captures the current synchronization context when the call starts, so
            ' in a UI application the completion handler runs on the thread that started the call.
            Me.InvokeAsync("acknowledgeClaim", New Object() {acknowledgeClaim1}, Me.acknowledgeClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion into acknowledgeClaimCompleted so subscribers receive
        ''' strongly typed arguments instead of raw InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnacknowledgeClaimOperationCompleted(ByVal arg As Object)
            ' With no subscriber the method ends here and a failed acknowledgeClaim call passes
            ' without any visible error.
            If (Not (Me.acknowledgeClaimCompletedEvent) Is Nothing) Then
                ' The cast follows the base class contract for InvokeAsync callbacks; there is no
                ' other caller of this handler in the shown code.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed in that order, matching the
                ' acknowledgeClaimCompletedEventArgs constructor used here.
                RaiseEvent acknowledgeClaimCompleted(Me, New acknowledgeClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeDeniedLiability(<System.Xml.Serialization.XmlElementAttribute("acknowledgeDeniedLiability", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeDeniedLiabilityResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeDeniedLiabilityResponse
            ' Blocking call: the thread waits for the whole round trip, and the proxy's Timeout
            ' setting from the base class limits how long it waits.
            Dim results() As Object = Me.Invoke("acknowledgeDeniedLiability", New Object() {acknowledgeDeniedLiability1})
            ' Returns the deserialized acknowledgeDeniedLiabilityResponse; a reply element with no
            ' content still deserializes to an object rather than raising an error here.
            Return CType(results(0),acknowledgeDeniedLiabilityResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeDeniedLiabilityAsync(ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability)
            ' Delegates to the two-argument form, so both overloads share one code path and one
            ' cached completion delegate.
            Me.acknowledgeDeniedLiabilityAsync(acknowledgeDeniedLiability1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeDeniedLiabilityAsync(ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability, ByVal userState As Object)
            ' The check and assignment are not synchronized, so two threads starting this call at
            ' once on a fresh proxy could each create a delegate, and whichever is stored last is
            ' used.
            If (Me.acknowledgeDeniedLiabilityOperationCompleted Is Nothing) Then
                ' Either stored delegate points at the same handler, so the outcome is the same
                ' whichever assignment wins.
                Me.acknowledgeDeniedLiabilityOperationCompleted = AddressOf Me.OnacknowledgeDeniedLiabilityOperationCompleted
            End If
            ' The request object is serialized when the call starts in the background, so changes
            ' made to it after this line may or may not be seen by the server.
            Me.InvokeAsync("acknowledgeDeniedLiability", New Object() {acknowledgeDeniedLiability1}, Me.acknowledgeDeniedLiabilityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised once per started acknowledgeDeniedLiability call and never for the blocking
        ''' acknowledgeDeniedLiability function.
        ''' </summary>
        Private Sub OnacknowledgeDeniedLiabilityOperationCompleted(ByVal arg As Object)
            ' The backing field changes as handlers are added or removed, so a handler removed
            ' before completion will not see this call's outcome.
            If (Not (Me.acknowledgeDeniedLiabilityCompletedEvent) Is Nothing) Then
                ' Error here holds the exception the blocking call would have thrown, such as a
                ' SoapException for a fault reply.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get this proxy as sender and
                ' acknowledgeDeniedLiabilityCompletedEventArgs carrying the four completion
                ' values.
                RaiseEvent acknowledgeDeniedLiabilityCompleted(Me, New acknowledgeDeniedLiabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeExitProcess(<System.Xml.Serialization.XmlElementAttribute("acknowledgeExitProcess", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeExitProcess1 As acknowledgeExitProcess) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeExitProcessResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeExitProcessResponse
            ' The operation name string and the SOAP metadata must stay in step; renaming the
            ' method without keeping this string would break the Invoke lookup.
            Dim results() As Object = Me.Invoke("acknowledgeExitProcess", New Object() {acknowledgeExitProcess1})
            ' Element zero is cast to acknowledgeExitProcessResponse, the type the return value's
            ' element mapping deserializes to.
            Return CType(results(0),acknowledgeExitProcessResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeExitProcessAsync(ByVal acknowledgeExitProcess1 As acknowledgeExitProcess)
            ' Nothing as userState is allowed; the completion simply reports Nothing back.
            Me.acknowledgeExitProcessAsync(acknowledgeExitProcess1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeExitProcessAsync(ByVal acknowledgeExitProcess1 As acknowledgeExitProcess, ByVal userState As Object)
            ' Same lazy pattern: the acknowledgeExitProcess delegate field is filled on the first
            ' asynchronous call and kept for the life of the proxy.
            If (Me.acknowledgeExitProcessOperationCompleted Is Nothing) Then
                ' Binding to Me keeps this proxy reachable from the stored delegate, which matters
                ' only in that the field and the proxy live and die together.
                Me.acknowledgeExitProcessOperationCompleted = AddressOf Me.OnacknowledgeExitProcessOperationCompleted
            End If
            ' Starts the request and returns at once; several acknowledgeExitProcess calls may be
            ' pending together, each with its own userState.
            Me.InvokeAsync("acknowledgeExitProcess", New Object() {acknowledgeExitProcess1}, Me.acknowledgeExitProcessOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handles completion of any acknowledgeExitProcess call started by
        ''' acknowledgeExitProcessAsync on this instance.
        ''' </summary>
        Private Sub OnacknowledgeExitProcessOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event; the result is discarded.
            If (Not (Me.acknowledgeExitProcessCompletedEvent) Is Nothing) Then
                ' Unpacks the base class's completion data so it can be copied into the typed
                ' event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event fires on the context captured when the call started, not on a worker
                ' thread, when such a context existed.
                RaiseEvent acknowledgeExitProcessCompleted(Me, New acknowledgeExitProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeFraudStated(<System.Xml.Serialization.XmlElementAttribute("acknowledgeFraudStated", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeFraudStated1 As acknowledgeFraudStated) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeFraudStatedResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeFraudStatedResponse
            ' The request travels as the acknowledgeFraudStated element; the reply is expected as
            ' acknowledgeFraudStatedResponse, both in the same XML namespace given in the
            ' attributes.
            Dim results() As Object = Me.Invoke("acknowledgeFraudStated", New Object() {acknowledgeFraudStated1})
            ' If the server answers with a fault, Invoke throws before this line, so a returned
            ' value always comes from a normal reply.
            Return CType(results(0),acknowledgeFraudStatedResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeFraudStatedAsync(ByVal acknowledgeFraudStated1 As acknowledgeFraudStated)
            ' One-argument convenience form; it adds no behaviour beyond supplying Nothing for the
            ' token.
            Me.acknowledgeFraudStatedAsync(acknowledgeFraudStated1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeFraudStatedAsync(ByVal acknowledgeFraudStated1 As acknowledgeFraudStated, ByVal userState As Object)
            ' The field is per operation, so the first asynchronous acknowledgeFraudStated call
            ' sets it whatever other operations have already run.
            If (Me.acknowledgeFraudStatedOperationCompleted Is Nothing) Then
                ' After this assignment the field is never cleared in this class, so the check
                ' above is true only once per instance.
                Me.acknowledgeFraudStatedOperationCompleted = AddressOf Me.OnacknowledgeFraudStatedOperationCompleted
            End If
            ' Passes the cached delegate and the caller's token; the base class keeps the token
            ' with the pending call until completion.
            Me.InvokeAsync("acknowledgeFraudStated", New Object() {acknowledgeFraudStated1}, Me.acknowledgeFraudStatedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for acknowledgeFraudStated, built the same way as the other
        ''' operations so all events carry the same four values.
        ''' </summary>
        Private Sub OnacknowledgeFraudStatedOperationCompleted(ByVal arg As Object)
            ' The event's backing field is read once; handlers added after completion will not see
            ' this outcome.
            If (Not (Me.acknowledgeFraudStatedCompletedEvent) Is Nothing) Then
                ' Cast from Object to the base class's completion argument type, which carries the
                ' raw results array.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True when CancelAsync was called with this call's userState before
                ' it finished.
                RaiseEvent acknowledgeFraudStatedCompleted(Me, New acknowledgeFraudStatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeInterimPaymentDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeInterimPaymentDecisionTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeInterimPaymentDecisionTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeInterimPaymentDecisionTimeoutResponse
            ' Sends the acknowledgeInterimPaymentDecisionTimeout element and waits for the
            ' matching reply element.
            Dim results() As Object = Me.Invoke("acknowledgeInterimPaymentDecisionTimeout", New Object() {acknowledgeInterimPaymentDecisionTimeout1})
            ' The cast cannot turn a missing reply into a default object; whatever Invoke
            ' deserialized is returned as is.
            Return CType(results(0),acknowledgeInterimPaymentDecisionTimeoutResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeInterimPaymentDecisionTimeoutAsync(ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout)
            ' Forwards with Nothing so callers that need no correlation can use the shorter
            ' signature.
            Me.acknowledgeInterimPaymentDecisionTimeoutAsync(acknowledgeInterimPaymentDecisionTimeout1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeInterimPaymentDecisionTimeoutAsync(ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout, ByVal userState As Object)
            ' Checked on every call, but true only on the first asynchronous
            ' acknowledgeInterimPaymentDecisionTimeout call of this proxy.
            If (Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted Is Nothing) Then
                ' Stores a delegate to the private completion handler so the same one is reused by
                ' every later call of this operation.
                Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeInterimPaymentDecisionTimeoutOperationCompleted
            End If
            ' The operation name, one-element argument array, cached callback and token are the
            ' four inputs InvokeAsync needs to start and later report this call.
            Me.InvokeAsync("acknowledgeInterimPaymentDecisionTimeout", New Object() {acknowledgeInterimPaymentDecisionTimeout1}, Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts the completion for acknowledgeInterimPaymentDecisionTimeout into its typed event.
        ''' </summary>
        Private Sub OnacknowledgeInterimPaymentDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' Skipped entirely when no handler is attached to
            ' acknowledgeInterimPaymentDecisionTimeoutCompleted.
            If (Not (Me.acknowledgeInterimPaymentDecisionTimeoutCompletedEvent) Is Nothing) Then
                ' The completion data comes from the base class; nothing in this class changes it
                ' before it is copied.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded unchanged, so Results(0) seen by a subscriber is
                ' the same reply object the blocking call would return.
                RaiseEvent acknowledgeInterimPaymentDecisionTimeoutCompleted(Me, New acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmitted(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmitted", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeLiabilityAdmittedResponse
            ' Same blocking round trip as the other operations, here for
            ' acknowledgeLiabilityAdmitted.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmitted", New Object() {acknowledgeLiabilityAdmitted1})
            ' The reply type is fixed by the return element mapping, so the cast matches whenever
            ' Invoke returns normally.
            Return CType(results(0),acknowledgeLiabilityAdmittedResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedAsync(ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted)
            ' Nothing as token; the completed event will not be able to tell this call from
            ' another tokenless acknowledgeLiabilityAdmitted call.
            Me.acknowledgeLiabilityAdmittedAsync(acknowledgeLiabilityAdmitted1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedAsync(ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted, ByVal userState As Object)
            ' Lazy, per-instance setup of the acknowledgeLiabilityAdmitted completion delegate.
            If (Me.acknowledgeLiabilityAdmittedOperationCompleted Is Nothing) Then
                ' Once stored, the delegate is shared by all asynchronous
                ' acknowledgeLiabilityAdmitted calls on this proxy.
                Me.acknowledgeLiabilityAdmittedOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedOperationCompleted
            End If
            ' Returns before the server replies; the reply or failure arrives later through
            ' acknowledgeLiabilityAdmittedCompleted.
            Me.InvokeAsync("acknowledgeLiabilityAdmitted", New Object() {acknowledgeLiabilityAdmitted1}, Me.acknowledgeLiabilityAdmittedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion into acknowledgeLiabilityAdmittedCompleted for subscribers.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedOperationCompleted(ByVal arg As Object)
            ' Outcome is dropped when no handler is attached.
            If (Not (Me.acknowledgeLiabilityAdmittedCompletedEvent) Is Nothing) Then
                ' The argument holds Results, Error, Cancelled and UserState for the finished
                ' call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A subscriber reading the reply should first check that Error is Nothing and
                ' Cancelled is False.
                RaiseEvent acknowledgeLiabilityAdmittedCompleted(Me, New acknowledgeLiabilityAdmittedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmittedForChild(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedForChild", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedForChildResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeLiabilityAdmittedForChildResponse
            ' The ForChild variant uses its own request and reply elements,
            ' acknowledgeLiabilityAdmittedForChild and
            ' acknowledgeLiabilityAdmittedForChildResponse, separate from
            ' acknowledgeLiabilityAdmitted.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmittedForChild", New Object() {acknowledgeLiabilityAdmittedForChild1})
            ' Returns the single deserialized reply element as its declared type.
            Return CType(results(0),acknowledgeLiabilityAdmittedForChildResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedForChildAsync(ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild)
            ' Shorter overload that supplies Nothing as the caller token.
            Me.acknowledgeLiabilityAdmittedForChildAsync(acknowledgeLiabilityAdmittedForChild1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedForChildAsync(ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild, ByVal userState As Object)
            ' The ForChild operation has its own delegate field, so its completions never raise
            ' acknowledgeLiabilityAdmittedCompleted.
            If (Me.acknowledgeLiabilityAdmittedForChildOperationCompleted Is Nothing) Then
                ' Set once, then reused for every later asynchronous ForChild call on this
                ' instance.
                Me.acknowledgeLiabilityAdmittedForChildOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedForChildOperationCompleted
            End If
            ' Starts the ForChild request in the background with the caller's token.
            Me.InvokeAsync("acknowledgeLiabilityAdmittedForChild", New Object() {acknowledgeLiabilityAdmittedForChild1}, Me.acknowledgeLiabilityAdmittedForChildOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the ForChild operation only.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedForChildOperationCompleted(ByVal arg As Object)
            ' No handler attached means no event and no visible error.
            If (Not (Me.acknowledgeLiabilityAdmittedForChildCompletedEvent) Is Nothing) Then
                ' Unpacks the base class completion for copying into the typed arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with this proxy as sender and the ForChild-specific event arguments.
                RaiseEvent acknowledgeLiabilityAdmittedForChildCompleted(Me, New acknowledgeLiabilityAdmittedForChildCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmittedWithNeg(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedWithNeg", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedWithNegResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeLiabilityAdmittedWithNegResponse
            ' The WithNeg variant, like ForChild, has its own request and reply element names and
            ' its own event.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmittedWithNeg", New Object() {acknowledgeLiabilityAdmittedWithNeg1})
            ' Element zero of the results is the acknowledgeLiabilityAdmittedWithNegResponse
            ' reply.
            Return CType(results(0),acknowledgeLiabilityAdmittedWithNegResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedWithNegAsync(ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg)
            ' Supplies Nothing as the token and reuses the two-argument path.
            Me.acknowledgeLiabilityAdmittedWithNegAsync(acknowledgeLiabilityAdmittedWithNeg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedWithNegAsync(ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg, ByVal userState As Object)
            ' Per-operation field, filled only on the first asynchronous WithNeg call.
            If (Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted Is Nothing) Then
                ' Binds the WithNeg completion handler to this instance.
                Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedWithNegOperationCompleted
            End If
            ' Returns immediately; the WithNeg outcome is delivered only through its completed
            ' event.
            Me.InvokeAsync("acknowledgeLiabilityAdmittedWithNeg", New Object() {acknowledgeLiabilityAdmittedWithNeg1}, Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Routes WithNeg completions to acknowledgeLiabilityAdmittedWithNegCompleted.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedWithNegOperationCompleted(ByVal arg As Object)
            ' Outcome discarded while no handler is attached.
            If (Not (Me.acknowledgeLiabilityAdmittedWithNegCompletedEvent) Is Nothing) Then
                ' The base class completion data, copied below without change.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers must check Error and Cancelled before reading the reply from
                ' Results.
                RaiseEvent acknowledgeLiabilityAdmittedWithNegCompleted(Me, New acknowledgeLiabilityAdmittedWithNegCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityDecisionTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityDecisionTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeLiabilityDecisionTimeoutResponse
            ' Blocking call for acknowledgeLiabilityDecisionTimeout; faults and transport failures
            ' are thrown to the caller.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityDecisionTimeout", New Object() {acknowledgeLiabilityDecisionTimeout1})
            ' Casts the one reply element to its declared response type.
            Return CType(results(0),acknowledgeLiabilityDecisionTimeoutResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityDecisionTimeoutAsync(ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout)
            ' Nothing as token; the completion reports no caller context.
            Me.acknowledgeLiabilityDecisionTimeoutAsync(acknowledgeLiabilityDecisionTimeout1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityDecisionTimeoutAsync(ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout, ByVal userState As Object)
            ' First asynchronous call of this operation creates the delegate; later calls skip the
            ' assignment.
            If (Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted Is Nothing) Then
                ' Stores the handler so InvokeAsync below receives a non-Nothing callback.
                Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeLiabilityDecisionTimeoutOperationCompleted
            End If
            ' Several calls may run at once; distinct userState values let subscribers and
            ' CancelAsync tell them apart.
            Me.InvokeAsync("acknowledgeLiabilityDecisionTimeout", New Object() {acknowledgeLiabilityDecisionTimeout1}, Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' Skipped when no subscriber listens.
            If (Not (Me.acknowledgeLiabilityDecisionTimeoutCompletedEvent) Is Nothing) Then
                ' Typed view of the completion data from the base class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are forwarded unchanged.
                RaiseEvent acknowledgeLiabilityDecisionTimeoutCompleted(Me, New acknowledgeLiabilityDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgePartialPaymentDecision(<System.Xml.Serialization.XmlElementAttribute("acknowledgePartialPaymentDecision", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision) As <System.Xml.Serialization.XmlElementAttribute("acknowledgePartialPaymentDecisionResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgePartialPaymentDecisionResponse
            ' Sends the acknowledgePartialPaymentDecision element and blocks until the matching
            ' reply element arrives.
            Dim results() As Object = Me.Invoke("acknowledgePartialPaymentDecision", New Object() {acknowledgePartialPaymentDecision1})
            ' Returns the deserialized reply; a fault never reaches this line because Invoke
            ' throws first.
            Return CType(results(0),acknowledgePartialPaymentDecisionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgePartialPaymentDecisionAsync(ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision)
            ' Convenience overload passing Nothing as the token.
            Me.acknowledgePartialPaymentDecisionAsync(acknowledgePartialPaymentDecision1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgePartialPaymentDecisionAsync(ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision, ByVal userState As Object)
            ' Per-operation lazy initialisation, as for the other asynchronous calls.
            If (Me.acknowledgePartialPaymentDecisionOperationCompleted Is Nothing) Then
                ' Delegate to the private handler, kept for all later calls of this operation.
                Me.acknowledgePartialPaymentDecisionOperationCompleted = AddressOf Me.OnacknowledgePartialPaymentDecisionOperationCompleted
            End If
            ' Starts the call in the background and returns; the result arrives through
            ' acknowledgePartialPaymentDecisionCompleted.
            Me.InvokeAsync("acknowledgePartialPaymentDecision", New Object() {acknowledgePartialPaymentDecision1}, Me.acknowledgePartialPaymentDecisionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Adapts completion of acknowledgePartialPaymentDecision to its typed event.
        ''' </summary>
        Private Sub OnacknowledgePartialPaymentDecisionOperationCompleted(ByVal arg As Object)
            ' No subscriber means the outcome is ignored.
            If (Not (Me.acknowledgePartialPaymentDecisionCompletedEvent) Is Nothing) Then
                ' Unpacks the results, error, cancel flag and token of the finished call.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with this proxy as sender so one handler can serve several proxies.
                RaiseEvent acknowledgePartialPaymentDecisionCompleted(Me, New acknowledgePartialPaymentDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeRejectedClaimResponse
            ' Blocking call that sends the acknowledgeRejectedClaim element and waits for the
            ' acknowledgeRejectedClaimResponse element in reply.
            Dim results() As Object = Me.Invoke("acknowledgeRejectedClaim", New Object() {acknowledgeRejectedClaim1})
            ' The single reply element is returned as acknowledgeRejectedClaimResponse; any SOAP
            ' fault has already been thrown by Invoke.
            Return CType(results(0),acknowledgeRejectedClaimResponse)
        End Function
        
    End Class
    
End Namespace

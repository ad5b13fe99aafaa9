' Exposes a set of acknowledge operations of a SOAP web service as client calls on PIPService,
' most of them in both a blocking form and an event-based asynchronous form. Each blocking
' function passes its single request object to Invoke, which serializes it as the whole literal
' body element, sends it, and returns the deserialized reply as the first item of an object array.
' Each asynchronous pair starts InvokeAsync with a per-operation callback that is created once and
' then reused. A private handler then turns the InvokeCompletedEventArgs into that operation's own
' completed event, which every subscriber of the instance shares.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeDeniedLiability(<System.Xml.Serialization.XmlElementAttribute("acknowledgeDeniedLiability", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeDeniedLiabilityResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeDeniedLiabilityResponse
            ' Invoke blocks until the reply arrives or fails. The string must equal this
            ' function's name, because Invoke uses it to find the method whose attributes set the
            ' element names and namespace, so renaming one without the other breaks the call. A
            ' SOAP fault surfaces here as a SoapException, and a transport failure as a
            ' WebException.
            Dim results() As Object = Me.Invoke("acknowledgeDeniedLiability", New Object() {acknowledgeDeniedLiability1})
            ' With the bare parameter style the reply has one body element, so only results(0) is
            ' read. If that element deserializes to another type, CType throws
            ' InvalidCastException. If it comes back as Nothing, the function returns Nothing
            ' rather than throwing.
            Return CType(results(0),acknowledgeDeniedLiabilityResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeDeniedLiabilityAsync(ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability)
            ' Forwards with userState Nothing. The completion event then carries Nothing as its
            ' UserState, so a caller with several calls in flight cannot tell this one apart or
            ' cancel it alone through CancelAsync.
            Me.acknowledgeDeniedLiabilityAsync(acknowledgeDeniedLiability1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeDeniedLiabilityAsync(ByVal acknowledgeDeniedLiability1 As acknowledgeDeniedLiability, ByVal userState As Object)
            ' The callback field starts as Nothing and is filled on the first asynchronous call
            ' only. Later calls reuse the same delegate, so every pending
            ' acknowledgeDeniedLiability call completes through the one handler below.
            If (Me.acknowledgeDeniedLiabilityOperationCompleted Is Nothing) Then
                Me.acknowledgeDeniedLiabilityOperationCompleted = AddressOf Me.OnacknowledgeDeniedLiabilityOperationCompleted
            End If
            ' InvokeAsync returns at once and does not block. When the exchange ends, it posts the
            ' callback through the synchronization context captured at this call, so a caller on a
            ' UI thread receives the completed event on that thread. userState travels unchanged
            ' to the event args.
            Me.InvokeAsync("acknowledgeDeniedLiability", New Object() {acknowledgeDeniedLiability1}, Me.acknowledgeDeniedLiabilityOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback for the asynchronous acknowledgeDeniedLiability call. It repackages
        ''' the framework's result into the operation-specific event args.
        ''' </summary>
        Private Sub OnacknowledgeDeniedLiabilityOperationCompleted(ByVal arg As Object)
            ' acknowledgeDeniedLiabilityCompletedEvent is the backing delegate that VB creates for
            ' the event, and it is Nothing while no handler is attached. In that case nothing is
            ' raised, and the reply or any error from the call is silently dropped.
            If (Not (Me.acknowledgeDeniedLiabilityCompletedEvent) Is Nothing) Then
                ' InvokeAsync always hands its callback an InvokeCompletedEventArgs, so this
                ' narrowing cast matches what the framework supplies.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed through as received. Results
                ' is the same object array that the blocking path reads at index 0, and Error
                ' holds the exception that the blocking path would have thrown.
                RaiseEvent acknowledgeDeniedLiabilityCompleted(Me, New acknowledgeDeniedLiabilityCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeExitProcess(<System.Xml.Serialization.XmlElementAttribute("acknowledgeExitProcess", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeExitProcess1 As acknowledgeExitProcess) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeExitProcessResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeExitProcessResponse
            ' Same round trip as the other blocking operations, under the operation name
            ' acknowledgeExitProcess. The request object becomes the body element named by the
            ' parameter attribute, and the call holds the thread until the reply is read.
            Dim results() As Object = Me.Invoke("acknowledgeExitProcess", New Object() {acknowledgeExitProcess1})
            ' Reads the single reply element. A mismatched type raises InvalidCastException rather
            ' than returning a partial result.
            Return CType(results(0),acknowledgeExitProcessResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeExitProcessAsync(ByVal acknowledgeExitProcess1 As acknowledgeExitProcess)
            ' One-argument convenience overload. It is equivalent to passing Nothing as userState,
            ' so only one such call can be told apart from others at a time.
            Me.acknowledgeExitProcessAsync(acknowledgeExitProcess1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeExitProcessAsync(ByVal acknowledgeExitProcess1 As acknowledgeExitProcess, ByVal userState As Object)
            ' Lazy one-time creation keeps a single SendOrPostCallback per operation for the life
            ' of this client instance.
            If (Me.acknowledgeExitProcessOperationCompleted Is Nothing) Then
                Me.acknowledgeExitProcessOperationCompleted = AddressOf Me.OnacknowledgeExitProcessOperationCompleted
            End If
            ' Starts the exchange without waiting. The outcome arrives only through
            ' acknowledgeExitProcessCompleted, raised from the handler below.
            Me.InvokeAsync("acknowledgeExitProcess", New Object() {acknowledgeExitProcess1}, Me.acknowledgeExitProcessOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when an asynchronous acknowledgeExitProcess call finishes, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnacknowledgeExitProcessOperationCompleted(ByVal arg As Object)
            ' Builds and raises the event only when at least one handler is subscribed. Otherwise
            ' the outcome is discarded.
            If (Not (Me.acknowledgeExitProcessCompletedEvent) Is Nothing) Then
                ' Casts the framework's callback argument to InvokeCompletedEventArgs to reach the
                ' reply array and status flags.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The subscriber must check Error and Cancelled before using the result, because
                ' all three outcomes raise this same event.
                RaiseEvent acknowledgeExitProcessCompleted(Me, New acknowledgeExitProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeFraudStated(<System.Xml.Serialization.XmlElementAttribute("acknowledgeFraudStated", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeFraudStated1 As acknowledgeFraudStated) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeFraudStatedResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeFraudStatedResponse
            ' Sends acknowledgeFraudStated synchronously. For example, acknowledgeFraudStated(req)
            ' serializes req as the acknowledgeFraudStated element and blocks until the matching
            ' response element is parsed.
            Dim results() As Object = Me.Invoke("acknowledgeFraudStated", New Object() {acknowledgeFraudStated1})
            ' Returns the first and only reply item as acknowledgeFraudStatedResponse.
            Return CType(results(0),acknowledgeFraudStatedResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeFraudStatedAsync(ByVal acknowledgeFraudStated1 As acknowledgeFraudStated)
            ' Delegates to the two-argument overload, so both entry points share one code path.
            Me.acknowledgeFraudStatedAsync(acknowledgeFraudStated1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeFraudStatedAsync(ByVal acknowledgeFraudStated1 As acknowledgeFraudStated, ByVal userState As Object)
            ' Only the first asynchronous call creates the delegate that points at
            ' OnacknowledgeFraudStatedOperationCompleted.
            If (Me.acknowledgeFraudStatedOperationCompleted Is Nothing) Then
                Me.acknowledgeFraudStatedOperationCompleted = AddressOf Me.OnacknowledgeFraudStatedOperationCompleted
            End If
            ' Hands the request, the shared callback and the caller's state to InvokeAsync. The
            ' request object is referenced by the call while it is pending, so changing it before
            ' completion can change what is sent.
            Me.InvokeAsync("acknowledgeFraudStated", New Object() {acknowledgeFraudStated1}, Me.acknowledgeFraudStatedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that maps the generic framework result to the acknowledgeFraudStated
        ''' event.
        ''' </summary>
        Private Sub OnacknowledgeFraudStatedOperationCompleted(ByVal arg As Object)
            ' Skips all work when no handler is attached to acknowledgeFraudStatedCompleted.
            If (Not (Me.acknowledgeFraudStatedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the reply array, any error, the cancel flag and the caller's state to the
                ' typed event args.
                RaiseEvent acknowledgeFraudStatedCompleted(Me, New acknowledgeFraudStatedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeInterimPaymentDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeInterimPaymentDecisionTimeout", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeInterimPaymentDecisionTimeoutResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeInterimPaymentDecisionTimeoutResponse
            ' Blocking call for acknowledgeInterimPaymentDecisionTimeout. As with the other
            ' operations, the string passed to Invoke repeats the function name exactly.
            Dim results() As Object = Me.Invoke("acknowledgeInterimPaymentDecisionTimeout", New Object() {acknowledgeInterimPaymentDecisionTimeout1})
            ' Converts the single returned object to
            ' acknowledgeInterimPaymentDecisionTimeoutResponse.
            Return CType(results(0),acknowledgeInterimPaymentDecisionTimeoutResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeInterimPaymentDecisionTimeoutAsync(ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout)
            ' Shorthand that supplies Nothing as the user state.
            Me.acknowledgeInterimPaymentDecisionTimeoutAsync(acknowledgeInterimPaymentDecisionTimeout1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeInterimPaymentDecisionTimeoutAsync(ByVal acknowledgeInterimPaymentDecisionTimeout1 As acknowledgeInterimPaymentDecisionTimeout, ByVal userState As Object)
            ' The field doubles as a created-once flag. It stays set after the first asynchronous
            ' call.
            If (Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeInterimPaymentDecisionTimeoutOperationCompleted
            End If
            ' Begins the operation in the background, and the result comes back through the
            ' callback.
            Me.InvokeAsync("acknowledgeInterimPaymentDecisionTimeout", New Object() {acknowledgeInterimPaymentDecisionTimeout1}, Me.acknowledgeInterimPaymentDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked by the framework after the asynchronous acknowledgeInterimPaymentDecisionTimeout
        ''' exchange ends.
        ''' </summary>
        Private Sub OnacknowledgeInterimPaymentDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' Raises nothing when there are no subscribers, so a fire-and-forget call with no
            ' handler loses any failure.
            If (Not (Me.acknowledgeInterimPaymentDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data in
                ' acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs and raises the event
                ' with this client as sender.
                RaiseEvent acknowledgeInterimPaymentDecisionTimeoutCompleted(Me, New acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmitted(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmitted", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeLiabilityAdmittedResponse
            ' Synchronous acknowledgeLiabilityAdmitted. Exceptions from the transport or a SOAP
            ' fault propagate straight to the caller.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmitted", New Object() {acknowledgeLiabilityAdmitted1})
            ' Casts results(0). Bare style guarantees a single reply element.
            Return CType(results(0),acknowledgeLiabilityAdmittedResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedAsync(ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted)
            ' Forwards to the state-taking overload with Nothing.
            Me.acknowledgeLiabilityAdmittedAsync(acknowledgeLiabilityAdmitted1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedAsync(ByVal acknowledgeLiabilityAdmitted1 As acknowledgeLiabilityAdmitted, ByVal userState As Object)
            ' Creates the completion delegate on first use, and every later asynchronous
            ' acknowledgeLiabilityAdmitted call reuses it.
            If (Me.acknowledgeLiabilityAdmittedOperationCompleted Is Nothing) Then
                Me.acknowledgeLiabilityAdmittedOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedOperationCompleted
            End If
            ' Returns immediately, and the reply is delivered later through
            ' acknowledgeLiabilityAdmittedCompleted.
            Me.InvokeAsync("acknowledgeLiabilityAdmitted", New Object() {acknowledgeLiabilityAdmitted1}, Me.acknowledgeLiabilityAdmittedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Callback that converts the framework result into the acknowledgeLiabilityAdmitted event.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedOperationCompleted(ByVal arg As Object)
            ' Checks the event's backing delegate so the args are built only for an actual
            ' listener.
            If (Not (Me.acknowledgeLiabilityAdmittedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args receive the raw reply array, and the typed result is read from it
                ' by that args class.
                RaiseEvent acknowledgeLiabilityAdmittedCompleted(Me, New acknowledgeLiabilityAdmittedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmittedForChild(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedForChild", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedForChildResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeLiabilityAdmittedForChildResponse
            ' Blocking send of acknowledgeLiabilityAdmittedForChild. The operation-name string and
            ' the XML element names must stay in step with the function name and its attributes.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmittedForChild", New Object() {acknowledgeLiabilityAdmittedForChild1})
            ' Returns the only reply item cast to acknowledgeLiabilityAdmittedForChildResponse.
            Return CType(results(0),acknowledgeLiabilityAdmittedForChildResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedForChildAsync(ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild)
            ' Single-argument form that gives the call no user state.
            Me.acknowledgeLiabilityAdmittedForChildAsync(acknowledgeLiabilityAdmittedForChild1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedForChildAsync(ByVal acknowledgeLiabilityAdmittedForChild1 As acknowledgeLiabilityAdmittedForChild, ByVal userState As Object)
            ' The first asynchronous call wires the field to
            ' OnacknowledgeLiabilityAdmittedForChildOperationCompleted.
            If (Me.acknowledgeLiabilityAdmittedForChildOperationCompleted Is Nothing) Then
                Me.acknowledgeLiabilityAdmittedForChildOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedForChildOperationCompleted
            End If
            ' Starts the non-blocking exchange, and the userState supplied here returns in the
            ' event args.
            Me.InvokeAsync("acknowledgeLiabilityAdmittedForChild", New Object() {acknowledgeLiabilityAdmittedForChild1}, Me.acknowledgeLiabilityAdmittedForChildOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for acknowledgeLiabilityAdmittedForChild.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedForChildOperationCompleted(ByVal arg As Object)
            ' Without a subscriber, the handler ends here and the outcome is not reported
            ' anywhere.
            If (Not (Me.acknowledgeLiabilityAdmittedForChildCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the operation's completed event with all four completion values copied
                ' from invokeArgs.
                RaiseEvent acknowledgeLiabilityAdmittedForChildCompleted(Me, New acknowledgeLiabilityAdmittedForChildCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityAdmittedWithNeg(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedWithNeg", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityAdmittedWithNegResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeLiabilityAdmittedWithNegResponse
            ' Synchronous acknowledgeLiabilityAdmittedWithNeg, following the same serialize, send
            ' and parse sequence as the functions above.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityAdmittedWithNeg", New Object() {acknowledgeLiabilityAdmittedWithNeg1})
            ' Single-element result cast to acknowledgeLiabilityAdmittedWithNegResponse.
            Return CType(results(0),acknowledgeLiabilityAdmittedWithNegResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedWithNegAsync(ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg)
            ' Calls the full overload with Nothing for userState.
            Me.acknowledgeLiabilityAdmittedWithNegAsync(acknowledgeLiabilityAdmittedWithNeg1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityAdmittedWithNegAsync(ByVal acknowledgeLiabilityAdmittedWithNeg1 As acknowledgeLiabilityAdmittedWithNeg, ByVal userState As Object)
            ' Ensures one reusable callback exists before the first asynchronous
            ' acknowledgeLiabilityAdmittedWithNeg call.
            If (Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted Is Nothing) Then
                Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted = AddressOf Me.OnacknowledgeLiabilityAdmittedWithNegOperationCompleted
            End If
            ' Queues the asynchronous exchange, and completion is routed to the handler below.
            Me.InvokeAsync("acknowledgeLiabilityAdmittedWithNeg", New Object() {acknowledgeLiabilityAdmittedWithNeg1}, Me.acknowledgeLiabilityAdmittedWithNegOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the finished asynchronous acknowledgeLiabilityAdmittedWithNeg call into its typed
        ''' event.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityAdmittedWithNegOperationCompleted(ByVal arg As Object)
            ' The event fires only when a handler is attached.
            If (Not (Me.acknowledgeLiabilityAdmittedWithNegCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reports success, failure and cancellation alike through the same event and args
                ' type.
                RaiseEvent acknowledgeLiabilityAdmittedWithNegCompleted(Me, New acknowledgeLiabilityAdmittedWithNegCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeLiabilityDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityDecisionTimeout", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeLiabilityDecisionTimeoutResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeLiabilityDecisionTimeoutResponse
            ' Blocking acknowledgeLiabilityDecisionTimeout call, which waits for the reply on the
            ' calling thread.
            Dim results() As Object = Me.Invoke("acknowledgeLiabilityDecisionTimeout", New Object() {acknowledgeLiabilityDecisionTimeout1})
            ' Casts the sole reply object to acknowledgeLiabilityDecisionTimeoutResponse.
            Return CType(results(0),acknowledgeLiabilityDecisionTimeoutResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityDecisionTimeoutAsync(ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout)
            ' Convenience overload with no user state.
            Me.acknowledgeLiabilityDecisionTimeoutAsync(acknowledgeLiabilityDecisionTimeout1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeLiabilityDecisionTimeoutAsync(ByVal acknowledgeLiabilityDecisionTimeout1 As acknowledgeLiabilityDecisionTimeout, ByVal userState As Object)
            ' Creates the callback once per client instance.
            If (Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeLiabilityDecisionTimeoutOperationCompleted
            End If
            ' Sends the request without blocking, and the outcome is reported through
            ' acknowledgeLiabilityDecisionTimeoutCompleted.
            Me.InvokeAsync("acknowledgeLiabilityDecisionTimeout", New Object() {acknowledgeLiabilityDecisionTimeout1}, Me.acknowledgeLiabilityDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Framework completion callback for acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        Private Sub OnacknowledgeLiabilityDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' No listener means no event and no error surfaced.
            If (Not (Me.acknowledgeLiabilityDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the completion data and raises the event.
                RaiseEvent acknowledgeLiabilityDecisionTimeoutCompleted(Me, New acknowledgeLiabilityDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgePartialPaymentDecision(<System.Xml.Serialization.XmlElementAttribute("acknowledgePartialPaymentDecision", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision) As <System.Xml.Serialization.XmlElementAttribute("acknowledgePartialPaymentDecisionResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgePartialPaymentDecisionResponse
            ' Synchronous acknowledgePartialPaymentDecision. The request becomes the bare body
            ' element, and the reply body is deserialized into the response type.
            Dim results() As Object = Me.Invoke("acknowledgePartialPaymentDecision", New Object() {acknowledgePartialPaymentDecision1})
            ' Returns results(0) cast to the response type, and Nothing passes through unchanged.
            Return CType(results(0),acknowledgePartialPaymentDecisionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgePartialPaymentDecisionAsync(ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision)
            ' Passes Nothing as userState to the general overload.
            Me.acknowledgePartialPaymentDecisionAsync(acknowledgePartialPaymentDecision1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgePartialPaymentDecisionAsync(ByVal acknowledgePartialPaymentDecision1 As acknowledgePartialPaymentDecision, ByVal userState As Object)
            ' Reuses the stored delegate after its first creation.
            If (Me.acknowledgePartialPaymentDecisionOperationCompleted Is Nothing) Then
                Me.acknowledgePartialPaymentDecisionOperationCompleted = AddressOf Me.OnacknowledgePartialPaymentDecisionOperationCompleted
            End If
            ' Starts the acknowledgePartialPaymentDecision exchange in the background with the
            ' caller's state attached.
            Me.InvokeAsync("acknowledgePartialPaymentDecision", New Object() {acknowledgePartialPaymentDecision1}, Me.acknowledgePartialPaymentDecisionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Handler invoked when the asynchronous acknowledgePartialPaymentDecision call finishes.
        ''' </summary>
        Private Sub OnacknowledgePartialPaymentDecisionOperationCompleted(ByVal arg As Object)
            ' Avoids building event args when nobody is subscribed.
            If (Not (Me.acknowledgePartialPaymentDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises acknowledgePartialPaymentDecisionCompleted carrying the results, error,
                ' cancel flag and user state.
                RaiseEvent acknowledgePartialPaymentDecisionCompleted(Me, New acknowledgePartialPaymentDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedClaim", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedClaimResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeRejectedClaimResponse
            ' Blocking acknowledgeRejectedClaim request and reply.
            Dim results() As Object = Me.Invoke("acknowledgeRejectedClaim", New Object() {acknowledgeRejectedClaim1})
            ' Cast of the single reply element. A wrong type throws instead of being ignored.
            Return CType(results(0),acknowledgeRejectedClaimResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeRejectedClaimAsync(ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim)
            ' No-state shorthand for the asynchronous acknowledgeRejectedClaim call.
            Me.acknowledgeRejectedClaimAsync(acknowledgeRejectedClaim1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeRejectedClaimAsync(ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim, ByVal userState As Object)
            ' The callback for acknowledgeRejectedClaim is created on first use and kept
            ' afterwards.
            If (Me.acknowledgeRejectedClaimOperationCompleted Is Nothing) Then
                Me.acknowledgeRejectedClaimOperationCompleted = AddressOf Me.OnacknowledgeRejectedClaimOperationCompleted
            End If
            ' Non-blocking send, and completion arrives through
            ' OnacknowledgeRejectedClaimOperationCompleted.
            Me.InvokeAsync("acknowledgeRejectedClaim", New Object() {acknowledgeRejectedClaim1}, Me.acknowledgeRejectedClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback that maps framework results to the acknowledgeRejectedClaim event.
        ''' </summary>
        Private Sub OnacknowledgeRejectedClaimOperationCompleted(ByVal arg As Object)
            ' Proceeds only when acknowledgeRejectedClaimCompleted has handlers.
            If (Not (Me.acknowledgeRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the completion data unchanged to the typed event args.
                RaiseEvent acknowledgeRejectedClaimCompleted(Me, New acknowledgeRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeRejectedInterimSettlementPack(<System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedInterimSettlementPack", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedInterimSettlementPackResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeRejectedInterimSettlementPackResponse
            ' Blocking acknowledgeRejectedInterimSettlementPack call through Invoke.
            Dim results() As Object = Me.Invoke("acknowledgeRejectedInterimSettlementPack", New Object() {acknowledgeRejectedInterimSettlementPack1})
            ' Returns the first reply item as acknowledgeRejectedInterimSettlementPackResponse.
            Return CType(results(0),acknowledgeRejectedInterimSettlementPackResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeRejectedInterimSettlementPackAsync(ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack)
            ' Supplies Nothing as user state and forwards.
            Me.acknowledgeRejectedInterimSettlementPackAsync(acknowledgeRejectedInterimSettlementPack1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeRejectedInterimSettlementPackAsync(ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack, ByVal userState As Object)
            ' One delegate per operation, created lazily here.
            If (Me.acknowledgeRejectedInterimSettlementPackOperationCompleted Is Nothing) Then
                Me.acknowledgeRejectedInterimSettlementPackOperationCompleted = AddressOf Me.OnacknowledgeRejectedInterimSettlementPackOperationCompleted
            End If
            ' Begins the asynchronous acknowledgeRejectedInterimSettlementPack exchange.
            Me.InvokeAsync("acknowledgeRejectedInterimSettlementPack", New Object() {acknowledgeRejectedInterimSettlementPack1}, Me.acknowledgeRejectedInterimSettlementPackOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when that asynchronous exchange ends.
        ''' </summary>
        Private Sub OnacknowledgeRejectedInterimSettlementPackOperationCompleted(ByVal arg As Object)
            ' Does nothing if no handler is attached.
            If (Not (Me.acknowledgeRejectedInterimSettlementPackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the completed event with the reply array and status.
                RaiseEvent acknowledgeRejectedInterimSettlementPackCompleted(Me, New acknowledgeRejectedInterimSettlementPackCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFAgreed(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFAgreed", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFAgreedResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeStage2SPFAgreedResponse
            ' Synchronous acknowledgeStage2SPFAgreed, which blocks until the reply is parsed or an
            ' exception is thrown.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFAgreed", New Object() {acknowledgeStage2SPFAgreed1})
            ' Casts the single returned object to acknowledgeStage2SPFAgreedResponse.
            Return CType(results(0),acknowledgeStage2SPFAgreedResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub acknowledgeStage2SPFAgreedAsync(ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed)
            ' Forwards with a Nothing userState.
            Me.acknowledgeStage2SPFAgreedAsync(acknowledgeStage2SPFAgreed1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub acknowledgeStage2SPFAgreedAsync(ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed, ByVal userState As Object)
            ' Creates the acknowledgeStage2SPFAgreed completion delegate on the first asynchronous
            ' call only.
            If (Me.acknowledgeStage2SPFAgreedOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFAgreedOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFAgreedOperationCompleted
            End If
            ' Starts the call without blocking, and its result is reported through
            ' acknowledgeStage2SPFAgreedCompleted.
            Me.InvokeAsync("acknowledgeStage2SPFAgreed", New Object() {acknowledgeStage2SPFAgreed1}, Me.acknowledgeStage2SPFAgreedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler for the asynchronous acknowledgeStage2SPFAgreed call.
        ''' </summary>
        Private Sub OnacknowledgeStage2SPFAgreedOperationCompleted(ByVal arg As Object)
            ' Builds and raises the event only when a subscriber exists.
            If (Not (Me.acknowledgeStage2SPFAgreedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes results, error, cancellation and user state on to the typed event args.
                RaiseEvent acknowledgeStage2SPFAgreedCompleted(Me, New acknowledgeStage2SPFAgreedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFConfirmation(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFConfirmation", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFConfirmationResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeStage2SPFConfirmationResponse
            ' Blocking acknowledgeStage2SPFConfirmation call, which follows the same Invoke
            ' contract as the earlier operations: the name string must match this function.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFConfirmation", New Object() {acknowledgeStage2SPFConfirmation1})
            ' Returns the only reply element cast to acknowledgeStage2SPFConfirmationResponse, or
            ' Nothing if the element deserialized to Nothing.
            Return CType(results(0),acknowledgeStage2SPFConfirmationResponse)
        End Function
        
    End Class
    
End Namespace

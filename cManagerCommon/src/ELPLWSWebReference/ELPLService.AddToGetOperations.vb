' Wraps a set of remote SOAP operations as methods on a client proxy class, and offers each
' operation three ways: a blocking call, an asynchronous call that takes a caller-supplied state
' token, and an asynchronous shortcut without one. A blocking call hands one request object to the
' inherited Invoke, which sends it as the bare SOAP body, waits for the reply and returns the
' single deserialized response element. An asynchronous call goes through InvokeAsync with a
' callback delegate for that operation, which is created on first use and then kept in a field for
' later calls. When a reply, fault or cancellation arrives, that callback wraps the outcome in a
' typed event args object and raises the operation's Completed event, but only if a handler is
' attached.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for the counter-offer-by-CM asynchronous call. InvokeAsync hands the
        ''' outcome over as a plain Object, so the handler casts it before forwarding any of its
        ''' parts.
        ''' </summary>
        Private Sub OnaddStage2SPFCounterOfferByCMOperationCompleted(ByVal arg As Object)
            ' VB keeps a hidden backing field for each event, and that field is Nothing while no
            ' handler is attached. In that case this callback does nothing, so the reply is
            ' discarded unnoticed, and so is any error or cancellation it carries.
            If (Not (Me.addStage2SPFCounterOfferByCMCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes its callback an InvokeCompletedEventArgs, so this cast
                ' holds for callbacks wired up by the Async methods.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised through the synchronization context that was captured when
                ' the asynchronous call started. A call started on a UI thread therefore reports
                ' back on that UI thread, and handlers there can update controls directly.
                RaiseEvent addStage2SPFCounterOfferByCMCompleted(Me, New addStage2SPFCounterOfferByCMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Literal use with Bare parameter style makes the request object itself the only child of
        ''' the SOAP body, under the element name and namespace given on the parameter. The reply is
        ''' read back as one element named by the return-value attribute. These names and the
        ''' namespace must match the service's schema exactly, or the call fails to serialize or
        ''' deserialize.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFCounterOfferByCR(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCR", Namespace:="http://wstk.elpl.crif.com/")> ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCRResponse", Namespace:="http://wstk.elpl.crif.com/")> addStage2SPFCounterOfferByCRResponse
            ' Invoke blocks the calling thread until the reply arrives or the proxy's Timeout runs
            ' out (100 seconds unless changed). A SOAP fault from the service is thrown here as a
            ' SoapException, and transport failures surface as WebException.
            Dim results() As Object = Me.Invoke("addStage2SPFCounterOfferByCR", New Object() {addStage2SPFCounterOfferByCR1})
            ' With Bare style the response body holds a single element, so the results array has
            ' exactly one entry, and index 0 is the whole typed response.
            Return CType(results(0),addStage2SPFCounterOfferByCRResponse)
        End Function
        
        ''' <summary>
        ''' Shortcut that passes Nothing as the state token. Handlers then see Nothing in UserState,
        ''' so they cannot tell overlapping calls apart, and such a call cannot be singled out later
        ''' with CancelAsync.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCRAsync(ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR)
            Me.addStage2SPFCounterOfferByCRAsync(addStage2SPFCounterOfferByCR1, Nothing)
        End Sub
        
        ''' <summary>
        ''' A state token that is not Nothing must be unique among this proxy's pending asynchronous
        ''' calls, because the framework rejects a duplicate. For example, two calls started with
        ''' tokens 1 and 2 may both be in flight, and each completion reports its own token in
        ''' UserState.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCRAsync(ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR, ByVal userState As Object)
            ' The callback delegate is created lazily on the first asynchronous call and reused
            ' afterwards. Two threads racing here would each assign an equivalent delegate to the
            ' same method.
            If (Me.addStage2SPFCounterOfferByCROperationCompleted Is Nothing) Then
                Me.addStage2SPFCounterOfferByCROperationCompleted = AddressOf Me.OnaddStage2SPFCounterOfferByCROperationCompleted
            End If
            ' InvokeAsync returns at once. The request is packed into the same one-element array
            ' the blocking path uses, and the stored delegate runs once when this call finishes,
            ' fails or is cancelled.
            Me.InvokeAsync("addStage2SPFCounterOfferByCR", New Object() {addStage2SPFCounterOfferByCR1}, Me.addStage2SPFCounterOfferByCROperationCompleted, userState)
        End Sub
        
        Private Sub OnaddStage2SPFCounterOfferByCROperationCompleted(ByVal arg As Object)
            ' Without a subscriber to the CR Completed event, an asynchronous CR call that faults
            ' fails silently, because the error only ever travels inside the event args.
            If (Not (Me.addStage2SPFCounterOfferByCRCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four parts of the outcome are forwarded unchanged. Handlers should check
                ' Error and Cancelled before reading any result, because after a fault or
                ' cancellation Results holds no valid reply.
                RaiseEvent addStage2SPFCounterOfferByCRCompleted(Me, New addStage2SPFCounterOfferByCRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFRequest(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFRequest", Namespace:="http://wstk.elpl.crif.com/")> ByVal addStage2SPFRequest1 As addStage2SPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFRequestResponse", Namespace:="http://wstk.elpl.crif.com/")> addStage2SPFRequestResponse
            ' Invoke uses the first argument to look up this method's SOAP metadata by reflection.
            ' If the method is renamed and this string is not, the call fails at run time, not at
            ' compile time.
            Dim results() As Object = Me.Invoke("addStage2SPFRequest", New Object() {addStage2SPFRequest1})
            ' The cast to the typed response only works because the return-value attribute told
            ' the serializer which element and type to expect.
            Return CType(results(0),addStage2SPFRequestResponse)
        End Function
        
        Public Overloads Sub addStage2SPFRequestAsync(ByVal addStage2SPFRequest1 As addStage2SPFRequest)
            ' The one-argument form always routes through the two-argument overload, so the
            ' delegate setup happens in only one place.
            Me.addStage2SPFRequestAsync(addStage2SPFRequest1, Nothing)
        End Sub
        
        Public Overloads Sub addStage2SPFRequestAsync(ByVal addStage2SPFRequest1 As addStage2SPFRequest, ByVal userState As Object)
            ' The delegate must be in place before InvokeAsync runs, because it is passed to
            ' InvokeAsync as the callback for this call.
            If (Me.addStage2SPFRequestOperationCompleted Is Nothing) Then
                Me.addStage2SPFRequestOperationCompleted = AddressOf Me.OnaddStage2SPFRequestOperationCompleted
            End If
            Me.InvokeAsync("addStage2SPFRequest", New Object() {addStage2SPFRequest1}, Me.addStage2SPFRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddStage2SPFRequestOperationCompleted(ByVal arg As Object)
            ' The Request Completed event is checked each time the callback runs, so handlers
            ' added after the call started but before it finished still receive the outcome.
            If (Not (Me.addStage2SPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array goes into the typed args object, which is what handlers
                ' read the response from.
                RaiseEvent addStage2SPFRequestCompleted(Me, New addStage2SPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFResponse(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFResponse", Namespace:="http://wstk.elpl.crif.com/")> ByVal addStage2SPFResponse1 As addStage2SPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFResponseResponse", Namespace:="http://wstk.elpl.crif.com/")> addStage2SPFResponseResponse
            ' Bare style allows only a single body element, so the parameter array always has
            ' exactly one member, namely the request object.
            Dim results() As Object = Me.Invoke("addStage2SPFResponse", New Object() {addStage2SPFResponse1})
            Return CType(results(0),addStage2SPFResponseResponse)
        End Function
        
        Public Overloads Sub addStage2SPFResponseAsync(ByVal addStage2SPFResponse1 As addStage2SPFResponse)
            ' Passing Nothing here is fine for fire-and-forget use, where the handler does not
            ' need to match replies to the calls that caused them.
            Me.addStage2SPFResponseAsync(addStage2SPFResponse1, Nothing)
        End Sub
        
        Public Overloads Sub addStage2SPFResponseAsync(ByVal addStage2SPFResponse1 As addStage2SPFResponse, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so completions of different operations
            ' never share a callback or get each other's event.
            If (Me.addStage2SPFResponseOperationCompleted Is Nothing) Then
                Me.addStage2SPFResponseOperationCompleted = AddressOf Me.OnaddStage2SPFResponseOperationCompleted
            End If
            Me.InvokeAsync("addStage2SPFResponse", New Object() {addStage2SPFResponse1}, Me.addStage2SPFResponseOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddStage2SPFResponseOperationCompleted(ByVal arg As Object)
            ' With no handler attached, an asynchronous Response call gives the caller no sign at
            ' all that it has finished.
            If (Not (Me.addStage2SPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was stopped through CancelAsync with its state
                ' token. In that case no reply is present.
                RaiseEvent addStage2SPFResponseCompleted(Me, New addStage2SPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function allocateClaimToBranch(<System.Xml.Serialization.XmlElementAttribute("allocateClaimToBranch", Namespace:="http://wstk.elpl.crif.com/")> ByVal allocateClaimToBranch1 As allocateClaimToBranch) As <System.Xml.Serialization.XmlElementAttribute("allocateClaimToBranchResponse", Namespace:="http://wstk.elpl.crif.com/")> allocateClaimToBranchResponse
            ' The request goes to the endpoint held in the proxy's Url property at the moment of
            ' the call, so changing Url between calls redirects later calls.
            Dim results() As Object = Me.Invoke("allocateClaimToBranch", New Object() {allocateClaimToBranch1})
            Return CType(results(0),allocateClaimToBranchResponse)
        End Function
        
        Public Overloads Sub allocateClaimToBranchAsync(ByVal allocateClaimToBranch1 As allocateClaimToBranch)
            ' A worked trace: calling allocateClaimToBranchAsync(req) runs the overload below with
            ' userState Nothing, which queues the request. Later the callback raises
            ' allocateClaimToBranchCompleted with UserState Nothing.
            Me.allocateClaimToBranchAsync(allocateClaimToBranch1, Nothing)
        End Sub
        
        Public Overloads Sub allocateClaimToBranchAsync(ByVal allocateClaimToBranch1 As allocateClaimToBranch, ByVal userState As Object)
            If (Me.allocateClaimToBranchOperationCompleted Is Nothing) Then
                ' Once this is assigned, later branch-allocation calls skip creating the delegate
                ' and reuse the stored one.
                Me.allocateClaimToBranchOperationCompleted = AddressOf Me.OnallocateClaimToBranchOperationCompleted
            End If
            Me.InvokeAsync("allocateClaimToBranch", New Object() {allocateClaimToBranch1}, Me.allocateClaimToBranchOperationCompleted, userState)
        End Sub
        
        Private Sub OnallocateClaimToBranchOperationCompleted(ByVal arg As Object)
            If (Not (Me.allocateClaimToBranchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent allocateClaimToBranchCompleted(Me, New allocateClaimToBranchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function allocateUser(<System.Xml.Serialization.XmlElementAttribute("allocateUser", Namespace:="http://wstk.elpl.crif.com/")> ByVal allocateUser1 As allocateUser) As <System.Xml.Serialization.XmlElementAttribute("allocateUserResponse", Namespace:="http://wstk.elpl.crif.com/")> allocateUserResponse
            ' The calling thread is held for the full round trip. Code that calls this on a UI
            ' thread freezes that thread until the reply or the timeout.
            Dim results() As Object = Me.Invoke("allocateUser", New Object() {allocateUser1})
            Return CType(results(0),allocateUserResponse)
        End Function
        
        Public Overloads Sub allocateUserAsync(ByVal allocateUser1 As allocateUser)
            ' This forwards to the two-argument overload without a token, so handlers receive
            ' Nothing in UserState for calls made this way.
            Me.allocateUserAsync(allocateUser1, Nothing)
        End Sub
        
        Public Overloads Sub allocateUserAsync(ByVal allocateUser1 As allocateUser, ByVal userState As Object)
            If (Me.allocateUserOperationCompleted Is Nothing) Then
                Me.allocateUserOperationCompleted = AddressOf Me.OnallocateUserOperationCompleted
            End If
            ' Several allocateUser calls can be pending at once on this proxy, provided each call
            ' that passes a token passes a different one.
            Me.InvokeAsync("allocateUser", New Object() {allocateUser1}, Me.allocateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnallocateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.allocateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed event args carry the same UserState passed to allocateUserAsync, and
                ' that token is how a handler matches a reply to its request.
                RaiseEvent allocateUserCompleted(Me, New allocateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function deallocateUser(<System.Xml.Serialization.XmlElementAttribute("deallocateUser", Namespace:="http://wstk.elpl.crif.com/")> ByVal deallocateUser1 As deallocateUser) As <System.Xml.Serialization.XmlElementAttribute("deallocateUserResponse", Namespace:="http://wstk.elpl.crif.com/")> deallocateUserResponse
            ' The same proxy instance can mix blocking and asynchronous calls. The blocking path
            ' does not touch the delegate field or the Completed event.
            Dim results() As Object = Me.Invoke("deallocateUser", New Object() {deallocateUser1})
            Return CType(results(0),deallocateUserResponse)
        End Function
        
        Public Overloads Sub deallocateUserAsync(ByVal deallocateUser1 As deallocateUser)
            ' A worked trace: deallocateUserAsync(req) runs deallocateUserAsync(req, Nothing),
            ' which creates the delegate if needed and queues the call. The result reaches
            ' handlers through deallocateUserCompleted.
            Me.deallocateUserAsync(deallocateUser1, Nothing)
        End Sub
        
        Public Overloads Sub deallocateUserAsync(ByVal deallocateUser1 As deallocateUser, ByVal userState As Object)
            If (Me.deallocateUserOperationCompleted Is Nothing) Then
                Me.deallocateUserOperationCompleted = AddressOf Me.OndeallocateUserOperationCompleted
            End If
            Me.InvokeAsync("deallocateUser", New Object() {deallocateUser1}, Me.deallocateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OndeallocateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.deallocateUserCompletedEvent) Is Nothing) Then
                ' If the service returned a fault, Error holds it here instead of it being thrown,
                ' unlike the blocking deallocateUser.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deallocateUserCompleted(Me, New deallocateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function exitProcess(<System.Xml.Serialization.XmlElementAttribute("exitProcess", Namespace:="http://wstk.elpl.crif.com/")> ByVal exitProcess1 As exitProcess) As <System.Xml.Serialization.XmlElementAttribute("exitProcessResponse", Namespace:="http://wstk.elpl.crif.com/")> exitProcessResponse
            ' This call only sends a SOAP request to the service and returns its reply. Nothing in
            ' the proxy stops or alters the local process.
            Dim results() As Object = Me.Invoke("exitProcess", New Object() {exitProcess1})
            Return CType(results(0),exitProcessResponse)
        End Function
        
        Public Overloads Sub exitProcessAsync(ByVal exitProcess1 As exitProcess)
            ' The shortcut still sends the same request. It only drops the state token that
            ' handlers would otherwise see.
            Me.exitProcessAsync(exitProcess1, Nothing)
        End Sub
        
        Public Overloads Sub exitProcessAsync(ByVal exitProcess1 As exitProcess, ByVal userState As Object)
            If (Me.exitProcessOperationCompleted Is Nothing) Then
                Me.exitProcessOperationCompleted = AddressOf Me.OnexitProcessOperationCompleted
            End If
            ' The request object should not be changed while the asynchronous call is pending,
            ' because it is handed over by reference for serialization.
            Me.InvokeAsync("exitProcess", New Object() {exitProcess1}, Me.exitProcessOperationCompleted, userState)
        End Sub
        
        Private Sub OnexitProcessOperationCompleted(ByVal arg As Object)
            If (Not (Me.exitProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised only once the callback is reached, so code that waits on it
                ' must also handle the Error and Cancelled cases, or it may wait for a result that
                ' never arrives.
                RaiseEvent exitProcessCompleted(Me, New exitProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function exitRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("exitRejectedClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal exitRejectedClaim1 As exitRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("exitRejectedClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> exitRejectedClaimResponse
            ' A service-side refusal is thrown here as a SoapException, so callers of the blocking
            ' form need a Try block to handle it.
            Dim results() As Object = Me.Invoke("exitRejectedClaim", New Object() {exitRejectedClaim1})
            Return CType(results(0),exitRejectedClaimResponse)
        End Function
        
        Public Overloads Sub exitRejectedClaimAsync(ByVal exitRejectedClaim1 As exitRejectedClaim)
            Me.exitRejectedClaimAsync(exitRejectedClaim1, Nothing)
        End Sub
        
        Public Overloads Sub exitRejectedClaimAsync(ByVal exitRejectedClaim1 As exitRejectedClaim, ByVal userState As Object)
            ' The check and the assignment are not locked. Concurrent first calls are covered only
            ' because every assignment stores an equivalent delegate.
            If (Me.exitRejectedClaimOperationCompleted Is Nothing) Then
                Me.exitRejectedClaimOperationCompleted = AddressOf Me.OnexitRejectedClaimOperationCompleted
            End If
            Me.InvokeAsync("exitRejectedClaim", New Object() {exitRejectedClaim1}, Me.exitRejectedClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnexitRejectedClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.exitRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers of exitRejectedClaimCompleted run in the captured synchronization
                ' context, not necessarily on the thread that receives the network reply.
                RaiseEvent exitRejectedClaimCompleted(Me, New exitRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendInterimPaymentDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("extendInterimPaymentDecisionTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendInterimPaymentDecisionTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> extendInterimPaymentDecisionTimeoutResponse
            ' The element name in this string, in the attributes and in the method name must stay
            ' aligned, because all three take part in lookup and serialization.
            Dim results() As Object = Me.Invoke("extendInterimPaymentDecisionTimeout", New Object() {extendInterimPaymentDecisionTimeout1})
            Return CType(results(0),extendInterimPaymentDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub extendInterimPaymentDecisionTimeoutAsync(ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout)
            Me.extendInterimPaymentDecisionTimeoutAsync(extendInterimPaymentDecisionTimeout1, Nothing)
        End Sub
        
        Public Overloads Sub extendInterimPaymentDecisionTimeoutAsync(ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout, ByVal userState As Object)
            If (Me.extendInterimPaymentDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.extendInterimPaymentDecisionTimeoutOperationCompleted = AddressOf Me.OnextendInterimPaymentDecisionTimeoutOperationCompleted
            End If
            ' The userState given here comes back untouched in the event args. It is never sent to
            ' the service.
            Me.InvokeAsync("extendInterimPaymentDecisionTimeout", New Object() {extendInterimPaymentDecisionTimeout1}, Me.extendInterimPaymentDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnextendInterimPaymentDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendInterimPaymentDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args are built fresh for each completion, so handlers can keep them
                ' without later calls overwriting them.
                RaiseEvent extendInterimPaymentDecisionTimeoutCompleted(Me, New extendInterimPaymentDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendStage2SPFCounterOfferTimeout(<System.Xml.Serialization.XmlElementAttribute("extendStage2SPFCounterOfferTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendStage2SPFCounterOfferTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> extendStage2SPFCounterOfferTimeoutResponse
            ' The timeout and credentials in force are those set on the proxy at this moment. They
            ' apply equally to the asynchronous form.
            Dim results() As Object = Me.Invoke("extendStage2SPFCounterOfferTimeout", New Object() {extendStage2SPFCounterOfferTimeout1})
            Return CType(results(0),extendStage2SPFCounterOfferTimeoutResponse)
        End Function
        
        Public Overloads Sub extendStage2SPFCounterOfferTimeoutAsync(ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout)
            ' Callers that need to cancel this request later must use the two-argument overload
            ' with a token, since CancelAsync needs that token to find the call.
            Me.extendStage2SPFCounterOfferTimeoutAsync(extendStage2SPFCounterOfferTimeout1, Nothing)
        End Sub
        
        Public Overloads Sub extendStage2SPFCounterOfferTimeoutAsync(ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout, ByVal userState As Object)
            If (Me.extendStage2SPFCounterOfferTimeoutOperationCompleted Is Nothing) Then
                Me.extendStage2SPFCounterOfferTimeoutOperationCompleted = AddressOf Me.OnextendStage2SPFCounterOfferTimeoutOperationCompleted
            End If
            Me.InvokeAsync("extendStage2SPFCounterOfferTimeout", New Object() {extendStage2SPFCounterOfferTimeout1}, Me.extendStage2SPFCounterOfferTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnextendStage2SPFCounterOfferTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendStage2SPFCounterOfferTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' As with the other operations, nothing is raised when no handler is attached.
                ' Subscribing after the call has completed does not replay the result.
                RaiseEvent extendStage2SPFCounterOfferTimeoutCompleted(Me, New extendStage2SPFCounterOfferTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendStage2SPFDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("extendStage2SPFDecisionTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendStage2SPFDecisionTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> extendStage2SPFDecisionTimeoutResponse
            ' The result is the deserialized response element. Its contents depend on the types
            ' defined for this operation.
            Dim results() As Object = Me.Invoke("extendStage2SPFDecisionTimeout", New Object() {extendStage2SPFDecisionTimeout1})
            Return CType(results(0),extendStage2SPFDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub extendStage2SPFDecisionTimeoutAsync(ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout)
            Me.extendStage2SPFDecisionTimeoutAsync(extendStage2SPFDecisionTimeout1, Nothing)
        End Sub
        
        Public Overloads Sub extendStage2SPFDecisionTimeoutAsync(ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout, ByVal userState As Object)
            If (Me.extendStage2SPFDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.extendStage2SPFDecisionTimeoutOperationCompleted = AddressOf Me.OnextendStage2SPFDecisionTimeoutOperationCompleted
            End If
            ' The callback stored in the field is passed on every call, so all decision-timeout
            ' completions go through the one handler method below.
            Me.InvokeAsync("extendStage2SPFDecisionTimeout", New Object() {extendStage2SPFDecisionTimeout1}, Me.extendStage2SPFDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnextendStage2SPFDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendStage2SPFDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is forwarded as the whole array, and the typed args object reads the
                ' response from it.
                RaiseEvent extendStage2SPFDecisionTimeoutCompleted(Me, New extendStage2SPFDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function forceUnlockClaim(<System.Xml.Serialization.XmlElementAttribute("forceUnlockClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal forceUnlockClaim1 As forceUnlockClaim) As <System.Xml.Serialization.XmlElementAttribute("forceUnlockClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> forceUnlockClaimResponse
            ' Blocks until the service answers. A fault thrown here means the service rejected the
            ' request.
            Dim results() As Object = Me.Invoke("forceUnlockClaim", New Object() {forceUnlockClaim1})
            Return CType(results(0),forceUnlockClaimResponse)
        End Function
        
        Public Overloads Sub forceUnlockClaimAsync(ByVal forceUnlockClaim1 As forceUnlockClaim)
            Me.forceUnlockClaimAsync(forceUnlockClaim1, Nothing)
        End Sub
        
        Public Overloads Sub forceUnlockClaimAsync(ByVal forceUnlockClaim1 As forceUnlockClaim, ByVal userState As Object)
            If (Me.forceUnlockClaimOperationCompleted Is Nothing) Then
                ' The delegate is created on the first forceUnlockClaimAsync call, so a proxy that
                ' only uses the blocking form never creates it.
                Me.forceUnlockClaimOperationCompleted = AddressOf Me.OnforceUnlockClaimOperationCompleted
            End If
            Me.InvokeAsync("forceUnlockClaim", New Object() {forceUnlockClaim1}, Me.forceUnlockClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnforceUnlockClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.forceUnlockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error, Cancelled and UserState are passed through as received, so handlers see
                ' the same outcome as a blocking caller would, only wrapped rather than thrown.
                RaiseEvent forceUnlockClaimCompleted(Me, New forceUnlockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getAttachment(<System.Xml.Serialization.XmlElementAttribute("getAttachment", Namespace:="http://wstk.elpl.crif.com/")> ByVal getAttachment1 As getAttachment) As <System.Xml.Serialization.XmlElementAttribute("getAttachmentResponse", Namespace:="http://wstk.elpl.crif.com/")> getAttachmentResponse
            ' The attachment request and its response are both converted whole by the XML
            ' serializer. Large replies are fully read into memory before this method returns.
            Dim results() As Object = Me.Invoke("getAttachment", New Object() {getAttachment1})
            Return CType(results(0),getAttachmentResponse)
        End Function
        
        Public Overloads Sub getAttachmentAsync(ByVal getAttachment1 As getAttachment)
            Me.getAttachmentAsync(getAttachment1, Nothing)
        End Sub
        
        Public Overloads Sub getAttachmentAsync(ByVal getAttachment1 As getAttachment, ByVal userState As Object)
            If (Me.getAttachmentOperationCompleted Is Nothing) Then
                Me.getAttachmentOperationCompleted = AddressOf Me.OngetAttachmentOperationCompleted
            End If
            ' The same request array shape is used as in the blocking call, so both paths send
            ' identical SOAP bodies.
            Me.InvokeAsync("getAttachment", New Object() {getAttachment1}, Me.getAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers must check Error first, because a faulted attachment call still raises
                ' this event with Error set.
                RaiseEvent getAttachmentCompleted(Me, New getAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getAttachmentsList(<System.Xml.Serialization.XmlElementAttribute("getAttachmentsList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getAttachmentsList1 As getAttachmentsList) As <System.Xml.Serialization.XmlElementAttribute("getAttachmentsListResponse", Namespace:="http://wstk.elpl.crif.com/")> getAttachmentsListResponse
            ' This blocks like the other synchronous calls. The returned response is whatever
            ' single element the service sends back.
            Dim results() As Object = Me.Invoke("getAttachmentsList", New Object() {getAttachmentsList1})
            Return CType(results(0),getAttachmentsListResponse)
        End Function
        
        Public Overloads Sub getAttachmentsListAsync(ByVal getAttachmentsList1 As getAttachmentsList)
            Me.getAttachmentsListAsync(getAttachmentsList1, Nothing)
        End Sub
        
        Public Overloads Sub getAttachmentsListAsync(ByVal getAttachmentsList1 As getAttachmentsList, ByVal userState As Object)
            If (Me.getAttachmentsListOperationCompleted Is Nothing) Then
                ' Reuse of the stored delegate means every attachments-list completion goes
                ' through OngetAttachmentsListOperationCompleted.
                Me.getAttachmentsListOperationCompleted = AddressOf Me.OngetAttachmentsListOperationCompleted
            End If
            Me.InvokeAsync("getAttachmentsList", New Object() {getAttachmentsList1}, Me.getAttachmentsListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetAttachmentsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAttachmentsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised only if at least one handler is attached. Otherwise the list
                ' retrieved asynchronously is discarded.
                RaiseEvent getAttachmentsListCompleted(Me, New getAttachmentsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getBranchesList(<System.Xml.Serialization.XmlElementAttribute("getBranchesList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getBranchesList1 As getBranchesList) As <System.Xml.Serialization.XmlElementAttribute("getBranchesListResponse", Namespace:="http://wstk.elpl.crif.com/")> getBranchesListResponse
            ' Index 0 holds the only body element of the reply, cast to the typed branches
            ' response.
            Dim results() As Object = Me.Invoke("getBranchesList", New Object() {getBranchesList1})
            Return CType(results(0),getBranchesListResponse)
        End Function
        
        Public Overloads Sub getBranchesListAsync(ByVal getBranchesList1 As getBranchesList)
            ' This forwards with a Nothing token, so the branch-list completion cannot be matched
            ' to a particular call by its state.
            Me.getBranchesListAsync(getBranchesList1, Nothing)
        End Sub
        
    End Class
    
End Namespace

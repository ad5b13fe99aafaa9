Namespace ELPLWSServiceReference
    
    ''' <summary>
    ''' Client proxy for the ELPL contract. Each operation appears twice. One form implements the
    ''' interface and takes and returns the wrapped request and response messages. The other public
    ''' overload takes only the body, builds the wrapper and returns the unwrapped reply. Both forms
    ''' go through the one ClientBase channel of this instance, so they share its state. The first
    ''' call opens the channel if it is not already open. Once the client is in the Faulted state,
    ''' every later call on this instance throws. At that point the instance has to be aborted and
    ''' replaced rather than reused. DebuggerStepThrough makes the debugger step over all of these
    ''' members, so to watch a call, break in the caller or in the message types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ELPLClient
        Inherits System.ServiceModel.ClientBase(Of cManagerCommon.ELPLWSServiceReference.ELPL)
        Implements cManagerCommon.ELPLWSServiceReference.ELPL
        
        ''' <summary>
        ''' Takes binding and address from the application configuration. This only works when the
        ''' configuration holds exactly one client endpoint for the ELPL contract. With none, or
        ''' with more than one, ClientBase throws InvalidOperationException.
        ''' </summary>
        Public Sub New()
            ' With no arguments, ClientBase reads the client section of the configuration file
            ' while this constructor runs, so a missing or ambiguous endpoint entry fails here,
            ' before any operation is attempted. The channel factory is not opened until the first
            ' operation, so ClientCredentials and Endpoint.Behaviors can still be adjusted between
            ' construction and that first call. Once the channel has opened, changing them throws
            ' InvalidOperationException, which makes construction, then configuration, then the
            ' first call the order every caller has to keep.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks the client endpoint whose name matches endpointConfigurationName. Use it when the
        ''' configuration holds more than one endpoint for this contract, which the parameterless
        ''' form cannot handle.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' The name is matched against the name attribute of a client endpoint element for this
            ' contract, and a name that matches nothing throws here rather than at the first call.
            ' Everything else on that element applies unchanged: the binding configuration it
            ' references, its behaviour configuration and its address. Only the choice of element
            ' is made here, so two instances built with different names can use entirely different
            ' bindings against the same contract.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviours still come from the named endpoint, and only the address is
        ''' replaced. The string is turned into an EndpointAddress, so it must parse as an absolute
        ''' URI. Its scheme also has to be one the configured binding supports, or the first call
        ''' fails rather than this constructor.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Because the address is supplied per instance, several clients built from one
            ' configuration entry can each point at a different host while sharing the binding
            ' settings. The configured address on the element is ignored for this instance. The
            ' string is converted when this constructor runs, so a string that is not a valid URI
            ' fails at construction time, even though a scheme the binding cannot handle only
            ' shows up when the first operation opens the channel.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the EndpointAddress can also carry an identity and address
        ''' headers. This lets those be set per instance without touching the configuration file.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Address headers placed on the EndpointAddress are added to every outgoing message
            ' sent through this instance, because the address stays fixed for the life of the
            ' channel. Supplying a different EndpointAddress means constructing a new client,
            ' since nothing in this class changes the address after construction.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Uses no configuration at all. Everything the config would otherwise supply, such as
        ''' timeouts, message size quotas and security, must already be set on the binding passed
        ''' in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' No configuration is read on this path, so no endpoint behaviours from a config file
            ' are applied at all. Anything of that kind, such as a message inspector or
            ' credentials, has to be attached to Endpoint.Behaviors or ClientCredentials before
            ' the first operation opens the channel. The binding's SendTimeout also sets the
            ' starting OperationTimeout that bounds each call made through this instance, so that
            ' value has to be chosen here when the configuration file is not involved.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Implements ELPL.acceptClaim under a prefixed name. Callers reach it by that name or
        ''' through an ELPL reference. EditorBrowsable Advanced hides it from IntelliSense, since
        ''' callers normally use the body-only overload below. The request wrapper goes to the
        ''' channel as is, and no checks are made here for a Nothing request or a missing body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acceptClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.acceptClaimRequest) As cManagerCommon.ELPLWSServiceReference.acceptClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acceptClaim
            ' A blocking request-reply call on the calling thread. It returns when the reply
            ' arrives and throws if the binding's send timeout runs out first. A SOAP fault from
            ' the service surfaces as a FaultException. Transport failures surface as a
            ' CommunicationException or TimeoutException, and these can leave the client Faulted.
            Return MyBase.Channel.acceptClaim(request)
        End Function
        
        ''' <summary>
        ''' Body-only form. The "1" on the parameter keeps it apart from the type of the same name.
        ''' On acceptClaimResponse1, the "1" marks the reply wrapper, whose acceptClaimResponse
        ''' member holds the body the caller wants.
        ''' </summary>
        Public Function acceptClaim(ByVal acceptClaim1 As cManagerCommon.ELPLWSServiceReference.acceptClaim) As cManagerCommon.ELPLWSServiceReference.acceptClaimResponse
            ' A new request wrapper is built on every call and held only in this local variable,
            ' so nothing from one call's message can carry over into the next. Two threads calling
            ' this overload at the same time never end up sharing a wrapper between them.
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acceptClaimRequest = New cManagerCommon.ELPLWSServiceReference.acceptClaimRequest()
            ' The body has to be placed on the wrapper before the interface call below, because
            ' the wrapper is serialized when that call sends it, and setting the member afterwards
            ' would change nothing that reaches the service. Traced through: body B is stored
            ' here, the channel returns reply wrapper R of type acceptClaimResponse1, and the
            ' caller receives R.acceptClaimResponse.
            inValue.acceptClaim = acceptClaim1
            ' The cast routes the call to the interface implementation above. The class has no
            ' public acceptClaim that takes the request wrapper, so without the cast this line
            ' would not bind to it.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acceptClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acceptClaim(inValue)
            ' The body member is returned as it stands, with no check. If the reply carried no
            ' body, the caller gets Nothing rather than an exception.
            Return retVal.acceptClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acceptPartialInterimPayment. It does nothing but hand the
        ''' request wrapper to the channel, so what the service receives is exactly what the caller
        ''' put into that wrapper. The Implements clause, not the method name, ties this member to
        ''' the contract, so renaming it would leave the binding and the overload below that reaches
        ''' it through the interface intact.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acceptPartialInterimPayment(ByVal request As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentRequest) As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acceptPartialInterimPayment
            ' MyBase.Channel creates the channel from this instance's channel factory the first
            ' time it is read. After that, the same channel carries this operation and every other
            ' operation on the instance until the client is closed, aborted or faults.
            Return MyBase.Channel.acceptPartialInterimPayment(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim: the body is set on the request wrapper, and the matching
        ''' body is read back from the "1"-suffixed reply wrapper.
        ''' </summary>
        Public Function acceptPartialInterimPayment(ByVal acceptPartialInterimPayment1 As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPayment) As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentRequest = New cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentRequest()
            ' The caller's object is assigned to the wrapper member without any check. A Nothing
            ' argument is not stopped here and goes out in the wrapper as given, leaving it to the
            ' service to accept or refuse.
            inValue.acceptPartialInterimPayment = acceptPartialInterimPayment1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acceptPartialInterimPaymentResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acceptPartialInterimPayment(inValue)
            ' The reply wrapper is dropped at this point, and only its
            ' acceptPartialInterimPaymentResponse member reaches the caller. Code that needs the
            ' wrapper object itself should call the prefixed interface form instead of this
            ' overload.
            Return retVal.acceptPartialInterimPaymentResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeCPPFResponse. There is no Try block here or in
        ''' the overload below that calls it, so every exception raised by the channel passes
        ''' straight out to whoever made the call, with its original type and stack.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeCPPFResponse(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeCPPFResponse
            ' Each call on the channel is bounded by its OperationTimeout, which starts from the
            ' binding's SendTimeout. When that limit passes first, a TimeoutException is thrown,
            ' and the client cannot tell from that exception whether the service acted on the
            ' acknowledgement.
            Return MyBase.Channel.acknowledgeCPPFResponse(request)
        End Function
        
        ''' <summary>
        ''' Here "Response" is part of the operation name, not a reply. So
        ''' acknowledgeCPPFResponseRequest is the request wrapper, acknowledgeCPPFResponseResponse1
        ''' is the reply wrapper, and acknowledgeCPPFResponseResponse is the body returned. The same
        ''' holds for every operation whose name ends in Request or Response.
        ''' </summary>
        Public Function acknowledgeCPPFResponse(ByVal acknowledgeCPPFResponse1 As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponse) As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseRequest()
            inValue.acknowledgeCPPFResponse = acknowledgeCPPFResponse1
            ' The full reply wrapper is held only long enough to read its body member on the next
            ' line, and nothing on the instance keeps a reference to it afterwards.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeCPPFResponseResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeCPPFResponse(inValue)
            Return retVal.acknowledgeCPPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeClaim. The reply wrapper type is named
        ''' acknowledgeClaimResponse1, which leaves the plain name acknowledgeClaimResponse free for
        ''' the body type that the body-only overload returns to callers.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeClaimRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeClaim
            Return MyBase.Channel.acknowledgeClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type and the operation share the name
        ''' acknowledgeClaim, which is why the parameter carries the "1" suffix.
        ''' </summary>
        Public Function acknowledgeClaim(ByVal acknowledgeClaim1 As cManagerCommon.ELPLWSServiceReference.acknowledgeClaim) As cManagerCommon.ELPLWSServiceReference.acknowledgeClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeClaimRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeClaimRequest()
            inValue.acknowledgeClaim = acknowledgeClaim1
            ' The CType is a widening conversion from this class to an interface it implements, so
            ' it cannot fail at run time. Calling through the interface also keeps this line
            ' independent of the prefixed name that the implementing method happens to carry.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeClaim(inValue)
            Return retVal.acknowledgeClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeDeniedLiability. A caller that already holds a
        ''' built acknowledgeDeniedLiabilityRequest, for example one kept so that it can be resent,
        ''' can call this form directly and skip the rewrapping done by the overload below.
        ''' Resending the same wrapper is possible because it is serialized again on each call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeDeniedLiability(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeDeniedLiability
            Return MyBase.Channel.acknowledgeDeniedLiability(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. No state is checked on this side, so whether the claim is
        ''' in a stage that allows this acknowledgement is decided only by the service.
        ''' </summary>
        Public Function acknowledgeDeniedLiability(ByVal acknowledgeDeniedLiability1 As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiability) As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityRequest()
            ' The argument is stored on the wrapper exactly as received. This method reads none of
            ' its members, so whatever claim details it carries are interpreted only by the
            ' service at the far end.
            inValue.acknowledgeDeniedLiability = acknowledgeDeniedLiability1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeDeniedLiabilityResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeDeniedLiability(inValue)
            Return retVal.acknowledgeDeniedLiabilityResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeExitProcess, and the member that the cast in the
        ''' overload below lands on. Because it is Public as well as an interface member, a call
        ''' through its prefixed name and a call through an ELPL reference run the same single
        ''' statement.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeExitProcess(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeExitProcess
            Return MyBase.Channel.acknowledgeExitProcess(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body comes back as Nothing, not as an exception,
        ''' if the service sends none.
        ''' </summary>
        Public Function acknowledgeExitProcess(ByVal acknowledgeExitProcess1 As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcess) As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessResponse
            ' Each call allocates two wrappers around the one body the caller supplies: the
            ' request built here and the reply returned by the channel. The client keeps neither
            ' wrapper once the call has returned.
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessRequest()
            inValue.acknowledgeExitProcess = acknowledgeExitProcess1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeExitProcessResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeExitProcess(inValue)
            Return retVal.acknowledgeExitProcessResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeFraudStated. Whatever the service returns
        ''' arrives as an acknowledgeFraudStatedResponse1 wrapper, and this form hands that wrapper
        ''' back whole, while the overload below keeps only the body inside it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeFraudStated(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeFraudStated
            Return MyBase.Channel.acknowledgeFraudStated(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. A refusal by the service arrives as a FaultException from
        ''' the interface call, not as a Nothing return.
        ''' </summary>
        Public Function acknowledgeFraudStated(ByVal acknowledgeFraudStated1 As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStated) As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedRequest()
            inValue.acknowledgeFraudStated = acknowledgeFraudStated1
            ' If this call throws, the next line never runs, and the failed attempt leaves no
            ' trace on the instance apart from any change to the channel's state, since the
            ' wrapper lives only in a local variable.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeFraudStatedResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeFraudStated(inValue)
            Return retVal.acknowledgeFraudStatedResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeInterimPaymentDecisionTimeout. Like every
        ''' prefixed member in this class, it is Public: the EditorBrowsable attribute only hides it
        ''' from IntelliSense, and does not stop any code from calling it by name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeInterimPaymentDecisionTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeInterimPaymentDecisionTimeout
            ' The channel is shared with every other operation on this instance. If an earlier
            ' failure on any thread has already faulted it, this call throws
            ' CommunicationObjectFaultedException before anything is sent to the service.
            Return MyBase.Channel.acknowledgeInterimPaymentDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The interface call in the middle is the only place a
        ''' network exception can come from in this method.
        ''' </summary>
        Public Function acknowledgeInterimPaymentDecisionTimeout(ByVal acknowledgeInterimPaymentDecisionTimeout1 As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeout) As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest()
            ' The wrapper member carries the same name as the operation, and the parameter adds a
            ' "1", so the assignment reads as member acknowledgeInterimPaymentDecisionTimeout
            ' taking argument acknowledgeInterimPaymentDecisionTimeout1.
            inValue.acknowledgeInterimPaymentDecisionTimeout = acknowledgeInterimPaymentDecisionTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeInterimPaymentDecisionTimeout(inValue)
            Return retVal.acknowledgeInterimPaymentDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for the plain acknowledgeLiabilityAdmitted operation. The
        ''' ForChild and WithNeg variants each have their own prefixed member that invokes a
        ''' separate operation on the channel, so a change made here does not affect either of them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeLiabilityAdmitted(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeLiabilityAdmitted
            Return MyBase.Channel.acknowledgeLiabilityAdmitted(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The three acknowledgeLiabilityAdmitted operations take
        ''' different body types, so a body built for one cannot be passed to another.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmitted(ByVal acknowledgeLiabilityAdmitted1 As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmitted) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedRequest()
            inValue.acknowledgeLiabilityAdmitted = acknowledgeLiabilityAdmitted1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeLiabilityAdmitted(inValue)
            ' The caller receives the body object that came back in the reply. This class holds no
            ' reference to it afterwards, so the caller owns it from this point and may change it
            ' freely.
            Return retVal.acknowledgeLiabilityAdmittedResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeLiabilityAdmittedForChild. It differs from the
        ''' plain variant only in the contract operation it invokes on the channel, and the two
        ''' share no code path that a single edit could change for both at once.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeLiabilityAdmittedForChild(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeLiabilityAdmittedForChild
            Return MyBase.Channel.acknowledgeLiabilityAdmittedForChild(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeLiabilityAdmitted, with its own request, reply and body
        ''' types.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmittedForChild(ByVal acknowledgeLiabilityAdmittedForChild1 As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChild) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest()
            ' The wrapper member is typed as acknowledgeLiabilityAdmittedForChild, so the choice
            ' of operation is fixed at compile time by which overload the caller picks, not by
            ' anything inside the body object.
            inValue.acknowledgeLiabilityAdmittedForChild = acknowledgeLiabilityAdmittedForChild1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeLiabilityAdmittedForChild(inValue)
            Return retVal.acknowledgeLiabilityAdmittedForChildResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeLiabilityAdmittedWithNeg. As with the other two
        ''' variants, the channel call is its only statement, so how this operation is encoded on
        ''' the wire is decided by the contract interface and the binding, not by code in this
        ''' method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeLiabilityAdmittedWithNeg(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeLiabilityAdmittedWithNeg
            Return MyBase.Channel.acknowledgeLiabilityAdmittedWithNeg(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeLiabilityAdmitted, with its own request, reply and body
        ''' types.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmittedWithNeg(ByVal acknowledgeLiabilityAdmittedWithNeg1 As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNeg) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest()
            inValue.acknowledgeLiabilityAdmittedWithNeg = acknowledgeLiabilityAdmittedWithNeg1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeLiabilityAdmittedWithNeg(inValue)
            ' The value returned is the acknowledgeLiabilityAdmittedWithNegResponse member of the
            ' reply wrapper. It is handed over without being inspected, so its meaning is read
            ' only by the caller.
            Return retVal.acknowledgeLiabilityAdmittedWithNegResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeLiabilityDecisionTimeout. Repeating the call
        ''' after a TimeoutException sends a second, separate message. Nothing in this class detects
        ''' or suppresses such duplicates, so whether a repeat is harmless depends entirely on the
        ''' service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeLiabilityDecisionTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeLiabilityDecisionTimeout
            ' The call blocks the calling thread until a reply arrives or the operation timeout
            ' expires. Made from a UI thread, it therefore freezes the interface for that whole
            ' time.
            Return MyBase.Channel.acknowledgeLiabilityDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. Nothing on this side tracks or enforces any timeout. The
        ''' call only reports an acknowledgement to the service.
        ''' </summary>
        Public Function acknowledgeLiabilityDecisionTimeout(ByVal acknowledgeLiabilityDecisionTimeout1 As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeout) As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest()
            inValue.acknowledgeLiabilityDecisionTimeout = acknowledgeLiabilityDecisionTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeLiabilityDecisionTimeout(inValue)
            Return retVal.acknowledgeLiabilityDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgePartialPaymentDecision. It shares no types with
        ''' acceptPartialInterimPayment, and nothing in this class requires either operation to have
        ''' been called first on the instance.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgePartialPaymentDecision(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgePartialPaymentDecision
            Return MyBase.Channel.acknowledgePartialPaymentDecision(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is acknowledgePartialPaymentDecision and
        ''' differs from the one used by acceptPartialInterimPayment.
        ''' </summary>
        Public Function acknowledgePartialPaymentDecision(ByVal acknowledgePartialPaymentDecision1 As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecision) As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionRequest()
            ' As in every body-only overload here, the wrapper member is filled before the call,
            ' which is the one ordering rule this method depends on.
            inValue.acknowledgePartialPaymentDecision = acknowledgePartialPaymentDecision1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgePartialPaymentDecisionResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgePartialPaymentDecision(inValue)
            Return retVal.acknowledgePartialPaymentDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeRejectedInterimSettlementPack. Code that holds
        ''' an ELPL reference rather than an ELPLClient can be given any other ELPL implementation,
        ''' such as a test double, because these prefixed members are the only path from that
        ''' interface to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeRejectedInterimSettlementPack(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeRejectedInterimSettlementPack
            Return MyBase.Channel.acknowledgeRejectedInterimSettlementPack(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply is the body member of
        ''' acknowledgeRejectedInterimSettlementPackResponse1.
        ''' </summary>
        Public Function acknowledgeRejectedInterimSettlementPack(ByVal acknowledgeRejectedInterimSettlementPack1 As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPack) As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest()
            ' The argument's type is acknowledgeRejectedInterimSettlementPack, and the wrapper
            ' member that receives it carries the same name. The parameter name adds a "1" only to
            ' stay distinct from that type.
            inValue.acknowledgeRejectedInterimSettlementPack = acknowledgeRejectedInterimSettlementPack1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeRejectedInterimSettlementPack(inValue)
            Return retVal.acknowledgeRejectedInterimSettlementPackResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeStage2SPFAgreed, the first of five
        ''' acknowledgeStage2SPF operations: Agreed, Confirmation, DecisionTimeout, NotAgreed and
        ''' Repudiation. Each is a separate member calling its own channel operation, and none of
        ''' them calls another.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeStage2SPFAgreed(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeStage2SPFAgreed
            Return MyBase.Channel.acknowledgeStage2SPFAgreed(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. Each acknowledgeStage2SPF operation has its own body type,
        ''' so these calls cannot share a request object.
        ''' </summary>
        Public Function acknowledgeStage2SPFAgreed(ByVal acknowledgeStage2SPFAgreed1 As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreed) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedRequest()
            inValue.acknowledgeStage2SPFAgreed = acknowledgeStage2SPFAgreed1
            ' The reply wrapper comes from the Agreed operation only. It cannot be passed to any
            ' of the other acknowledgeStage2SPF overloads, whose reply wrapper types all differ.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFAgreedResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeStage2SPFAgreed(inValue)
            Return retVal.acknowledgeStage2SPFAgreedResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeStage2SPFConfirmation. The request wrapper is
        ''' passed on untouched, so all validation of its contents happens at the service, which
        ''' reports any rejection as a fault.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeStage2SPFConfirmation(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeStage2SPFConfirmation
            Return MyBase.Channel.acknowledgeStage2SPFConfirmation(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeStage2SPFAgreed, with its own types.
        ''' </summary>
        Public Function acknowledgeStage2SPFConfirmation(ByVal acknowledgeStage2SPFConfirmation1 As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmation) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationRequest()
            ' The body is attached here with no check that an earlier Stage2SPF call on this
            ' instance has succeeded. Any ordering between these operations is enforced by the
            ' service, not by this client.
            inValue.acknowledgeStage2SPFConfirmation = acknowledgeStage2SPFConfirmation1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFConfirmationResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeStage2SPFConfirmation(inValue)
            Return retVal.acknowledgeStage2SPFConfirmationResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeStage2SPFDecisionTimeout. The channel's own
        ''' operation timeout applies to this call exactly as it does to every other one, whatever
        ''' the operation name refers to on the service side.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeStage2SPFDecisionTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeStage2SPFDecisionTimeout
            Return MyBase.Channel.acknowledgeStage2SPFDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeStage2SPFAgreed, with its own types.
        ''' </summary>
        Public Function acknowledgeStage2SPFDecisionTimeout(ByVal acknowledgeStage2SPFDecisionTimeout1 As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeout) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest()
            ' A new acknowledgeStage2SPFDecisionTimeoutRequest is created for each call, so the
            ' same body object can be sent in several calls without any wrapper being reused.
            inValue.acknowledgeStage2SPFDecisionTimeout = acknowledgeStage2SPFDecisionTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeStage2SPFDecisionTimeout(inValue)
            Return retVal.acknowledgeStage2SPFDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeStage2SPFNotAgreed. Calls through this form skip
        ''' the body-only overload entirely, so nothing that overload does, such as extracting the
        ''' body, happens on this path.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeStage2SPFNotAgreed(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeStage2SPFNotAgreed
            Return MyBase.Channel.acknowledgeStage2SPFNotAgreed(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeStage2SPFAgreed, with its own types.
        ''' </summary>
        Public Function acknowledgeStage2SPFNotAgreed(ByVal acknowledgeStage2SPFNotAgreed1 As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreed) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedRequest()
            inValue.acknowledgeStage2SPFNotAgreed = acknowledgeStage2SPFNotAgreed1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFNotAgreedResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeStage2SPFNotAgreed(inValue)
            ' Only the body member of the NotAgreed reply is returned. If a caller needs to tell
            ' "no body" apart from a failed call, the distinction is that failures throw while an
            ' empty body returns Nothing.
            Return retVal.acknowledgeStage2SPFNotAgreedResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for acknowledgeStage2SPFRepudiation, the last of the five
        ''' acknowledgeStage2SPF operations. Like the others, it runs on the shared channel and
        ''' faults along with it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_acknowledgeStage2SPFRepudiation(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeStage2SPFRepudiation
            Return MyBase.Channel.acknowledgeStage2SPFRepudiation(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acknowledgeStage2SPFAgreed, with its own types.
        ''' </summary>
        Public Function acknowledgeStage2SPFRepudiation(ByVal acknowledgeStage2SPFRepudiation1 As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiation) As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationRequest()
            inValue.acknowledgeStage2SPFRepudiation = acknowledgeStage2SPFRepudiation1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeStage2SPFRepudiationResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeStage2SPFRepudiation(inValue)
            ' Returns the acknowledgeStage2SPFRepudiationResponse body from the reply wrapper. No
            ' conversion or copying is done in this method before the body is handed to the
            ' caller.
            Return retVal.acknowledgeStage2SPFRepudiationResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addAttachment. The complete request, content included, is
        ''' serialized into a single message before sending, so memory use on the client grows with
        ''' the size of the attachment for the length of the call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addAttachment(ByVal request As cManagerCommon.ELPLWSServiceReference.addAttachmentRequest) As cManagerCommon.ELPLWSServiceReference.addAttachmentResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addAttachment
            ' The receive limit is applied at the service. If the content travels as base64 text,
            ' a 60,000-byte file becomes 80,000 characters, which on its own already exceeds a
            ' MaxReceivedMessageSize of 65,536 bytes, the default on the standard bindings.
            Return MyBase.Channel.addAttachment(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The whole body travels in one message, so the binding's
        ''' MaxReceivedMessageSize on the service side and its send limits bound what can be
        ''' attached. An oversized message fails the call rather than being split.
        ''' </summary>
        Public Function addAttachment(ByVal addAttachment1 As cManagerCommon.ELPLWSServiceReference.addAttachment) As cManagerCommon.ELPLWSServiceReference.addAttachmentResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addAttachmentRequest = New cManagerCommon.ELPLWSServiceReference.addAttachmentRequest()
            ' The body holding the attachment is attached as given. Nothing here checks its size
            ' against the binding limits, so an oversized upload is discovered only when the call
            ' fails.
            inValue.addAttachment = addAttachment1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addAttachmentResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addAttachment(inValue)
            Return retVal.addAttachmentResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addCPPFRequest. Here the request wrapper type adds
        ''' "Request" to a name that already ends in Request, which is how addCPPFRequestRequest
        ''' comes about, and the reply wrapper is addCPPFRequestResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addCPPFRequest(ByVal request As cManagerCommon.ELPLWSServiceReference.addCPPFRequestRequest) As cManagerCommon.ELPLWSServiceReference.addCPPFRequestResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addCPPFRequest
            Return MyBase.Channel.addCPPFRequest(request)
        End Function
        
        ''' <summary>
        ''' Here "Request" is part of the operation name. So addCPPFRequestRequest is the request
        ''' wrapper, and addCPPFRequestResponse is the body returned from addCPPFRequestResponse1.
        ''' </summary>
        Public Function addCPPFRequest(ByVal addCPPFRequest1 As cManagerCommon.ELPLWSServiceReference.addCPPFRequest) As cManagerCommon.ELPLWSServiceReference.addCPPFRequestResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addCPPFRequestRequest = New cManagerCommon.ELPLWSServiceReference.addCPPFRequestRequest()
            inValue.addCPPFRequest = addCPPFRequest1
            ' Worked through the names: the body addCPPFRequest goes into addCPPFRequestRequest,
            ' the channel returns addCPPFRequestResponse1, and the next line reads its
            ' addCPPFRequestResponse member.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addCPPFRequestResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addCPPFRequest(inValue)
            Return retVal.addCPPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addCPPFResponse. The wrapper names are built by appending
        ''' to the operation name, so this wrapper is addCPPFResponseRequest and the reply wrapper
        ''' is addCPPFResponseResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addCPPFResponse(ByVal request As cManagerCommon.ELPLWSServiceReference.addCPPFResponseRequest) As cManagerCommon.ELPLWSServiceReference.addCPPFResponseResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addCPPFResponse
            Return MyBase.Channel.addCPPFResponse(request)
        End Function
        
        ''' <summary>
        ''' As with acknowledgeCPPFResponse, "Response" belongs to the operation name. The returned
        ''' body is addCPPFResponseResponse.
        ''' </summary>
        Public Function addCPPFResponse(ByVal addCPPFResponse1 As cManagerCommon.ELPLWSServiceReference.addCPPFResponse) As cManagerCommon.ELPLWSServiceReference.addCPPFResponseResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addCPPFResponseRequest = New cManagerCommon.ELPLWSServiceReference.addCPPFResponseRequest()
            inValue.addCPPFResponse = addCPPFResponse1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addCPPFResponseResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addCPPFResponse(inValue)
            ' The caller gets addCPPFResponseResponse, the body of the reply to the
            ' addCPPFResponse operation. It is not a reply to addCPPFRequest, even though the
            ' names are similar.
            Return retVal.addCPPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addClaim. The request wrapper is sent as built by the
        ''' caller, so every detail of the new claim comes from the body the caller supplied inside
        ''' it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.addClaimRequest) As cManagerCommon.ELPLWSServiceReference.addClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addClaim
            ' A TimeoutException here does not show that the claim was not created. Calling
            ' addClaim again sends a fresh message, which the service may then record as a second
            ' claim.
            Return MyBase.Channel.addClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The returned addClaimResponse is the only place the
        ''' service's reply to the new claim reaches the caller. This method keeps nothing from it.
        ''' </summary>
        Public Function addClaim(ByVal addClaim1 As cManagerCommon.ELPLWSServiceReference.addClaim) As cManagerCommon.ELPLWSServiceReference.addClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addClaimRequest = New cManagerCommon.ELPLWSServiceReference.addClaimRequest()
            inValue.addClaim = addClaim1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addClaim(inValue)
            Return retVal.addClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addInterimSPFRequest. The request wrapper is
        ''' addInterimSPFRequestRequest and the reply wrapper is addInterimSPFRequestResponse1,
        ''' following the same append rule as addCPPFRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addInterimSPFRequest(ByVal request As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestRequest) As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addInterimSPFRequest
            Return MyBase.Channel.addInterimSPFRequest(request)
        End Function
        
        ''' <summary>
        ''' "Request" is part of the operation name here. The reply body is
        ''' addInterimSPFRequestResponse.
        ''' </summary>
        Public Function addInterimSPFRequest(ByVal addInterimSPFRequest1 As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequest) As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestRequest = New cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestRequest()
            ' The addInterimSPFRequest body is placed on the wrapper member of the same name. The
            ' "1" on the parameter only keeps it apart from that type name.
            inValue.addInterimSPFRequest = addInterimSPFRequest1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addInterimSPFRequestResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addInterimSPFRequest(inValue)
            Return retVal.addInterimSPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addInterimSPFResponse. It is a separate contract operation
        ''' from addInterimSPFRequest, with its own wrapper pair, and it shares only the channel
        ''' with that operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addInterimSPFResponse(ByVal request As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseRequest) As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addInterimSPFResponse
            Return MyBase.Channel.addInterimSPFResponse(request)
        End Function
        
        ''' <summary>
        ''' "Response" is part of the operation name here. The reply body is
        ''' addInterimSPFResponseResponse.
        ''' </summary>
        Public Function addInterimSPFResponse(ByVal addInterimSPFResponse1 As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponse) As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseRequest = New cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseRequest()
            inValue.addInterimSPFResponse = addInterimSPFResponse1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addInterimSPFResponseResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addInterimSPFResponse(inValue)
            ' Only the addInterimSPFResponseResponse member is returned, and any other content of
            ' the reply wrapper is discarded at this point.
            Return retVal.addInterimSPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addStage2SPFCounterOfferByCM. Which of the two
        ''' counter-offer operations runs is fixed by which member is called, because each invokes
        ''' its own channel operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addStage2SPFCounterOfferByCM(ByVal request As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMRequest) As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addStage2SPFCounterOfferByCM
            Return MyBase.Channel.addStage2SPFCounterOfferByCM(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The ByCM and ByCR counter-offer operations take different
        ''' body types and cannot be swapped.
        ''' </summary>
        Public Function addStage2SPFCounterOfferByCM(ByVal addStage2SPFCounterOfferByCM1 As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCM) As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMRequest = New cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMRequest()
            inValue.addStage2SPFCounterOfferByCM = addStage2SPFCounterOfferByCM1
            ' The call waits for the reply and then returns the full wrapper. The body is pulled
            ' out on the next line, and the wrapper is then left unreferenced.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCMResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addStage2SPFCounterOfferByCM(inValue)
            Return retVal.addStage2SPFCounterOfferByCMResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addStage2SPFCounterOfferByCR. It forwards its request to
        ''' the channel in the same single statement as the ByCM form, but for a different contract
        ''' operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addStage2SPFCounterOfferByCR(ByVal request As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRRequest) As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addStage2SPFCounterOfferByCR
            Return MyBase.Channel.addStage2SPFCounterOfferByCR(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as addStage2SPFCounterOfferByCM, with its own request, reply and body
        ''' types.
        ''' </summary>
        Public Function addStage2SPFCounterOfferByCR(ByVal addStage2SPFCounterOfferByCR1 As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCR) As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRRequest = New cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRRequest()
            inValue.addStage2SPFCounterOfferByCR = addStage2SPFCounterOfferByCR1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addStage2SPFCounterOfferByCRResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addStage2SPFCounterOfferByCR(inValue)
            ' Returns the addStage2SPFCounterOfferByCRResponse body unchanged, which is Nothing
            ' when the reply held no body.
            Return retVal.addStage2SPFCounterOfferByCRResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addStage2SPFRequest. The name ends in Request, so the
        ''' request wrapper is addStage2SPFRequestRequest and the reply wrapper is
        ''' addStage2SPFRequestResponse1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addStage2SPFRequest(ByVal request As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestRequest) As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addStage2SPFRequest
            Return MyBase.Channel.addStage2SPFRequest(request)
        End Function
        
        ''' <summary>
        ''' "Request" is part of the operation name here. The reply body is
        ''' addStage2SPFRequestResponse.
        ''' </summary>
        Public Function addStage2SPFRequest(ByVal addStage2SPFRequest1 As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequest) As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestRequest = New cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestRequest()
            ' Filling the wrapper member is the only preparation done for this operation. No
            ' fields of the body are defaulted or derived here before it is sent.
            inValue.addStage2SPFRequest = addStage2SPFRequest1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addStage2SPFRequestResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addStage2SPFRequest(inValue)
            Return retVal.addStage2SPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for addStage2SPFResponse. It is distinct from
        ''' addStage2SPFRequest: each has its own wrapper pair and its own channel operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_addStage2SPFResponse(ByVal request As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseRequest) As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.addStage2SPFResponse
            Return MyBase.Channel.addStage2SPFResponse(request)
        End Function
        
        ''' <summary>
        ''' "Response" is part of the operation name here. The reply body is
        ''' addStage2SPFResponseResponse.
        ''' </summary>
        Public Function addStage2SPFResponse(ByVal addStage2SPFResponse1 As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponse) As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseRequest = New cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseRequest()
            inValue.addStage2SPFResponse = addStage2SPFResponse1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.addStage2SPFResponseResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).addStage2SPFResponse(inValue)
            ' The returned addStage2SPFResponseResponse is the body of the service's reply to
            ' addStage2SPFResponse, handed over as received.
            Return retVal.addStage2SPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for allocateClaimToBranch. The request wrapper goes to the
        ''' channel unchanged, so the claim and the branch are identified only by what the caller
        ''' put in the body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_allocateClaimToBranch(ByVal request As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchRequest) As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.allocateClaimToBranch
            Return MyBase.Channel.allocateClaimToBranch(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. Whether the target branch exists is checked only by the
        ''' service.
        ''' </summary>
        Public Function allocateClaimToBranch(ByVal allocateClaimToBranch1 As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranch) As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchRequest = New cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchRequest()
            inValue.allocateClaimToBranch = allocateClaimToBranch1
            ' A service-side refusal, for example of an unknown branch, comes out of this call as
            ' an exception, so the next line runs only when the service has returned a reply.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.allocateClaimToBranchResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).allocateClaimToBranch(inValue)
            Return retVal.allocateClaimToBranchResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for allocateUser. It reaches the service through the same
        ''' shared channel as deallocateUser, so a fault raised by either of them disables both
        ''' until the client is replaced.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_allocateUser(ByVal request As cManagerCommon.ELPLWSServiceReference.allocateUserRequest) As cManagerCommon.ELPLWSServiceReference.allocateUserResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.allocateUser
            Return MyBase.Channel.allocateUser(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. allocateUser and deallocateUser take separate body types.
        ''' </summary>
        Public Function allocateUser(ByVal allocateUser1 As cManagerCommon.ELPLWSServiceReference.allocateUser) As cManagerCommon.ELPLWSServiceReference.allocateUserResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.allocateUserRequest = New cManagerCommon.ELPLWSServiceReference.allocateUserRequest()
            ' The allocateUser body is attached as given. This method keeps no record of which
            ' users were allocated through it.
            inValue.allocateUser = allocateUser1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.allocateUserResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).allocateUser(inValue)
            Return retVal.allocateUserResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for deallocateUser. Nothing in this class pairs it with an
        ''' earlier allocateUser call, so it can be called on any instance regardless of what that
        ''' instance did before.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_deallocateUser(ByVal request As cManagerCommon.ELPLWSServiceReference.deallocateUserRequest) As cManagerCommon.ELPLWSServiceReference.deallocateUserResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.deallocateUser
            Return MyBase.Channel.deallocateUser(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as allocateUser, with its own types.
        ''' </summary>
        Public Function deallocateUser(ByVal deallocateUser1 As cManagerCommon.ELPLWSServiceReference.deallocateUser) As cManagerCommon.ELPLWSServiceReference.deallocateUserResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.deallocateUserRequest = New cManagerCommon.ELPLWSServiceReference.deallocateUserRequest()
            inValue.deallocateUser = deallocateUser1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.deallocateUserResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).deallocateUser(inValue)
            ' Returns the deallocateUserResponse body. A successful return only means the service
            ' replied, and what that reply contains is for the caller to read.
            Return retVal.deallocateUserResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for exitProcess. It takes an exitProcessRequest wrapper with a
        ''' single body member, unlike exitRejectedClaim near the end of the class, whose request
        ''' carries claimData and userAuth.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_exitProcess(ByVal request As cManagerCommon.ELPLWSServiceReference.exitProcessRequest) As cManagerCommon.ELPLWSServiceReference.exitProcessResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.exitProcess
            Return MyBase.Channel.exitProcess(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. exitProcess and exitRejectedClaim are distinct operations
        ''' with different request shapes.
        ''' </summary>
        Public Function exitProcess(ByVal exitProcess1 As cManagerCommon.ELPLWSServiceReference.exitProcess) As cManagerCommon.ELPLWSServiceReference.exitProcessResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.exitProcessRequest = New cManagerCommon.ELPLWSServiceReference.exitProcessRequest()
            inValue.exitProcess = exitProcess1
            ' The interface call either returns exitProcessResponse1 or throws. No partial result
            ' is possible from this line.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.exitProcessResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).exitProcess(inValue)
            Return retVal.exitProcessResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for extendInterimPaymentDecisionTimeout. The extension is
        ''' expressed entirely in the request wrapper the caller supplies, and this member adds
        ''' nothing to it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_extendInterimPaymentDecisionTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.extendInterimPaymentDecisionTimeout
            ' The client's own operation timeout still bounds this call, and it is not lengthened
            ' by the extension being requested.
            Return MyBase.Channel.extendInterimPaymentDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The extension is requested from the service, and no time
        ''' is computed or checked on this side.
        ''' </summary>
        Public Function extendInterimPaymentDecisionTimeout(ByVal extendInterimPaymentDecisionTimeout1 As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeout) As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutRequest()
            inValue.extendInterimPaymentDecisionTimeout = extendInterimPaymentDecisionTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.extendInterimPaymentDecisionTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).extendInterimPaymentDecisionTimeout(inValue)
            Return retVal.extendInterimPaymentDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for extendStage2SPFCounterOfferTimeout. It has its own wrapper
        ''' pair and channel operation, separate from the other two extend operations.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_extendStage2SPFCounterOfferTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.extendStage2SPFCounterOfferTimeout
            Return MyBase.Channel.extendStage2SPFCounterOfferTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as extendInterimPaymentDecisionTimeout, with its own types.
        ''' </summary>
        Public Function extendStage2SPFCounterOfferTimeout(ByVal extendStage2SPFCounterOfferTimeout1 As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeout) As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest()
            ' The body is attached without any check of the time values it may carry. Those are
            ' evaluated only by the service.
            inValue.extendStage2SPFCounterOfferTimeout = extendStage2SPFCounterOfferTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).extendStage2SPFCounterOfferTimeout(inValue)
            Return retVal.extendStage2SPFCounterOfferTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for extendStage2SPFDecisionTimeout, the third of the extend
        ''' operations. Like the others, its one statement is the channel call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_extendStage2SPFDecisionTimeout(ByVal request As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutRequest) As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.extendStage2SPFDecisionTimeout
            Return MyBase.Channel.extendStage2SPFDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as extendInterimPaymentDecisionTimeout, with its own types.
        ''' </summary>
        Public Function extendStage2SPFDecisionTimeout(ByVal extendStage2SPFDecisionTimeout1 As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeout) As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutRequest = New cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutRequest()
            inValue.extendStage2SPFDecisionTimeout = extendStage2SPFDecisionTimeout1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.extendStage2SPFDecisionTimeoutResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).extendStage2SPFDecisionTimeout(inValue)
            ' Returns the extendStage2SPFDecisionTimeoutResponse body taken from the reply
            ' wrapper, without inspecting it.
            Return retVal.extendStage2SPFDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for forceUnlockClaim. Nothing in this class restricts who may
        ''' call it, so whether a force unlock is allowed is decided by the service from the request
        ''' it receives.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_forceUnlockClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.forceUnlockClaimRequest) As cManagerCommon.ELPLWSServiceReference.forceUnlockClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.forceUnlockClaim
            Return MyBase.Channel.forceUnlockClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. It is a separate operation from unlockClaim with its own
        ''' body type.
        ''' </summary>
        Public Function forceUnlockClaim(ByVal forceUnlockClaim1 As cManagerCommon.ELPLWSServiceReference.forceUnlockClaim) As cManagerCommon.ELPLWSServiceReference.forceUnlockClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.forceUnlockClaimRequest = New cManagerCommon.ELPLWSServiceReference.forceUnlockClaimRequest()
            inValue.forceUnlockClaim = forceUnlockClaim1
            ' The reply wrapper comes from forceUnlockClaim, which is a different channel
            ' operation from unlockClaim, even though both act on claim locks.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.forceUnlockClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).forceUnlockClaim(inValue)
            Return retVal.forceUnlockClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getAttachment. The whole reply is buffered before this call
        ''' returns, so memory use on the client grows with the size of the attachment being
        ''' fetched.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getAttachment(ByVal request As cManagerCommon.ELPLWSServiceReference.getAttachmentRequest) As cManagerCommon.ELPLWSServiceReference.getAttachmentResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getAttachment
            ' The reply size is checked on this side against the binding's MaxReceivedMessageSize.
            ' If the content comes back as base64 text, a 60,000-byte file already needs about
            ' 80,000 bytes of message and exceeds the 65,536-byte default of the standard
            ' bindings.
            Return MyBase.Channel.getAttachment(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The whole attachment comes back in one reply. A reply
        ''' larger than the binding's MaxReceivedMessageSize fails with a CommunicationException,
        ''' and the client may then be Faulted.
        ''' </summary>
        Public Function getAttachment(ByVal getAttachment1 As cManagerCommon.ELPLWSServiceReference.getAttachment) As cManagerCommon.ELPLWSServiceReference.getAttachmentResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getAttachmentRequest = New cManagerCommon.ELPLWSServiceReference.getAttachmentRequest()
            inValue.getAttachment = getAttachment1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getAttachmentResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getAttachment(inValue)
            ' The getAttachmentResponse body returned here holds everything the service sent for
            ' this request, as no further reads are made to complete it.
            Return retVal.getAttachmentResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getAttachmentsList. Along with MaxReceivedMessageSize, the
        ''' binding's readerQuotas, such as MaxArrayLength and MaxStringContentLength, can also make
        ''' a large list fail while it is being read.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getAttachmentsList(ByVal request As cManagerCommon.ELPLWSServiceReference.getAttachmentsListRequest) As cManagerCommon.ELPLWSServiceReference.getAttachmentsListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getAttachmentsList
            Return MyBase.Channel.getAttachmentsList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The list arrives in one reply, so its size is bounded by
        ''' the binding's receive quotas.
        ''' </summary>
        Public Function getAttachmentsList(ByVal getAttachmentsList1 As cManagerCommon.ELPLWSServiceReference.getAttachmentsList) As cManagerCommon.ELPLWSServiceReference.getAttachmentsListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getAttachmentsListRequest = New cManagerCommon.ELPLWSServiceReference.getAttachmentsListRequest()
            inValue.getAttachmentsList = getAttachmentsList1
            ' Returns the getAttachmentsListResponse body in one piece. This class offers no
            ' paging or continuation, so a larger list needs larger quotas, not repeated calls
            ' through this method.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getAttachmentsListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getAttachmentsList(inValue)
            Return retVal.getAttachmentsListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getBranchesList. It only reads from the service, so calling
        ''' it repeatedly adds load but sends no change to the service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getBranchesList(ByVal request As cManagerCommon.ELPLWSServiceReference.getBranchesListRequest) As cManagerCommon.ELPLWSServiceReference.getBranchesListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getBranchesList
            Return MyBase.Channel.getBranchesList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The list arrives in one reply, bounded by the binding's
        ''' receive quotas.
        ''' </summary>
        Public Function getBranchesList(ByVal getBranchesList1 As cManagerCommon.ELPLWSServiceReference.getBranchesList) As cManagerCommon.ELPLWSServiceReference.getBranchesListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getBranchesListRequest = New cManagerCommon.ELPLWSServiceReference.getBranchesListRequest()
            inValue.getBranchesList = getBranchesList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getBranchesListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getBranchesList(inValue)
            ' Returns the getBranchesListResponse body. No copy of the list is cached on the
            ' instance, so every call goes back to the service.
            Return retVal.getBranchesListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getClaim. The request wrapper identifies the claim through
        ''' the body the caller supplied, and this member adds nothing to that.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.getClaimRequest) As cManagerCommon.ELPLWSServiceReference.getClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getClaim
            ' A fresh round trip is made on every call. Two consecutive calls can return different
            ' data if the claim changes on the service in between.
            Return MyBase.Channel.getClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The claim arrives as the getClaimResponse body, and this
        ''' method keeps no copy of it.
        ''' </summary>
        Public Function getClaim(ByVal getClaim1 As cManagerCommon.ELPLWSServiceReference.getClaim) As cManagerCommon.ELPLWSServiceReference.getClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getClaimRequest = New cManagerCommon.ELPLWSServiceReference.getClaimRequest()
            inValue.getClaim = getClaim1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getClaim(inValue)
            Return retVal.getClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getClaimsList. The whole list arrives in one reply, and its
        ''' length is limited only by what the service returns and what the binding quotas allow.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getClaimsList(ByVal request As cManagerCommon.ELPLWSServiceReference.getClaimsListRequest) As cManagerCommon.ELPLWSServiceReference.getClaimsListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getClaimsList
            Return MyBase.Channel.getClaimsList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The list arrives in one reply, bounded by the binding's
        ''' receive quotas.
        ''' </summary>
        Public Function getClaimsList(ByVal getClaimsList1 As cManagerCommon.ELPLWSServiceReference.getClaimsList) As cManagerCommon.ELPLWSServiceReference.getClaimsListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getClaimsListRequest = New cManagerCommon.ELPLWSServiceReference.getClaimsListRequest()
            inValue.getClaimsList = getClaimsList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getClaimsListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getClaimsList(inValue)
            ' Returns the getClaimsListResponse body. An empty list and a missing body are
            ' different outcomes, and this line passes either one through unchanged.
            Return retVal.getClaimsListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getClaimsStatus. The request wrapper is sent without
        ''' change, so which claims are covered is set entirely by the caller's body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getClaimsStatus(ByVal request As cManagerCommon.ELPLWSServiceReference.getClaimsStatusRequest) As cManagerCommon.ELPLWSServiceReference.getClaimsStatusResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getClaimsStatus
            Return MyBase.Channel.getClaimsStatus(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body is getClaimsStatusResponse.
        ''' </summary>
        Public Function getClaimsStatus(ByVal getClaimsStatus1 As cManagerCommon.ELPLWSServiceReference.getClaimsStatus) As cManagerCommon.ELPLWSServiceReference.getClaimsStatusResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getClaimsStatusRequest = New cManagerCommon.ELPLWSServiceReference.getClaimsStatusRequest()
            inValue.getClaimsStatus = getClaimsStatus1
            ' The status is read at the moment of the call. Nothing in this class refreshes it or
            ' keeps it.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getClaimsStatusResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getClaimsStatus(inValue)
            Return retVal.getClaimsStatusResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getHospitalsList. The reply is bounded by the same binding
        ''' receive quotas as the other list operations in this class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getHospitalsList(ByVal request As cManagerCommon.ELPLWSServiceReference.getHospitalsListRequest) As cManagerCommon.ELPLWSServiceReference.getHospitalsListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getHospitalsList
            Return MyBase.Channel.getHospitalsList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The list arrives in one reply, bounded by the binding's
        ''' receive quotas.
        ''' </summary>
        Public Function getHospitalsList(ByVal getHospitalsList1 As cManagerCommon.ELPLWSServiceReference.getHospitalsList) As cManagerCommon.ELPLWSServiceReference.getHospitalsListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getHospitalsListRequest = New cManagerCommon.ELPLWSServiceReference.getHospitalsListRequest()
            ' The getHospitalsList body is attached as given, and any filtering it carries is
            ' applied by the service.
            inValue.getHospitalsList = getHospitalsList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getHospitalsListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getHospitalsList(inValue)
            Return retVal.getHospitalsListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getMyUsersList. The users returned depend on whatever the
        ''' service takes from the request and from the credentials this instance sends, which the
        ''' client does not pick here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getMyUsersList(ByVal request As cManagerCommon.ELPLWSServiceReference.getMyUsersListRequest) As cManagerCommon.ELPLWSServiceReference.getMyUsersListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getMyUsersList
            Return MyBase.Channel.getMyUsersList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body is getMyUsersListResponse.
        ''' </summary>
        Public Function getMyUsersList(ByVal getMyUsersList1 As cManagerCommon.ELPLWSServiceReference.getMyUsersList) As cManagerCommon.ELPLWSServiceReference.getMyUsersListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getMyUsersListRequest = New cManagerCommon.ELPLWSServiceReference.getMyUsersListRequest()
            inValue.getMyUsersList = getMyUsersList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getMyUsersListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getMyUsersList(inValue)
            ' Returns the getMyUsersListResponse body. No user data is kept on the instance after
            ' the call.
            Return retVal.getMyUsersListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getNotificationsList. A caller that processes notifications
        ''' and then calls removeNotification does so in two separate round trips, and notifications
        ''' that arrive between them are not seen by the first call.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getNotificationsList(ByVal request As cManagerCommon.ELPLWSServiceReference.getNotificationsListRequest) As cManagerCommon.ELPLWSServiceReference.getNotificationsListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getNotificationsList
            Return MyBase.Channel.getNotificationsList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. Reading the list does not remove anything, because
        ''' removeNotification is a separate call.
        ''' </summary>
        Public Function getNotificationsList(ByVal getNotificationsList1 As cManagerCommon.ELPLWSServiceReference.getNotificationsList) As cManagerCommon.ELPLWSServiceReference.getNotificationsListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getNotificationsListRequest = New cManagerCommon.ELPLWSServiceReference.getNotificationsListRequest()
            ' The getNotificationsList body is attached as given. This method does not track which
            ' notifications were already seen.
            inValue.getNotificationsList = getNotificationsList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getNotificationsListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getNotificationsList(inValue)
            Return retVal.getNotificationsListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getOrganisation. It is a plain read forwarded to the
        ''' channel, and it has no effect on the instance beyond opening the channel if that has not
        ''' happened yet.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getOrganisation(ByVal request As cManagerCommon.ELPLWSServiceReference.getOrganisationRequest) As cManagerCommon.ELPLWSServiceReference.getOrganisationResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getOrganisation
            Return MyBase.Channel.getOrganisation(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body is getOrganisationResponse.
        ''' </summary>
        Public Function getOrganisation(ByVal getOrganisation1 As cManagerCommon.ELPLWSServiceReference.getOrganisation) As cManagerCommon.ELPLWSServiceReference.getOrganisationResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getOrganisationRequest = New cManagerCommon.ELPLWSServiceReference.getOrganisationRequest()
            inValue.getOrganisation = getOrganisation1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getOrganisationResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getOrganisation(inValue)
            ' Returns the getOrganisationResponse body. Nothing here caches it, so every call
            ' costs a new round trip.
            Return retVal.getOrganisationResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getPrintableDocument. The document content is in the reply,
        ''' so its size is limited by the binding's MaxReceivedMessageSize and readerQuotas on this
        ''' side.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getPrintableDocument(ByVal request As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentRequest) As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getPrintableDocument
            ' A document too large for the quotas fails here with a CommunicationException, which
            ' can fault the shared channel and stop every later call on this instance.
            Return MyBase.Channel.getPrintableDocument(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The document comes back whole in one reply, so the
        ''' binding's MaxReceivedMessageSize caps its size.
        ''' </summary>
        Public Function getPrintableDocument(ByVal getPrintableDocument1 As cManagerCommon.ELPLWSServiceReference.getPrintableDocument) As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentRequest = New cManagerCommon.ELPLWSServiceReference.getPrintableDocumentRequest()
            inValue.getPrintableDocument = getPrintableDocument1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getPrintableDocument(inValue)
            Return retVal.getPrintableDocumentResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getPrintableDocumentsList. It returns the list, while the
        ''' documents themselves are fetched one at a time through getPrintableDocument.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getPrintableDocumentsList(ByVal request As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListRequest) As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getPrintableDocumentsList
            Return MyBase.Channel.getPrintableDocumentsList(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The list arrives in one reply, bounded by the binding's
        ''' receive quotas.
        ''' </summary>
        Public Function getPrintableDocumentsList(ByVal getPrintableDocumentsList1 As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsList) As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListRequest = New cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListRequest()
            inValue.getPrintableDocumentsList = getPrintableDocumentsList1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getPrintableDocumentsListResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getPrintableDocumentsList(inValue)
            ' Returns the getPrintableDocumentsListResponse body exactly as it came back in the
            ' reply.
            Return retVal.getPrintableDocumentsListResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for getSystemProcessVersion. Because it only reads, it can be
        ''' used to test that the channel opens and the endpoint answers before any operation that
        ''' changes data.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_getSystemProcessVersion(ByVal request As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionRequest) As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.getSystemProcessVersion
            Return MyBase.Channel.getSystemProcessVersion(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body is getSystemProcessVersionResponse.
        ''' </summary>
        Public Function getSystemProcessVersion(ByVal getSystemProcessVersion1 As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersion) As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionRequest = New cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionRequest()
            inValue.getSystemProcessVersion = getSystemProcessVersion1
            ' Like every other call, this first use of the channel opens it. After that,
            ' ClientCredentials and endpoint behaviours can no longer be changed on this instance.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.getSystemProcessVersionResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).getSystemProcessVersion(inValue)
            Return retVal.getSystemProcessVersionResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for lockClaim. Nothing in this class pairs it with unlockClaim,
        ''' so a caller that needs the release to happen even when an exception occurs has to call
        ''' unlockClaim from its own Finally block.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_lockClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.lockClaimRequest) As cManagerCommon.ELPLWSServiceReference.lockClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.lockClaim
            ' If this call times out, the client cannot tell whether the service recorded the
            ' lock. A later unlockClaim or forceUnlockClaim is then the only way to clear it from
            ' this side.
            Return MyBase.Channel.lockClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. No lock is held or tracked by this client. The lock exists
        ''' only as the service records it.
        ''' </summary>
        Public Function lockClaim(ByVal lockClaim1 As cManagerCommon.ELPLWSServiceReference.lockClaim) As cManagerCommon.ELPLWSServiceReference.lockClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.lockClaimRequest = New cManagerCommon.ELPLWSServiceReference.lockClaimRequest()
            inValue.lockClaim = lockClaim1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.lockClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).lockClaim(inValue)
            ' Returns the lockClaimResponse body. Nothing on the instance records that a lock was
            ' requested.
            Return retVal.lockClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for reassignToAnotherCM. The target of the reassignment is
        ''' carried only in the request wrapper, and this member adds nothing to the request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_reassignToAnotherCM(ByVal request As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMRequest) As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.reassignToAnotherCM
            Return MyBase.Channel.reassignToAnotherCM(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is reassignToAnotherCM.
        ''' </summary>
        Public Function reassignToAnotherCM(ByVal reassignToAnotherCM1 As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCM) As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMRequest = New cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMRequest()
            inValue.reassignToAnotherCM = reassignToAnotherCM1
            ' Only the reassignToAnotherCMResponse body is returned. The caller reads it to learn
            ' what the service did.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.reassignToAnotherCMResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).reassignToAnotherCM(inValue)
            Return retVal.reassignToAnotherCMResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for rejectClaimToCR. A rejection the service refuses arrives as
        ''' an exception from this call, not as a reply body.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_rejectClaimToCR(ByVal request As cManagerCommon.ELPLWSServiceReference.rejectClaimToCRRequest) As cManagerCommon.ELPLWSServiceReference.rejectClaimToCRResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.rejectClaimToCR
            Return MyBase.Channel.rejectClaimToCR(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is rejectClaimToCR.
        ''' </summary>
        Public Function rejectClaimToCR(ByVal rejectClaimToCR1 As cManagerCommon.ELPLWSServiceReference.rejectClaimToCR) As cManagerCommon.ELPLWSServiceReference.rejectClaimToCRResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.rejectClaimToCRRequest = New cManagerCommon.ELPLWSServiceReference.rejectClaimToCRRequest()
            ' The rejectClaimToCR body is attached as given, and nothing in this method checks
            ' that the claim is in a state where it can be rejected.
            inValue.rejectClaimToCR = rejectClaimToCR1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.rejectClaimToCRResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).rejectClaimToCR(inValue)
            Return retVal.rejectClaimToCRResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for rejectInterimSettlementPack. It runs through the same
        ''' shared channel as acknowledgeRejectedInterimSettlementPack, but invokes a different
        ''' contract operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_rejectInterimSettlementPack(ByVal request As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackRequest) As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.rejectInterimSettlementPack
            Return MyBase.Channel.rejectInterimSettlementPack(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. It is a separate operation from
        ''' acknowledgeRejectedInterimSettlementPack.
        ''' </summary>
        Public Function rejectInterimSettlementPack(ByVal rejectInterimSettlementPack1 As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPack) As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackRequest = New cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackRequest()
            inValue.rejectInterimSettlementPack = rejectInterimSettlementPack1
            ' Returns the rejectInterimSettlementPackResponse body from the reply wrapper, which
            ' is Nothing if the reply held none.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.rejectInterimSettlementPackResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).rejectInterimSettlementPack(inValue)
            Return retVal.rejectInterimSettlementPackResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for removeNotification. Calling it twice for the same
        ''' notification sends two separate messages. What the second one does is decided by the
        ''' service.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_removeNotification(ByVal request As cManagerCommon.ELPLWSServiceReference.removeNotificationRequest) As cManagerCommon.ELPLWSServiceReference.removeNotificationResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.removeNotification
            Return MyBase.Channel.removeNotification(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The reply body is removeNotificationResponse.
        ''' </summary>
        Public Function removeNotification(ByVal removeNotification1 As cManagerCommon.ELPLWSServiceReference.removeNotification) As cManagerCommon.ELPLWSServiceReference.removeNotificationResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.removeNotificationRequest = New cManagerCommon.ELPLWSServiceReference.removeNotificationRequest()
            ' The removeNotification body is attached as given, and identifies which notification
            ' to remove only through its own contents.
            inValue.removeNotification = removeNotification1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.removeNotificationResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).removeNotification(inValue)
            Return retVal.removeNotificationResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for resendRejectedClaim. It is a separate operation from
        ''' addClaim, so resending goes through its own wrapper pair and not through the add path.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_resendRejectedClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.resendRejectedClaimRequest) As cManagerCommon.ELPLWSServiceReference.resendRejectedClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.resendRejectedClaim
            Return MyBase.Channel.resendRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is resendRejectedClaim.
        ''' </summary>
        Public Function resendRejectedClaim(ByVal resendRejectedClaim1 As cManagerCommon.ELPLWSServiceReference.resendRejectedClaim) As cManagerCommon.ELPLWSServiceReference.resendRejectedClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.resendRejectedClaimRequest = New cManagerCommon.ELPLWSServiceReference.resendRejectedClaimRequest()
            inValue.resendRejectedClaim = resendRejectedClaim1
            ' The reply wrapper comes from resendRejectedClaim. The body is read from it on the
            ' next line.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.resendRejectedClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).resendRejectedClaim(inValue)
            Return retVal.resendRejectedClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for returnToStartOfStage21. The trailing "1" of Stage21 is part
        ''' of the operation name, so the request wrapper is returnToStartOfStage21Request and the
        ''' reply wrapper is returnToStartOfStage21Response1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_returnToStartOfStage21(ByVal request As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Request) As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Response1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.returnToStartOfStage21
            Return MyBase.Channel.returnToStartOfStage21(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The parameter is returnToStartOfStage21 with the usual "1"
        ''' suffix, and the reply body is returnToStartOfStage21Response.
        ''' </summary>
        Public Function returnToStartOfStage21(ByVal returnToStartOfStage211 As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21) As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Response
            Dim inValue As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Request = New cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Request()
            ' The "1" suffix rule applied to a name that already ends in 1: returnToStartOfStage21
            ' plus "1" gives the parameter returnToStartOfStage211, which is the value stored in
            ' the wrapper member returnToStartOfStage21.
            inValue.returnToStartOfStage21 = returnToStartOfStage211
            Dim retVal As cManagerCommon.ELPLWSServiceReference.returnToStartOfStage21Response1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).returnToStartOfStage21(inValue)
            Return retVal.returnToStartOfStage21Response
        End Function
        
        ''' <summary>
        ''' Interface implementation for searchClaims. All matches come back in one reply, so a
        ''' broad search is limited by the binding's receive quotas rather than by anything in this
        ''' class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_searchClaims(ByVal request As cManagerCommon.ELPLWSServiceReference.searchClaimsRequest) As cManagerCommon.ELPLWSServiceReference.searchClaimsResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.searchClaims
            Return MyBase.Channel.searchClaims(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The results arrive in one reply, bounded by the binding's
        ''' receive quotas.
        ''' </summary>
        Public Function searchClaims(ByVal searchClaims1 As cManagerCommon.ELPLWSServiceReference.searchClaims) As cManagerCommon.ELPLWSServiceReference.searchClaimsResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.searchClaimsRequest = New cManagerCommon.ELPLWSServiceReference.searchClaimsRequest()
            ' The search criteria in the searchClaims body are sent as given. No criteria are
            ' added, trimmed or checked here.
            inValue.searchClaims = searchClaims1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.searchClaimsResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).searchClaims(inValue)
            Return retVal.searchClaimsResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for searchCompensators. It invokes a different channel
        ''' operation from searchCompensatorsByInsurerIndex, although both search the same kind of
        ''' data.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_searchCompensators(ByVal request As cManagerCommon.ELPLWSServiceReference.searchCompensatorsRequest) As cManagerCommon.ELPLWSServiceReference.searchCompensatorsResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.searchCompensators
            Return MyBase.Channel.searchCompensators(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. It has its own body type, separate from
        ''' searchCompensatorsByInsurerIndex.
        ''' </summary>
        Public Function searchCompensators(ByVal searchCompensators1 As cManagerCommon.ELPLWSServiceReference.searchCompensators) As cManagerCommon.ELPLWSServiceReference.searchCompensatorsResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.searchCompensatorsRequest = New cManagerCommon.ELPLWSServiceReference.searchCompensatorsRequest()
            inValue.searchCompensators = searchCompensators1
            ' Returns the searchCompensatorsResponse body, and the results are not cached on the
            ' instance.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.searchCompensatorsResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).searchCompensators(inValue)
            Return retVal.searchCompensatorsResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for searchCompensatorsByInsurerIndex. As with the other
        ''' prefixed members, its single channel call is where any communication exception for this
        ''' operation is raised.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_searchCompensatorsByInsurerIndex(ByVal request As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexRequest) As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.searchCompensatorsByInsurerIndex
            Return MyBase.Channel.searchCompensatorsByInsurerIndex(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as searchCompensators, with its own types.
        ''' </summary>
        Public Function searchCompensatorsByInsurerIndex(ByVal searchCompensatorsByInsurerIndex1 As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndex) As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexRequest = New cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexRequest()
            inValue.searchCompensatorsByInsurerIndex = searchCompensatorsByInsurerIndex1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.searchCompensatorsByInsurerIndexResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).searchCompensatorsByInsurerIndex(inValue)
            ' Returns the searchCompensatorsByInsurerIndexResponse body taken from the reply
            ' wrapper as it stands.
            Return retVal.searchCompensatorsByInsurerIndexResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for sendLiabilityDecision. The decision is expressed entirely
        ''' in the request wrapper, and this member forwards it without change.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_sendLiabilityDecision(ByVal request As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionRequest) As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.sendLiabilityDecision
            Return MyBase.Channel.sendLiabilityDecision(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is sendLiabilityDecision.
        ''' </summary>
        Public Function sendLiabilityDecision(ByVal sendLiabilityDecision1 As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecision) As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionRequest = New cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionRequest()
            inValue.sendLiabilityDecision = sendLiabilityDecision1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.sendLiabilityDecisionResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).sendLiabilityDecision(inValue)
            ' A returned body means the service replied. This method draws no conclusion from its
            ' contents.
            Return retVal.sendLiabilityDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for setInterimPaymentNeeded. It forwards the caller's wrapper
        ''' to the shared channel, and it faults along with every other operation on the instance.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_setInterimPaymentNeeded(ByVal request As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededRequest) As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.setInterimPaymentNeeded
            Return MyBase.Channel.setInterimPaymentNeeded(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is setInterimPaymentNeeded.
        ''' </summary>
        Public Function setInterimPaymentNeeded(ByVal setInterimPaymentNeeded1 As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeeded) As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededRequest = New cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededRequest()
            ' The setInterimPaymentNeeded body is attached as given, and no value inside it is
            ' checked on this side.
            inValue.setInterimPaymentNeeded = setInterimPaymentNeeded1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.setInterimPaymentNeededResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).setInterimPaymentNeeded(inValue)
            Return retVal.setInterimPaymentNeededResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for setStage21Payment. Amounts or other payment data travel in
        ''' the body unchanged, because no arithmetic or rounding is done anywhere in this class.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_setStage21Payment(ByVal request As cManagerCommon.ELPLWSServiceReference.setStage21PaymentRequest) As cManagerCommon.ELPLWSServiceReference.setStage21PaymentResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.setStage21Payment
            Return MyBase.Channel.setStage21Payment(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is setStage21Payment.
        ''' </summary>
        Public Function setStage21Payment(ByVal setStage21Payment1 As cManagerCommon.ELPLWSServiceReference.setStage21Payment) As cManagerCommon.ELPLWSServiceReference.setStage21PaymentResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.setStage21PaymentRequest = New cManagerCommon.ELPLWSServiceReference.setStage21PaymentRequest()
            inValue.setStage21Payment = setStage21Payment1
            ' The reply wrapper comes from setStage21Payment, and only its body member is passed
            ' on to the caller.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.setStage21PaymentResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).setStage21Payment(inValue)
            Return retVal.setStage21PaymentResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for setStage2SPFAgreementDecision. It is separate from the
        ''' acknowledgeStage2SPF operations, with its own wrapper pair and channel operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_setStage2SPFAgreementDecision(ByVal request As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionRequest) As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.setStage2SPFAgreementDecision
            Return MyBase.Channel.setStage2SPFAgreementDecision(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is setStage2SPFAgreementDecision.
        ''' </summary>
        Public Function setStage2SPFAgreementDecision(ByVal setStage2SPFAgreementDecision1 As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecision) As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionRequest = New cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionRequest()
            inValue.setStage2SPFAgreementDecision = setStage2SPFAgreementDecision1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.setStage2SPFAgreementDecisionResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).setStage2SPFAgreementDecision(inValue)
            ' Returns the setStage2SPFAgreementDecisionResponse body as received from the service.
            Return retVal.setStage2SPFAgreementDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for setStage2SPFCounterOfferNeeded. The counter offer itself is
        ''' sent by the two addStage2SPFCounterOffer operations, and this member invokes neither of
        ''' them.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_setStage2SPFCounterOfferNeeded(ByVal request As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededRequest) As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.setStage2SPFCounterOfferNeeded
            Return MyBase.Channel.setStage2SPFCounterOfferNeeded(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is setStage2SPFCounterOfferNeeded.
        ''' </summary>
        Public Function setStage2SPFCounterOfferNeeded(ByVal setStage2SPFCounterOfferNeeded1 As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeeded) As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededRequest = New cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededRequest()
            ' The setStage2SPFCounterOfferNeeded body is attached as given, and no default values
            ' are filled in here.
            inValue.setStage2SPFCounterOfferNeeded = setStage2SPFCounterOfferNeeded1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.setStage2SPFCounterOfferNeededResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).setStage2SPFCounterOfferNeeded(inValue)
            Return retVal.setStage2SPFCounterOfferNeededResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for stateFraud. It is a different contract operation from
        ''' acknowledgeFraudStated, and this class calls neither from the other.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_stateFraud(ByVal request As cManagerCommon.ELPLWSServiceReference.stateFraudRequest) As cManagerCommon.ELPLWSServiceReference.stateFraudResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.stateFraud
            Return MyBase.Channel.stateFraud(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. The body type is stateFraud.
        ''' </summary>
        Public Function stateFraud(ByVal stateFraud1 As cManagerCommon.ELPLWSServiceReference.stateFraud) As cManagerCommon.ELPLWSServiceReference.stateFraudResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.stateFraudRequest = New cManagerCommon.ELPLWSServiceReference.stateFraudRequest()
            inValue.stateFraud = stateFraud1
            ' A refusal by the service surfaces from this call as an exception, so the next line
            ' runs only when a reply has arrived.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.stateFraudResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).stateFraud(inValue)
            Return retVal.stateFraudResponse
        End Function
        
        ''' <summary>
        ''' Interface implementation for unlockClaim. Like lockClaim, it forwards the request and
        ''' keeps nothing about the lock on the instance.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ELPLWSServiceReference_ELPL_unlockClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.unlockClaimRequest) As cManagerCommon.ELPLWSServiceReference.unlockClaimResponse1 Implements cManagerCommon.ELPLWSServiceReference.ELPL.unlockClaim
            ' When this call fails after lockClaim succeeded, the lock stays as the service
            ' recorded it. forceUnlockClaim is a separate operation, and it is not tried
            ' automatically.
            Return MyBase.Channel.unlockClaim(request)
        End Function
        
        ''' <summary>
        ''' Same wrapping as acceptClaim. It has its own body type, separate from forceUnlockClaim.
        ''' </summary>
        Public Function unlockClaim(ByVal unlockClaim1 As cManagerCommon.ELPLWSServiceReference.unlockClaim) As cManagerCommon.ELPLWSServiceReference.unlockClaimResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.unlockClaimRequest = New cManagerCommon.ELPLWSServiceReference.unlockClaimRequest()
            inValue.unlockClaim = unlockClaim1
            Dim retVal As cManagerCommon.ELPLWSServiceReference.unlockClaimResponse1 = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).unlockClaim(inValue)
            ' Returns the unlockClaimResponse body. A successful return shows only that the
            ' service replied.
            Return retVal.unlockClaimResponse
        End Function
        
        ''' <summary>
        ''' Unlike the operations above, this interface implementation carries the plain operation
        ''' name. The body-only form below is an overload told apart by its parameter list. The
        ''' reply type has no "1" suffix.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function acknowledgeRejectedClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedClaimRequest) As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedClaimResponse Implements cManagerCommon.ELPLWSServiceReference.ELPL.acknowledgeRejectedClaim
            ' Overload resolution separates the two acknowledgeRejectedClaim members by argument
            ' count: a call with one acknowledgeRejectedClaimRequest argument reaches this form,
            ' and a call with claimData and userAuth reaches the body-only form.
            Return MyBase.Channel.acknowledgeRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' This request wrapper holds two members, claimData and userAuth, instead of a single
        ''' body. Both are set from the arguments as given, and neither is checked for Nothing here.
        ''' The body returned is claimInfoResponse, the same type exitRejectedClaim returns.
        ''' </summary>
        Public Function acknowledgeRejectedClaim(ByVal claimData As cManagerCommon.ELPLWSServiceReference.claimData, ByVal userAuth As cManagerCommon.ELPLWSServiceReference.userAuth) As cManagerCommon.ELPLWSServiceReference.claimInfoResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedClaimRequest = New cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedClaimRequest()
            ' claimData and userAuth go into two separate wrapper members. Either can be Nothing
            ' on its own, and the call is still sent.
            inValue.claimData = claimData
            ' Setting userAuth here means the authentication data travels inside the request
            ' wrapper, alongside whatever the binding's own security adds to the message.
            inValue.userAuth = userAuth
            ' The reply wrapper type here is acknowledgeRejectedClaimResponse with no "1", and its
            ' body member is claimInfoResponse, not a member named after the operation.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.acknowledgeRejectedClaimResponse = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).acknowledgeRejectedClaim(inValue)
            ' Returns claimInfoResponse, the same body type that exitRejectedClaim returns, so
            ' callers can handle the results of both operations with the same code.
            Return retVal.claimInfoResponse
        End Function
        
        ''' <summary>
        ''' Shaped like acknowledgeRejectedClaim. The implementation carries the plain name, the
        ''' overload below takes claimData and userAuth, and the reply type has no "1" suffix.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function exitRejectedClaim(ByVal request As cManagerCommon.ELPLWSServiceReference.exitRejectedClaimRequest) As cManagerCommon.ELPLWSServiceReference.exitRejectedClaimResponse Implements cManagerCommon.ELPLWSServiceReference.ELPL.exitRejectedClaim
            ' Interface implementation for exitRejectedClaim. Like acknowledgeRejectedClaim, its
            ' one-argument form is chosen by overload resolution when only the request wrapper is
            ' passed.
            Return MyBase.Channel.exitRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' Builds the request from claimData and userAuth with no checks. It returns the
        ''' claimInfoResponse member of the reply as it stands, which is Nothing if the reply
        ''' carried none.
        ''' </summary>
        Public Function exitRejectedClaim(ByVal claimData As cManagerCommon.ELPLWSServiceReference.claimData, ByVal userAuth As cManagerCommon.ELPLWSServiceReference.userAuth) As cManagerCommon.ELPLWSServiceReference.claimInfoResponse
            Dim inValue As cManagerCommon.ELPLWSServiceReference.exitRejectedClaimRequest = New cManagerCommon.ELPLWSServiceReference.exitRejectedClaimRequest()
            ' claimData is assigned before userAuth, but both are only fields on the wrapper, and
            ' the order makes no difference to what is sent.
            inValue.claimData = claimData
            inValue.userAuth = userAuth
            ' The channel operation is exitRejectedClaim. Although the request shape matches
            ' acknowledgeRejectedClaim, the two calls invoke different contract operations and
            ' cannot stand in for each other.
            Dim retVal As cManagerCommon.ELPLWSServiceReference.exitRejectedClaimResponse = CType(Me,cManagerCommon.ELPLWSServiceReference.ELPL).exitRejectedClaim(inValue)
            Return retVal.claimInfoResponse
        End Function
    End Class
End Namespace

Namespace PIPWSServiceReference
    
    ''' <summary>
    ''' Client for the PIP contract. Every operation appears twice. One copy implements the
    ''' interface under a long name, is hidden from IntelliSense, and passes a whole request message
    ''' to the channel. The other is a public method that takes only the body element, wraps it in a
    ''' new request, calls through the interface and unwraps the reply. The class holds no per-call
    ''' state, so one instance can make many calls in a row over the same channel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class PIPClient
        Inherits System.ServiceModel.ClientBase(Of cManagerCommon.PIPWSServiceReference.PIP)
        Implements cManagerCommon.PIPWSServiceReference.PIP
        
        ''' <summary>
        ''' Reads the client endpoint for the PIP contract from configuration. ClientBase throws
        ''' InvalidOperationException if that configuration has no endpoint for the contract, or
        ''' more than one without a name to pick between them.
        ''' </summary>
        Public Sub New()
            ' Only configuration is read here; no request is sent. A missing or ambiguous endpoint
            ' therefore raises its InvalidOperationException from this constructor, before any
            ' operation is called, and not at the first request.
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the client endpoint by its configuration name, which resolves the ambiguity the
        ''' parameterless constructor cannot when several endpoints exist for PIP.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            ' The argument is matched against the name attribute of the client endpoint entries
            ' for the PIP contract. A name that matches none of them throws here, and "*" takes
            ' the first endpoint configured for the contract.
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviours come from the named configuration entry, but the address given
        ''' here replaces the configured one. The string must form a valid absolute URI or the
        ''' EndpointAddress built from it throws.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            ' Only the address changes. Timeouts, security mode and message size limits still come
            ' from the binding in the named entry, so a service at the new address must accept
            ' that same binding.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' As the string overload, but with a ready-made EndpointAddress, so identity and headers
        ''' set on it are kept.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' Both overloads that take an address still need a valid configuration name, because
            ' binding and behaviours are looked up by it before the address is applied.
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Uses no configuration file at all. Binding, security and timeouts must all be set on the
        ''' binding passed in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            ' With no configuration entry involved, no configured endpoint behaviours are applied.
            ' Any behaviour the calls need has to be added to the Endpoint property after
            ' construction and before the first operation, since the channel factory cannot change
            ' once it is open.
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' The long name is built as namespace leaf, contract and operation joined by underscores,
        ''' for example PIPWSServiceReference + "_PIP_" + "acceptClaim" gives
        ''' PIPWSServiceReference_PIP_acceptClaim. EditorBrowsable Advanced hides it from default
        ''' IntelliSense so callers reach for the short wrapper.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acceptClaim(ByVal request As cManagerCommon.PIPWSServiceReference.acceptClaimRequest) As cManagerCommon.PIPWSServiceReference.acceptClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acceptClaim
            ' ClientBase opens the channel on first use. A service fault surfaces here as a
            ' FaultException, an elapsed send timeout as a TimeoutException, and a transport
            ' failure as a CommunicationException. Nothing in this class catches any of them, so
            ' they reach the caller of the public wrapper unchanged.
            Return MyBase.Channel.acceptClaim(request)
        End Function
        
        ''' <summary>
        ''' The parameter and reply-envelope names carry a "1" suffix because in Visual Basic the
        ''' bare name would collide with the function's own name, which doubles as its return
        ''' variable, and with the type of the same name. So acceptClaim1 is the argument of type
        ''' acceptClaim, and acceptClaimResponse1 is the envelope holding an acceptClaimResponse.
        ''' </summary>
        Public Function acceptClaim(ByVal acceptClaim1 As cManagerCommon.PIPWSServiceReference.acceptClaim) As cManagerCommon.PIPWSServiceReference.acceptClaimResponse
            ' A new request is built on every call, so no data carries over between calls made on
            ' the same instance.
            Dim inValue As cManagerCommon.PIPWSServiceReference.acceptClaimRequest = New cManagerCommon.PIPWSServiceReference.acceptClaimRequest()
            ' The argument is stored as is, with no check for Nothing.
            inValue.acceptClaim = acceptClaim1
            ' The call goes through the interface, not the long-named method. This keeps the
            ' wrapper bound to whichever method the Implements clause maps to acceptClaim. If that
            ' mapping changes, the wrapper follows it.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acceptClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acceptClaim(inValue)
            ' Only the body element of the reply is handed back, and it is not checked for
            ' Nothing. If the call threw, this line never runs and no partial reply is returned.
            Return retVal.acceptClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acceptPartialInterimPayment. It takes and returns whole messages and
        ''' is only reached through the PIP interface cast in the wrapper below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acceptPartialInterimPayment(ByVal request As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentRequest) As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acceptPartialInterimPayment
            ' The call is synchronous. It blocks the calling thread until the reply is read or the
            ' binding's send timeout runs out, and this class offers no asynchronous form of it.
            Return MyBase.Channel.acceptPartialInterimPayment(request)
        End Function
        
        ''' <summary>
        ''' Wraps the acceptPartialInterimPayment body and returns only the
        ''' acceptPartialInterimPaymentResponse member of the reply.
        ''' </summary>
        Public Function acceptPartialInterimPayment(ByVal acceptPartialInterimPayment1 As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPayment) As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentResponse
            ' The envelope is created with its parameterless constructor. Its one body member is
            ' set on the next line, and nothing else on it is touched before sending.
            Dim inValue As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentRequest = New cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentRequest()
            ' A Nothing argument is not refused here. What the service then receives depends on
            ' how the request type serialises an empty member, and any rejection comes back from
            ' the call on the next line.
            inValue.acceptPartialInterimPayment = acceptPartialInterimPayment1
            ' The cast cannot fail because PIPClient implements PIP. The Implements clause sends
            ' it on to PIPWSServiceReference_PIP_acceptPartialInterimPayment, which hands the
            ' envelope to the channel.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acceptPartialInterimPaymentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acceptPartialInterimPayment(inValue)
            ' Only this one member of the reply envelope reaches the caller, so code that needs
            ' anything else from the reply message must call the interface method directly.
            Return retVal.acceptPartialInterimPaymentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeAdditionalDamagesAgreement. It passes the whole request
        ''' message straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeAdditionalDamagesAgreement(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeAdditionalDamagesAgreement
            ' The request reaches the channel exactly as the wrapper built it. Serialisation
            ' happens inside this call, so a body that cannot be serialised throws here rather
            ' than in the wrapper.
            Return MyBase.Channel.acknowledgeAdditionalDamagesAgreement(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeAdditionalDamagesAgreement, with the same wrap, call and
        ''' unwrap steps as acceptClaim. Exceptions from the channel are not caught.
        ''' </summary>
        Public Function acknowledgeAdditionalDamagesAgreement(ByVal acknowledgeAdditionalDamagesAgreement1 As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreement) As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementResponse
            ' The envelope name is the operation name with "Request" appended:
            ' acknowledgeAdditionalDamagesAgreement + "Request" gives the type built here.
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementRequest()
            inValue.acknowledgeAdditionalDamagesAgreement = acknowledgeAdditionalDamagesAgreement1
            ' If a transport error has faulted the channel in an earlier call on this instance,
            ' this call throws CommunicationObjectFaultedException. Further use then needs a new
            ' PIPClient.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesAgreementResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeAdditionalDamagesAgreement(inValue)
            ' The reply envelope carries the "1" suffix
            ' (acknowledgeAdditionalDamagesAgreementResponse1), while the member read here and
            ' returned has the unsuffixed body type.
            Return retVal.acknowledgeAdditionalDamagesAgreementResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeAdditionalDamagesDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeAdditionalDamagesDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeAdditionalDamagesDecisionTimeout
            ' A TimeoutException from this call does not tell whether the service acted on the
            ' request, because the timeout can run out after the message was sent.
            Return MyBase.Channel.acknowledgeAdditionalDamagesDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Wraps the argument in a fresh request. The returned body may be Nothing, and this method
        ''' does not test for it.
        ''' </summary>
        Public Function acknowledgeAdditionalDamagesDecisionTimeout(ByVal acknowledgeAdditionalDamagesDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeout) As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutRequest()
            ' The argument object is placed in the envelope as given. Changing it after this
            ' method returns has no effect on a message that has already been sent.
            inValue.acknowledgeAdditionalDamagesDecisionTimeout = acknowledgeAdditionalDamagesDecisionTimeout1
            ' This call blocks until the reply is read. If it throws, the return on the next line
            ' is skipped, and the exception reaches the caller unchanged.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeAdditionalDamagesDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeAdditionalDamagesDecisionTimeout(inValue)
            ' A reply whose body member is Nothing is returned as Nothing, so the caller has to
            ' test the result before reading its members.
            Return retVal.acknowledgeAdditionalDamagesDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeAllDamagesAgreed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeAllDamagesAgreed(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeAllDamagesAgreed
            ' This is the only line for this operation that touches ClientBase. The public wrapper
            ' reaches it only through the PIP interface.
            Return MyBase.Channel.acknowledgeAllDamagesAgreed(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeAllDamagesAgreed. It returns only the body member of the
        ''' reply envelope.
        ''' </summary>
        Public Function acknowledgeAllDamagesAgreed(ByVal acknowledgeAllDamagesAgreed1 As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreed) As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedRequest()
            ' The body member has the same name as the operation, so for each operation the
            ' envelope property and the argument type share one name.
            inValue.acknowledgeAllDamagesAgreed = acknowledgeAllDamagesAgreed1
            ' Routing through CType(Me, PIP) means that a change to the Implements mapping of
            ' acknowledgeAllDamagesAgreed also changes which method this wrapper reaches.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeAllDamagesAgreedResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeAllDamagesAgreed(inValue)
            Return retVal.acknowledgeAllDamagesAgreedResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeCPPFResponse. The envelope type is
        ''' acknowledgeCPPFResponseResponse1 because the operation name already ends in Response,
        ''' and the suffixes stack.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeCPPFResponse(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeCPPFResponse
            ' The operation's own name ends in Response, so its envelope types read
            ' acknowledgeCPPFResponseRequest for the request and acknowledgeCPPFResponseResponse1
            ' for the reply.
            Return MyBase.Channel.acknowledgeCPPFResponse(request)
        End Function
        
        ''' <summary>
        ''' The doubled name acknowledgeCPPFResponseResponse is the reply body of an operation whose
        ''' own name ends in Response. It is not a typo in the call.
        ''' </summary>
        Public Function acknowledgeCPPFResponse(ByVal acknowledgeCPPFResponse1 As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponse) As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseRequest()
            ' Here acknowledgeCPPFResponse names the body member of the request, not a reply. The
            ' word Response is part of the operation name.
            inValue.acknowledgeCPPFResponse = acknowledgeCPPFResponse1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeCPPFResponseResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeCPPFResponse(inValue)
            ' The member read is acknowledgeCPPFResponseResponse, which is operation name +
            ' "Response". It is returned as the public method's result.
            Return retVal.acknowledgeCPPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeDeniedLiability.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeDeniedLiability(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeDeniedLiability
            ' Any FaultException raised by the service for this operation leaves this method
            ' unchanged, and so does every other exception from the channel.
            Return MyBase.Channel.acknowledgeDeniedLiability(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeDeniedLiability, using the same single-element request and
        ''' reply shape as the other wrappers.
        ''' </summary>
        Public Function acknowledgeDeniedLiability(ByVal acknowledgeDeniedLiability1 As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiability) As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityRequest()
            ' The argument is stored by reference assignment. The envelope and the caller hold the
            ' same object until the channel serialises it during the call.
            inValue.acknowledgeDeniedLiability = acknowledgeDeniedLiability1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeDeniedLiabilityResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeDeniedLiability(inValue)
            ' Only the reply body is handed back. The wrapped envelope is dropped when this method
            ' returns.
            Return retVal.acknowledgeDeniedLiabilityResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeExitProcess.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeExitProcess(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeExitProcess
            ' acknowledgeExitProcess and exitProcess each map to their own channel method, so
            ' exchanging one for the other would fail to compile rather than send the wrong
            ' message.
            Return MyBase.Channel.acknowledgeExitProcess(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeExitProcess. This is a different operation from exitProcess
        ''' further down, with its own request and reply types.
        ''' </summary>
        Public Function acknowledgeExitProcess(ByVal acknowledgeExitProcess1 As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcess) As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessRequest()
            ' Nothing is checked before sending. A missing body member shows up only as whatever
            ' error or reply the service returns.
            inValue.acknowledgeExitProcess = acknowledgeExitProcess1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeExitProcessResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeExitProcess(inValue)
            ' The caller receives the body member of acknowledgeExitProcessResponse1 and nothing
            ' more.
            Return retVal.acknowledgeExitProcessResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeFraudStated.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeFraudStated(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeFraudStated
            ' This method passes the envelope straight through and adds no behaviour of its own,
            ' so logging or error handling added here would apply only to this one operation.
            Return MyBase.Channel.acknowledgeFraudStated(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeFraudStated. The request is built fresh each call and the
        ''' argument is not validated here.
        ''' </summary>
        Public Function acknowledgeFraudStated(ByVal acknowledgeFraudStated1 As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStated) As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedRequest()
            ' The argument goes into the envelope as is. Whatever it holds is serialised by the
            ' channel call on the next line.
            inValue.acknowledgeFraudStated = acknowledgeFraudStated1
            ' The request is sent once per call. This class neither repeats nor deduplicates it,
            ' so calling the wrapper twice sends two messages.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeFraudStatedResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeFraudStated(inValue)
            Return retVal.acknowledgeFraudStatedResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeInterimPaymentDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeInterimPaymentDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeInterimPaymentDecisionTimeout
            ' This call runs on the caller's thread. A user interface thread stays blocked for up
            ' to the binding's send timeout if the service does not answer.
            Return MyBase.Channel.acknowledgeInterimPaymentDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeInterimPaymentDecisionTimeout. It returns the reply body
        ''' unchecked.
        ''' </summary>
        Public Function acknowledgeInterimPaymentDecisionTimeout(ByVal acknowledgeInterimPaymentDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeout) As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutRequest()
            ' The envelope has exactly one body member, so this single assignment completes the
            ' request.
            inValue.acknowledgeInterimPaymentDecisionTimeout = acknowledgeInterimPaymentDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeInterimPaymentDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeInterimPaymentDecisionTimeout(inValue)
            ' The body member is returned even when it is Nothing. Whether an empty reply means
            ' success is up to the service's contract.
            Return retVal.acknowledgeInterimPaymentDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeLiabilityAdmitted.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeLiabilityAdmitted(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeLiabilityAdmitted
            ' acknowledgeLiabilityAdmitted, acknowledgeLiabilityAdmittedForChild and
            ' acknowledgeLiabilityAdmittedWithNeg each reach their own channel method here, with
            ' no shared code between them.
            Return MyBase.Channel.acknowledgeLiabilityAdmitted(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeLiabilityAdmitted. This is a separate operation from
        ''' acknowledgeLiabilityAdmittedForChild and acknowledgeLiabilityAdmittedWithNeg, each with
        ''' its own types, so the three cannot be swapped.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmitted(ByVal acknowledgeLiabilityAdmitted1 As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmitted) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedRequest()
            ' The argument type here is acknowledgeLiabilityAdmitted. A body built for one of the
            ' two similarly named operations has a different type and will not compile in its
            ' place.
            inValue.acknowledgeLiabilityAdmitted = acknowledgeLiabilityAdmitted1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeLiabilityAdmitted(inValue)
            ' The returned type is acknowledgeLiabilityAdmittedResponse, which is distinct from
            ' the reply types of the ForChild and WithNeg variants.
            Return retVal.acknowledgeLiabilityAdmittedResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeLiabilityAdmittedForChild.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeLiabilityAdmittedForChild(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeLiabilityAdmittedForChild
            ' The envelope goes to the channel unchanged. The service's reply envelope comes back
            ' as acknowledgeLiabilityAdmittedForChildResponse1.
            Return MyBase.Channel.acknowledgeLiabilityAdmittedForChild(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeLiabilityAdmittedForChild.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmittedForChild(ByVal acknowledgeLiabilityAdmittedForChild1 As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChild) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildRequest()
            ' The name of the argument, acknowledgeLiabilityAdmittedForChild1, follows the usual
            ' operation name + "1" pattern.
            inValue.acknowledgeLiabilityAdmittedForChild = acknowledgeLiabilityAdmittedForChild1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedForChildResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeLiabilityAdmittedForChild(inValue)
            ' Only the ForChild reply body is returned. The caller must test it for Nothing before
            ' use.
            Return retVal.acknowledgeLiabilityAdmittedForChildResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeLiabilityAdmittedWithNeg.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeLiabilityAdmittedWithNeg(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeLiabilityAdmittedWithNeg
            ' WithNeg is part of the operation name as it stands. The channel method and envelope
            ' types all carry it unchanged.
            Return MyBase.Channel.acknowledgeLiabilityAdmittedWithNeg(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeLiabilityAdmittedWithNeg. The name is used as it stands.
        ''' </summary>
        Public Function acknowledgeLiabilityAdmittedWithNeg(ByVal acknowledgeLiabilityAdmittedWithNeg1 As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNeg) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegRequest()
            inValue.acknowledgeLiabilityAdmittedWithNeg = acknowledgeLiabilityAdmittedWithNeg1
            ' The interface call picks the WithNeg operation purely by its request type,
            ' acknowledgeLiabilityAdmittedWithNegRequest, built above.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityAdmittedWithNegResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeLiabilityAdmittedWithNeg(inValue)
            Return retVal.acknowledgeLiabilityAdmittedWithNegResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeLiabilityDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeLiabilityDecisionTimeout
            ' This call blocks until the reply is read, the send timeout runs out or the transport
            ' fails. Only the first of these returns normally.
            Return MyBase.Channel.acknowledgeLiabilityDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        Public Function acknowledgeLiabilityDecisionTimeout(ByVal acknowledgeLiabilityDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeout) As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutRequest()
            ' The envelope is fresh for each call, so nothing set by an earlier
            ' acknowledgeLiabilityDecisionTimeout call leaks into this one.
            inValue.acknowledgeLiabilityDecisionTimeout = acknowledgeLiabilityDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeLiabilityDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeLiabilityDecisionTimeout(inValue)
            ' A Nothing body is returned as Nothing.
            Return retVal.acknowledgeLiabilityDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgePartialPaymentDecision.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgePartialPaymentDecision(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionRequest) As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgePartialPaymentDecision
            ' The PIP interface requires this method, and the Implements clause binds it to
            ' acknowledgePartialPaymentDecision. Renaming it leaves the binding intact, but
            ' removing the clause breaks compilation of the class.
            Return MyBase.Channel.acknowledgePartialPaymentDecision(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgePartialPaymentDecision.
        ''' </summary>
        Public Function acknowledgePartialPaymentDecision(ByVal acknowledgePartialPaymentDecision1 As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecision) As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionRequest = New cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionRequest()
            inValue.acknowledgePartialPaymentDecision = acknowledgePartialPaymentDecision1
            ' Calls through the interface and calls through the long-named method reach the same
            ' channel call. The cast only selects the method through the mapping.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgePartialPaymentDecisionResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgePartialPaymentDecision(inValue)
            ' The body of acknowledgePartialPaymentDecisionResponse1 is passed back without being
            ' copied or checked.
            Return retVal.acknowledgePartialPaymentDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeRejectedInterimSettlementPack.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeRejectedInterimSettlementPack(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeRejectedInterimSettlementPack
            ' This sends the acknowledgement message. rejectInterimSettlementPack further down
            ' sends its own message through its own channel method.
            Return MyBase.Channel.acknowledgeRejectedInterimSettlementPack(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeRejectedInterimSettlementPack. It is the counterpart of
        ''' rejectInterimSettlementPack below, but each has its own message types.
        ''' </summary>
        Public Function acknowledgeRejectedInterimSettlementPack(ByVal acknowledgeRejectedInterimSettlementPack1 As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPack) As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackRequest()
            ' The body type acknowledgeRejectedInterimSettlementPack differs from
            ' rejectInterimSettlementPack's body type, so each wrapper accepts only its own.
            inValue.acknowledgeRejectedInterimSettlementPack = acknowledgeRejectedInterimSettlementPack1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedInterimSettlementPackResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeRejectedInterimSettlementPack(inValue)
            ' The reply body returned here is typed
            ' acknowledgeRejectedInterimSettlementPackResponse.
            Return retVal.acknowledgeRejectedInterimSettlementPackResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeStage2SPFAgreed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeStage2SPFAgreed(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeStage2SPFAgreed
            ' Stage2SPF operations go through the same channel as all others on this instance, so
            ' one faulted call affects the following ones.
            Return MyBase.Channel.acknowledgeStage2SPFAgreed(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeStage2SPFAgreed.
        ''' </summary>
        Public Function acknowledgeStage2SPFAgreed(ByVal acknowledgeStage2SPFAgreed1 As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreed) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedRequest()
            ' The Stage2SPF naming is kept exactly in the member name, for example
            ' acknowledgeStage2SPFAgreed on acknowledgeStage2SPFAgreedRequest.
            inValue.acknowledgeStage2SPFAgreed = acknowledgeStage2SPFAgreed1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFAgreedResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeStage2SPFAgreed(inValue)
            ' The member returned has the unsuffixed body type. The envelope around it,
            ' acknowledgeStage2SPFAgreedResponse1, stays inside this method.
            Return retVal.acknowledgeStage2SPFAgreedResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeStage2SPFConfirmation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeStage2SPFConfirmation(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeStage2SPFConfirmation
            ' The service's reply is deserialised inside this call. A reply that does not fit
            ' acknowledgeStage2SPFConfirmationResponse1 throws here.
            Return MyBase.Channel.acknowledgeStage2SPFConfirmation(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeStage2SPFConfirmation.
        ''' </summary>
        Public Function acknowledgeStage2SPFConfirmation(ByVal acknowledgeStage2SPFConfirmation1 As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmation) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationRequest()
            ' The argument is stored without any check. A Nothing value is still sent.
            inValue.acknowledgeStage2SPFConfirmation = acknowledgeStage2SPFConfirmation1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFConfirmationResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeStage2SPFConfirmation(inValue)
            ' Returns the confirmation reply body as received.
            Return retVal.acknowledgeStage2SPFConfirmationResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeStage2SPFDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeStage2SPFDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeStage2SPFDecisionTimeout
            ' A TimeoutException here means this client stopped waiting. It does not mean the
            ' service refused the acknowledgement.
            Return MyBase.Channel.acknowledgeStage2SPFDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeStage2SPFDecisionTimeout.
        ''' </summary>
        Public Function acknowledgeStage2SPFDecisionTimeout(ByVal acknowledgeStage2SPFDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeout) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutRequest()
            ' As with every wrapper in this class, setting the single body member is the only
            ' preparation before the call.
            inValue.acknowledgeStage2SPFDecisionTimeout = acknowledgeStage2SPFDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeStage2SPFDecisionTimeout(inValue)
            ' The reply body is returned as received.
            Return retVal.acknowledgeStage2SPFDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeStage2SPFNotAgreed.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeStage2SPFNotAgreed(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeStage2SPFNotAgreed
            ' The request is handed to the channel unchanged, and the reply envelope is returned
            ' unchanged.
            Return MyBase.Channel.acknowledgeStage2SPFNotAgreed(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeStage2SPFNotAgreed.
        ''' </summary>
        Public Function acknowledgeStage2SPFNotAgreed(ByVal acknowledgeStage2SPFNotAgreed1 As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreed) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedRequest()
            ' The NotAgreed body type differs from the Agreed one above, so the two cannot be
            ' mixed up at compile time.
            inValue.acknowledgeStage2SPFNotAgreed = acknowledgeStage2SPFNotAgreed1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFNotAgreedResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeStage2SPFNotAgreed(inValue)
            ' Returns the NotAgreed reply body, which may be Nothing.
            Return retVal.acknowledgeStage2SPFNotAgreedResponse
        End Function
        
        ''' <summary>
        ''' Interface path for acknowledgeStage2SPFRepudiation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_acknowledgeStage2SPFRepudiation(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeStage2SPFRepudiation
            ' Each call here is a separate request–reply exchange on the client's channel, with no
            ' state kept between calls.
            Return MyBase.Channel.acknowledgeStage2SPFRepudiation(request)
        End Function
        
        ''' <summary>
        ''' Public entry for acknowledgeStage2SPFRepudiation.
        ''' </summary>
        Public Function acknowledgeStage2SPFRepudiation(ByVal acknowledgeStage2SPFRepudiation1 As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiation) As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationRequest()
            ' A fresh envelope holds the argument, so repeated calls never share request objects.
            inValue.acknowledgeStage2SPFRepudiation = acknowledgeStage2SPFRepudiation1
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeStage2SPFRepudiationResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeStage2SPFRepudiation(inValue)
            ' Returns the Repudiation reply body.
            Return retVal.acknowledgeStage2SPFRepudiationResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addAttachment. Whatever content the request carries travels in this
        ''' one message, so binding size limits apply to the whole request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addAttachment(ByVal request As cManagerCommon.PIPWSServiceReference.addAttachmentRequest) As cManagerCommon.PIPWSServiceReference.addAttachmentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addAttachment
            ' The whole attachment request is serialised into one message. If it exceeds the
            ' binding's size or quota limits, the error surfaces from this call.
            Return MyBase.Channel.addAttachment(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addAttachment. The argument is placed in the request unchanged, and the
        ''' addAttachmentResponse body is returned without a check.
        ''' </summary>
        Public Function addAttachment(ByVal addAttachment1 As cManagerCommon.PIPWSServiceReference.addAttachment) As cManagerCommon.PIPWSServiceReference.addAttachmentResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addAttachmentRequest = New cManagerCommon.PIPWSServiceReference.addAttachmentRequest()
            ' Any content the addAttachment body carries is referenced, not copied, by this
            ' assignment, so the caller should not change it until the call returns.
            inValue.addAttachment = addAttachment1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addAttachmentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addAttachment(inValue)
            ' Returns the addAttachment reply body. The caller decides what an empty body means.
            Return retVal.addAttachmentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addCPPFRequest. The envelope is named addCPPFRequestRequest because
        ''' the operation name already ends in Request.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addCPPFRequest(ByVal request As cManagerCommon.PIPWSServiceReference.addCPPFRequestRequest) As cManagerCommon.PIPWSServiceReference.addCPPFRequestResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addCPPFRequest
            ' The operation name ends in Request, so its envelope types are addCPPFRequestRequest
            ' and addCPPFRequestResponse1.
            Return MyBase.Channel.addCPPFRequest(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addCPPFRequest.
        ''' </summary>
        Public Function addCPPFRequest(ByVal addCPPFRequest1 As cManagerCommon.PIPWSServiceReference.addCPPFRequest) As cManagerCommon.PIPWSServiceReference.addCPPFRequestResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addCPPFRequestRequest = New cManagerCommon.PIPWSServiceReference.addCPPFRequestRequest()
            ' Here addCPPFRequest is the body member on addCPPFRequestRequest. The doubled Request
            ' is not a slip.
            inValue.addCPPFRequest = addCPPFRequest1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addCPPFRequestResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addCPPFRequest(inValue)
            ' The member returned is addCPPFRequestResponse, which is operation name + "Response".
            Return retVal.addCPPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addCPPFResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addCPPFResponse(ByVal request As cManagerCommon.PIPWSServiceReference.addCPPFResponseRequest) As cManagerCommon.PIPWSServiceReference.addCPPFResponseResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addCPPFResponse
            ' Despite its name, addCPPFResponse is a request sent from this client. Its reply
            ' envelope is addCPPFResponseResponse1.
            Return MyBase.Channel.addCPPFResponse(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addCPPFResponse. Its reply body type, addCPPFResponseResponse, is
        ''' distinct from the addCPPFResponse argument type.
        ''' </summary>
        Public Function addCPPFResponse(ByVal addCPPFResponse1 As cManagerCommon.PIPWSServiceReference.addCPPFResponse) As cManagerCommon.PIPWSServiceReference.addCPPFResponseResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addCPPFResponseRequest = New cManagerCommon.PIPWSServiceReference.addCPPFResponseRequest()
            ' The body member addCPPFResponse takes the caller's argument. It is not a reply
            ' object.
            inValue.addCPPFResponse = addCPPFResponse1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addCPPFResponseResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addCPPFResponse(inValue)
            ' addCPPFResponseResponse is the reply body of the addCPPFResponse operation and is
            ' returned unchecked.
            Return retVal.addCPPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addClaim(ByVal request As cManagerCommon.PIPWSServiceReference.addClaimRequest) As cManagerCommon.PIPWSServiceReference.addClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addClaim
            ' Each call sends one addClaim message. Any retry after an exception is left to the
            ' caller.
            Return MyBase.Channel.addClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addClaim. This class does no duplicate detection, so calling it twice
        ''' with the same data sends two separate requests.
        ''' </summary>
        Public Function addClaim(ByVal addClaim1 As cManagerCommon.PIPWSServiceReference.addClaim) As cManagerCommon.PIPWSServiceReference.addClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addClaimRequest = New cManagerCommon.PIPWSServiceReference.addClaimRequest()
            ' The claim body is set as given, and this class adds no defaults or validation.
            inValue.addClaim = addClaim1
            ' A TimeoutException here leaves open whether the claim was added, so a blind retry
            ' may send the same claim twice.
            Dim retVal As cManagerCommon.PIPWSServiceReference.addClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addClaim(inValue)
            ' Returns the addClaim reply body as received.
            Return retVal.addClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addInterimSPFRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addInterimSPFRequest(ByVal request As cManagerCommon.PIPWSServiceReference.addInterimSPFRequestRequest) As cManagerCommon.PIPWSServiceReference.addInterimSPFRequestResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addInterimSPFRequest
            ' The request envelope reaches the channel untouched.
            Return MyBase.Channel.addInterimSPFRequest(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addInterimSPFRequest.
        ''' </summary>
        Public Function addInterimSPFRequest(ByVal addInterimSPFRequest1 As cManagerCommon.PIPWSServiceReference.addInterimSPFRequest) As cManagerCommon.PIPWSServiceReference.addInterimSPFRequestResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addInterimSPFRequestRequest = New cManagerCommon.PIPWSServiceReference.addInterimSPFRequestRequest()
            ' The InterimSPF body is placed in the envelope unchanged.
            inValue.addInterimSPFRequest = addInterimSPFRequest1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addInterimSPFRequestResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addInterimSPFRequest(inValue)
            ' Returns the addInterimSPFRequestResponse body. Its name is operation name +
            ' "Response".
            Return retVal.addInterimSPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addInterimSPFResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addInterimSPFResponse(ByVal request As cManagerCommon.PIPWSServiceReference.addInterimSPFResponseRequest) As cManagerCommon.PIPWSServiceReference.addInterimSPFResponseResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addInterimSPFResponse
            ' addInterimSPFResponse is sent as a request like any other, and the reply comes back
            ' as addInterimSPFResponseResponse1.
            Return MyBase.Channel.addInterimSPFResponse(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addInterimSPFResponse.
        ''' </summary>
        Public Function addInterimSPFResponse(ByVal addInterimSPFResponse1 As cManagerCommon.PIPWSServiceReference.addInterimSPFResponse) As cManagerCommon.PIPWSServiceReference.addInterimSPFResponseResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addInterimSPFResponseRequest = New cManagerCommon.PIPWSServiceReference.addInterimSPFResponseRequest()
            ' The body member is addInterimSPFResponse, set to the caller's argument.
            inValue.addInterimSPFResponse = addInterimSPFResponse1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addInterimSPFResponseResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addInterimSPFResponse(inValue)
            ' Returns addInterimSPFResponseResponse, the doubled-name reply body.
            Return retVal.addInterimSPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addS2SPFAdditionalDamagesRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addS2SPFAdditionalDamagesRequest(ByVal request As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestRequest) As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addS2SPFAdditionalDamagesRequest
            ' Blocks until the reply arrives or the send timeout runs out.
            Return MyBase.Channel.addS2SPFAdditionalDamagesRequest(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addS2SPFAdditionalDamagesRequest.
        ''' </summary>
        Public Function addS2SPFAdditionalDamagesRequest(ByVal addS2SPFAdditionalDamagesRequest1 As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequest) As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestRequest = New cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestRequest()
            ' The argument fills the only body member of addS2SPFAdditionalDamagesRequestRequest.
            inValue.addS2SPFAdditionalDamagesRequest = addS2SPFAdditionalDamagesRequest1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesRequestResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addS2SPFAdditionalDamagesRequest(inValue)
            ' Returns the reply body of addS2SPFAdditionalDamagesRequest.
            Return retVal.addS2SPFAdditionalDamagesRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addS2SPFAdditionalDamagesResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addS2SPFAdditionalDamagesResponse(ByVal request As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseRequest) As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addS2SPFAdditionalDamagesResponse
            ' The envelope is passed through as is. Channel exceptions are not handled here.
            Return MyBase.Channel.addS2SPFAdditionalDamagesResponse(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addS2SPFAdditionalDamagesResponse.
        ''' </summary>
        Public Function addS2SPFAdditionalDamagesResponse(ByVal addS2SPFAdditionalDamagesResponse1 As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponse) As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseRequest = New cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseRequest()
            ' The Response in the name belongs to the operation, so this member holds the outgoing
            ' data.
            inValue.addS2SPFAdditionalDamagesResponse = addS2SPFAdditionalDamagesResponse1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addS2SPFAdditionalDamagesResponseResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addS2SPFAdditionalDamagesResponse(inValue)
            ' Returns addS2SPFAdditionalDamagesResponseResponse, operation name + "Response".
            Return retVal.addS2SPFAdditionalDamagesResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addStage2SPFCounterOfferByCM.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addStage2SPFCounterOfferByCM(ByVal request As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMRequest) As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addStage2SPFCounterOfferByCM
            ' The ByCM and ByCR counter-offer operations reach separate channel methods. The name
            ' suffix alone decides which one is sent.
            Return MyBase.Channel.addStage2SPFCounterOfferByCM(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addStage2SPFCounterOfferByCM. It has its own types, separate from the
        ''' ByCR variant below.
        ''' </summary>
        Public Function addStage2SPFCounterOfferByCM(ByVal addStage2SPFCounterOfferByCM1 As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCM) As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMRequest = New cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMRequest()
            ' The ByCM body type is fixed by the signature, so passing a ByCR body here fails to
            ' compile.
            inValue.addStage2SPFCounterOfferByCM = addStage2SPFCounterOfferByCM1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCMResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addStage2SPFCounterOfferByCM(inValue)
            ' Returns the ByCM reply body.
            Return retVal.addStage2SPFCounterOfferByCMResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addStage2SPFCounterOfferByCR.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addStage2SPFCounterOfferByCR(ByVal request As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRRequest) As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addStage2SPFCounterOfferByCR
            ' Sends the ByCR counter-offer envelope through the shared channel.
            Return MyBase.Channel.addStage2SPFCounterOfferByCR(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addStage2SPFCounterOfferByCR.
        ''' </summary>
        Public Function addStage2SPFCounterOfferByCR(ByVal addStage2SPFCounterOfferByCR1 As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCR) As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRRequest = New cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRRequest()
            ' The ByCR argument fills the only body member of its envelope.
            inValue.addStage2SPFCounterOfferByCR = addStage2SPFCounterOfferByCR1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addStage2SPFCounterOfferByCRResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addStage2SPFCounterOfferByCR(inValue)
            ' Returns the ByCR reply body unchecked.
            Return retVal.addStage2SPFCounterOfferByCRResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addStage2SPFRequest.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addStage2SPFRequest(ByVal request As cManagerCommon.PIPWSServiceReference.addStage2SPFRequestRequest) As cManagerCommon.PIPWSServiceReference.addStage2SPFRequestResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addStage2SPFRequest
            ' A faulted channel makes this call throw before anything is sent.
            Return MyBase.Channel.addStage2SPFRequest(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addStage2SPFRequest.
        ''' </summary>
        Public Function addStage2SPFRequest(ByVal addStage2SPFRequest1 As cManagerCommon.PIPWSServiceReference.addStage2SPFRequest) As cManagerCommon.PIPWSServiceReference.addStage2SPFRequestResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addStage2SPFRequestRequest = New cManagerCommon.PIPWSServiceReference.addStage2SPFRequestRequest()
            ' The body member name equals the operation name, addStage2SPFRequest, as with every
            ' single-element operation here.
            inValue.addStage2SPFRequest = addStage2SPFRequest1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addStage2SPFRequestResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addStage2SPFRequest(inValue)
            ' Returns addStage2SPFRequestResponse from the reply envelope.
            Return retVal.addStage2SPFRequestResponse
        End Function
        
        ''' <summary>
        ''' Interface path for addStage2SPFResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_addStage2SPFResponse(ByVal request As cManagerCommon.PIPWSServiceReference.addStage2SPFResponseRequest) As cManagerCommon.PIPWSServiceReference.addStage2SPFResponseResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.addStage2SPFResponse
            ' The envelope and reply types are addStage2SPFResponseRequest and
            ' addStage2SPFResponseResponse1.
            Return MyBase.Channel.addStage2SPFResponse(request)
        End Function
        
        ''' <summary>
        ''' Public entry for addStage2SPFResponse.
        ''' </summary>
        Public Function addStage2SPFResponse(ByVal addStage2SPFResponse1 As cManagerCommon.PIPWSServiceReference.addStage2SPFResponse) As cManagerCommon.PIPWSServiceReference.addStage2SPFResponseResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.addStage2SPFResponseRequest = New cManagerCommon.PIPWSServiceReference.addStage2SPFResponseRequest()
            ' The outgoing body here is addStage2SPFResponse.
            inValue.addStage2SPFResponse = addStage2SPFResponse1
            Dim retVal As cManagerCommon.PIPWSServiceReference.addStage2SPFResponseResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).addStage2SPFResponse(inValue)
            ' Returns addStage2SPFResponseResponse, the doubled-name reply body.
            Return retVal.addStage2SPFResponseResponse
        End Function
        
        ''' <summary>
        ''' Interface path for allocateClaimToBranch.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_allocateClaimToBranch(ByVal request As cManagerCommon.PIPWSServiceReference.allocateClaimToBranchRequest) As cManagerCommon.PIPWSServiceReference.allocateClaimToBranchResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.allocateClaimToBranch
            ' The request is sent as built. Any branch data is carried inside the body argument,
            ' not added here.
            Return MyBase.Channel.allocateClaimToBranch(request)
        End Function
        
        ''' <summary>
        ''' Public entry for allocateClaimToBranch.
        ''' </summary>
        Public Function allocateClaimToBranch(ByVal allocateClaimToBranch1 As cManagerCommon.PIPWSServiceReference.allocateClaimToBranch) As cManagerCommon.PIPWSServiceReference.allocateClaimToBranchResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.allocateClaimToBranchRequest = New cManagerCommon.PIPWSServiceReference.allocateClaimToBranchRequest()
            ' The allocation data is whatever the caller placed in the argument, and none of it is
            ' checked here.
            inValue.allocateClaimToBranch = allocateClaimToBranch1
            Dim retVal As cManagerCommon.PIPWSServiceReference.allocateClaimToBranchResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).allocateClaimToBranch(inValue)
            ' Returns the allocateClaimToBranch reply body.
            Return retVal.allocateClaimToBranchResponse
        End Function
        
        ''' <summary>
        ''' Interface path for allocateUser.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_allocateUser(ByVal request As cManagerCommon.PIPWSServiceReference.allocateUserRequest) As cManagerCommon.PIPWSServiceReference.allocateUserResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.allocateUser
            ' One call sends one allocateUser message. The client keeps no record of which users
            ' it has allocated.
            Return MyBase.Channel.allocateUser(request)
        End Function
        
        ''' <summary>
        ''' Public entry for allocateUser. The matching deallocateUser is a separate call, and
        ''' nothing here pairs the two.
        ''' </summary>
        Public Function allocateUser(ByVal allocateUser1 As cManagerCommon.PIPWSServiceReference.allocateUser) As cManagerCommon.PIPWSServiceReference.allocateUserResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.allocateUserRequest = New cManagerCommon.PIPWSServiceReference.allocateUserRequest()
            ' The argument goes in as given.
            inValue.allocateUser = allocateUser1
            Dim retVal As cManagerCommon.PIPWSServiceReference.allocateUserResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).allocateUser(inValue)
            ' Returns the allocateUser reply body. Pairing it with deallocateUser is up to the
            ' caller.
            Return retVal.allocateUserResponse
        End Function
        
        ''' <summary>
        ''' Interface path for applyArticle75. Here the suffix sits right after a digit:
        ''' applyArticle75 + "Response1" gives applyArticle75Response1.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_applyArticle75(ByVal request As cManagerCommon.PIPWSServiceReference.applyArticle75Request) As cManagerCommon.PIPWSServiceReference.applyArticle75Response1 Implements cManagerCommon.PIPWSServiceReference.PIP.applyArticle75
            ' The envelope name is the operation name plus a suffix, applyArticle75 + "Request",
            ' even though the name ends in a digit.
            Return MyBase.Channel.applyArticle75(request)
        End Function
        
        ''' <summary>
        ''' The parameter applyArticle751 is applyArticle75 with the usual "1" appended, not a
        ''' different number.
        ''' </summary>
        Public Function applyArticle75(ByVal applyArticle751 As cManagerCommon.PIPWSServiceReference.applyArticle75) As cManagerCommon.PIPWSServiceReference.applyArticle75Response
            Dim inValue As cManagerCommon.PIPWSServiceReference.applyArticle75Request = New cManagerCommon.PIPWSServiceReference.applyArticle75Request()
            ' applyArticle751 is the usual operation name + "1" parameter, assigned to the
            ' applyArticle75 body member.
            inValue.applyArticle75 = applyArticle751
            Dim retVal As cManagerCommon.PIPWSServiceReference.applyArticle75Response1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).applyArticle75(inValue)
            ' Returns applyArticle75Response from the applyArticle75Response1 envelope.
            Return retVal.applyArticle75Response
        End Function
        
        ''' <summary>
        ''' Interface path for deallocateUser.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_deallocateUser(ByVal request As cManagerCommon.PIPWSServiceReference.deallocateUserRequest) As cManagerCommon.PIPWSServiceReference.deallocateUserResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.deallocateUser
            ' Sends the deallocateUser envelope. It does not depend on an earlier allocateUser
            ' call on the same instance.
            Return MyBase.Channel.deallocateUser(request)
        End Function
        
        ''' <summary>
        ''' Public entry for deallocateUser.
        ''' </summary>
        Public Function deallocateUser(ByVal deallocateUser1 As cManagerCommon.PIPWSServiceReference.deallocateUser) As cManagerCommon.PIPWSServiceReference.deallocateUserResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.deallocateUserRequest = New cManagerCommon.PIPWSServiceReference.deallocateUserRequest()
            ' The argument is stored as is.
            inValue.deallocateUser = deallocateUser1
            Dim retVal As cManagerCommon.PIPWSServiceReference.deallocateUserResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).deallocateUser(inValue)
            ' Returns the deallocateUser reply body.
            Return retVal.deallocateUserResponse
        End Function
        
        ''' <summary>
        ''' Interface path for exitProcess.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_exitProcess(ByVal request As cManagerCommon.PIPWSServiceReference.exitProcessRequest) As cManagerCommon.PIPWSServiceReference.exitProcessResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.exitProcess
            ' exitProcess maps to its own channel method, apart from acknowledgeExitProcess.
            Return MyBase.Channel.exitProcess(request)
        End Function
        
        ''' <summary>
        ''' Public entry for exitProcess.
        ''' </summary>
        Public Function exitProcess(ByVal exitProcess1 As cManagerCommon.PIPWSServiceReference.exitProcess) As cManagerCommon.PIPWSServiceReference.exitProcessResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.exitProcessRequest = New cManagerCommon.PIPWSServiceReference.exitProcessRequest()
            ' The exitProcess body is set from the argument.
            inValue.exitProcess = exitProcess1
            Dim retVal As cManagerCommon.PIPWSServiceReference.exitProcessResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).exitProcess(inValue)
            ' Returns the exitProcess reply body.
            Return retVal.exitProcessResponse
        End Function
        
        ''' <summary>
        ''' Interface path for extendAdditionalDamagesDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_extendAdditionalDamagesDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.extendAdditionalDamagesDecisionTimeout
            ' Blocks until reply or timeout. An extension request that times out may still have
            ' taken effect on the service.
            Return MyBase.Channel.extendAdditionalDamagesDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for extendAdditionalDamagesDecisionTimeout.
        ''' </summary>
        Public Function extendAdditionalDamagesDecisionTimeout(ByVal extendAdditionalDamagesDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeout) As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutRequest()
            ' The body for this extension goes in unchanged.
            inValue.extendAdditionalDamagesDecisionTimeout = extendAdditionalDamagesDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.extendAdditionalDamagesDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).extendAdditionalDamagesDecisionTimeout(inValue)
            ' Returns the reply body of the extension request.
            Return retVal.extendAdditionalDamagesDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for extendInterimPaymentDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_extendInterimPaymentDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.extendInterimPaymentDecisionTimeout
            ' The envelope passes straight to the channel.
            Return MyBase.Channel.extendInterimPaymentDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for extendInterimPaymentDecisionTimeout.
        ''' </summary>
        Public Function extendInterimPaymentDecisionTimeout(ByVal extendInterimPaymentDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeout) As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutRequest()
            ' The argument is not checked before sending.
            inValue.extendInterimPaymentDecisionTimeout = extendInterimPaymentDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.extendInterimPaymentDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).extendInterimPaymentDecisionTimeout(inValue)
            ' Returns extendInterimPaymentDecisionTimeoutResponse from its envelope.
            Return retVal.extendInterimPaymentDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for extendStage2SPFCounterOfferTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_extendStage2SPFCounterOfferTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest) As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.extendStage2SPFCounterOfferTimeout
            ' The counter-offer timeout extension has its own channel method, separate from
            ' extendStage2SPFDecisionTimeout.
            Return MyBase.Channel.extendStage2SPFCounterOfferTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for extendStage2SPFCounterOfferTimeout.
        ''' </summary>
        Public Function extendStage2SPFCounterOfferTimeout(ByVal extendStage2SPFCounterOfferTimeout1 As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeout) As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest = New cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutRequest()
            ' Sets the single body member.
            inValue.extendStage2SPFCounterOfferTimeout = extendStage2SPFCounterOfferTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.extendStage2SPFCounterOfferTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).extendStage2SPFCounterOfferTimeout(inValue)
            ' Returns the counter-offer extension reply body.
            Return retVal.extendStage2SPFCounterOfferTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for extendStage2SPFDecisionTimeout.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_extendStage2SPFDecisionTimeout(ByVal request As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutRequest) As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.extendStage2SPFDecisionTimeout
            ' Passes the decision timeout extension request to the channel.
            Return MyBase.Channel.extendStage2SPFDecisionTimeout(request)
        End Function
        
        ''' <summary>
        ''' Public entry for extendStage2SPFDecisionTimeout.
        ''' </summary>
        Public Function extendStage2SPFDecisionTimeout(ByVal extendStage2SPFDecisionTimeout1 As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeout) As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutRequest = New cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutRequest()
            ' Sets the single body member from the argument.
            inValue.extendStage2SPFDecisionTimeout = extendStage2SPFDecisionTimeout1
            Dim retVal As cManagerCommon.PIPWSServiceReference.extendStage2SPFDecisionTimeoutResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).extendStage2SPFDecisionTimeout(inValue)
            ' Returns the reply body, which may be Nothing.
            Return retVal.extendStage2SPFDecisionTimeoutResponse
        End Function
        
        ''' <summary>
        ''' Interface path for forceUnlockClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_forceUnlockClaim(ByVal request As cManagerCommon.PIPWSServiceReference.forceUnlockClaimRequest) As cManagerCommon.PIPWSServiceReference.forceUnlockClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.forceUnlockClaim
            ' forceUnlockClaim and unlockClaim reach different channel methods. This class never
            ' falls back from one to the other.
            Return MyBase.Channel.forceUnlockClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for forceUnlockClaim. This is a separate operation from unlockClaim, with
        ''' its own request type.
        ''' </summary>
        Public Function forceUnlockClaim(ByVal forceUnlockClaim1 As cManagerCommon.PIPWSServiceReference.forceUnlockClaim) As cManagerCommon.PIPWSServiceReference.forceUnlockClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.forceUnlockClaimRequest = New cManagerCommon.PIPWSServiceReference.forceUnlockClaimRequest()
            ' The forceUnlockClaim body is set as given.
            inValue.forceUnlockClaim = forceUnlockClaim1
            Dim retVal As cManagerCommon.PIPWSServiceReference.forceUnlockClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).forceUnlockClaim(inValue)
            ' Returns the forceUnlockClaim reply body. It is not checked against any earlier lock
            ' or unlock reply.
            Return retVal.forceUnlockClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getAttachment. The whole reply is read into memory before the wrapper
        ''' returns, so binding receive limits cap its size.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getAttachment(ByVal request As cManagerCommon.PIPWSServiceReference.getAttachmentRequest) As cManagerCommon.PIPWSServiceReference.getAttachmentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getAttachment
            ' The whole reply is deserialised during this call. A reply over the binding's receive
            ' size limit makes the call throw instead of returning part of it.
            Return MyBase.Channel.getAttachment(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getAttachment.
        ''' </summary>
        Public Function getAttachment(ByVal getAttachment1 As cManagerCommon.PIPWSServiceReference.getAttachment) As cManagerCommon.PIPWSServiceReference.getAttachmentResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getAttachmentRequest = New cManagerCommon.PIPWSServiceReference.getAttachmentRequest()
            ' The argument names what to fetch. This class passes it on without looking inside.
            inValue.getAttachment = getAttachment1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getAttachmentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getAttachment(inValue)
            ' Returns the attachment reply body. Any content in it is already fully in memory at
            ' this point.
            Return retVal.getAttachmentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getAttachmentsList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getAttachmentsList(ByVal request As cManagerCommon.PIPWSServiceReference.getAttachmentsListRequest) As cManagerCommon.PIPWSServiceReference.getAttachmentsListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getAttachmentsList
            ' The list request is passed through unchanged.
            Return MyBase.Channel.getAttachmentsList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getAttachmentsList. An empty list and a Nothing body are both passed
        ''' back as received.
        ''' </summary>
        Public Function getAttachmentsList(ByVal getAttachmentsList1 As cManagerCommon.PIPWSServiceReference.getAttachmentsList) As cManagerCommon.PIPWSServiceReference.getAttachmentsListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getAttachmentsListRequest = New cManagerCommon.PIPWSServiceReference.getAttachmentsListRequest()
            ' The argument fills the single body member.
            inValue.getAttachmentsList = getAttachmentsList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getAttachmentsListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getAttachmentsList(inValue)
            ' Returns getAttachmentsListResponse from its envelope.
            Return retVal.getAttachmentsListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getBranchesList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getBranchesList(ByVal request As cManagerCommon.PIPWSServiceReference.getBranchesListRequest) As cManagerCommon.PIPWSServiceReference.getBranchesListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getBranchesList
            ' Each call fetches the branch list anew, since this class caches nothing.
            Return MyBase.Channel.getBranchesList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getBranchesList.
        ''' </summary>
        Public Function getBranchesList(ByVal getBranchesList1 As cManagerCommon.PIPWSServiceReference.getBranchesList) As cManagerCommon.PIPWSServiceReference.getBranchesListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getBranchesListRequest = New cManagerCommon.PIPWSServiceReference.getBranchesListRequest()
            ' Sets the body member from the argument.
            inValue.getBranchesList = getBranchesList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getBranchesListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getBranchesList(inValue)
            ' Returns the branch list reply body.
            Return retVal.getBranchesListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getClaim(ByVal request As cManagerCommon.PIPWSServiceReference.getClaimRequest) As cManagerCommon.PIPWSServiceReference.getClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getClaim
            ' A claim that is missing on the service side shows up either as a FaultException from
            ' this call or as the reply body's contents. This class does not turn one into the
            ' other.
            Return MyBase.Channel.getClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getClaim. The body is returned without a check, so a reply with no
        ''' claim comes back as whatever the body holds.
        ''' </summary>
        Public Function getClaim(ByVal getClaim1 As cManagerCommon.PIPWSServiceReference.getClaim) As cManagerCommon.PIPWSServiceReference.getClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getClaimRequest = New cManagerCommon.PIPWSServiceReference.getClaimRequest()
            ' The getClaim argument is sent unchanged.
            inValue.getClaim = getClaim1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getClaim(inValue)
            ' Returns getClaimResponse. Its contents are the caller's to check.
            Return retVal.getClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getClaimsList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getClaimsList(ByVal request As cManagerCommon.PIPWSServiceReference.getClaimsListRequest) As cManagerCommon.PIPWSServiceReference.getClaimsListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getClaimsList
            ' Blocks until the list reply is read. Large lists count against the binding's receive
            ' limits.
            Return MyBase.Channel.getClaimsList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getClaimsList.
        ''' </summary>
        Public Function getClaimsList(ByVal getClaimsList1 As cManagerCommon.PIPWSServiceReference.getClaimsList) As cManagerCommon.PIPWSServiceReference.getClaimsListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getClaimsListRequest = New cManagerCommon.PIPWSServiceReference.getClaimsListRequest()
            ' Sets the single body member.
            inValue.getClaimsList = getClaimsList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getClaimsListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getClaimsList(inValue)
            ' Returns the claims list reply body.
            Return retVal.getClaimsListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getClaimsStatus.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getClaimsStatus(ByVal request As cManagerCommon.PIPWSServiceReference.getClaimsStatusRequest) As cManagerCommon.PIPWSServiceReference.getClaimsStatusResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getClaimsStatus
            ' Sends the status request as built.
            Return MyBase.Channel.getClaimsStatus(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getClaimsStatus.
        ''' </summary>
        Public Function getClaimsStatus(ByVal getClaimsStatus1 As cManagerCommon.PIPWSServiceReference.getClaimsStatus) As cManagerCommon.PIPWSServiceReference.getClaimsStatusResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getClaimsStatusRequest = New cManagerCommon.PIPWSServiceReference.getClaimsStatusRequest()
            ' The argument is placed in the envelope unchanged.
            inValue.getClaimsStatus = getClaimsStatus1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getClaimsStatusResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getClaimsStatus(inValue)
            ' Returns getClaimsStatusResponse.
            Return retVal.getClaimsStatusResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getHospitalsList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getHospitalsList(ByVal request As cManagerCommon.PIPWSServiceReference.getHospitalsListRequest) As cManagerCommon.PIPWSServiceReference.getHospitalsListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getHospitalsList
            ' Each call is a full round trip, since nothing is cached here.
            Return MyBase.Channel.getHospitalsList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getHospitalsList.
        ''' </summary>
        Public Function getHospitalsList(ByVal getHospitalsList1 As cManagerCommon.PIPWSServiceReference.getHospitalsList) As cManagerCommon.PIPWSServiceReference.getHospitalsListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getHospitalsListRequest = New cManagerCommon.PIPWSServiceReference.getHospitalsListRequest()
            ' Sets the single body member from the argument.
            inValue.getHospitalsList = getHospitalsList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getHospitalsListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getHospitalsList(inValue)
            ' Returns the hospitals list reply body.
            Return retVal.getHospitalsListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getMyUsersList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getMyUsersList(ByVal request As cManagerCommon.PIPWSServiceReference.getMyUsersListRequest) As cManagerCommon.PIPWSServiceReference.getMyUsersListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getMyUsersList
            ' The envelope passes straight through.
            Return MyBase.Channel.getMyUsersList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getMyUsersList.
        ''' </summary>
        Public Function getMyUsersList(ByVal getMyUsersList1 As cManagerCommon.PIPWSServiceReference.getMyUsersList) As cManagerCommon.PIPWSServiceReference.getMyUsersListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getMyUsersListRequest = New cManagerCommon.PIPWSServiceReference.getMyUsersListRequest()
            ' The argument goes into the envelope as is.
            inValue.getMyUsersList = getMyUsersList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getMyUsersListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getMyUsersList(inValue)
            ' Returns getMyUsersListResponse. Which users it lists is decided by the service from
            ' the request.
            Return retVal.getMyUsersListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getNotificationsList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getNotificationsList(ByVal request As cManagerCommon.PIPWSServiceReference.getNotificationsListRequest) As cManagerCommon.PIPWSServiceReference.getNotificationsListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getNotificationsList
            ' Sends the notifications list request. Reading the list does not remove any entry.
            Return MyBase.Channel.getNotificationsList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getNotificationsList. Entries are removed only through
        ''' removeNotification, and this class never calls it on its own.
        ''' </summary>
        Public Function getNotificationsList(ByVal getNotificationsList1 As cManagerCommon.PIPWSServiceReference.getNotificationsList) As cManagerCommon.PIPWSServiceReference.getNotificationsListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getNotificationsListRequest = New cManagerCommon.PIPWSServiceReference.getNotificationsListRequest()
            ' Sets the body member from the argument.
            inValue.getNotificationsList = getNotificationsList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getNotificationsListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getNotificationsList(inValue)
            ' Returns the list reply body. Calling this again before removeNotification can return
            ' the same entries.
            Return retVal.getNotificationsListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getOrganisation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getOrganisation(ByVal request As cManagerCommon.PIPWSServiceReference.getOrganisationRequest) As cManagerCommon.PIPWSServiceReference.getOrganisationResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getOrganisation
            ' Passes the envelope to the channel.
            Return MyBase.Channel.getOrganisation(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getOrganisation.
        ''' </summary>
        Public Function getOrganisation(ByVal getOrganisation1 As cManagerCommon.PIPWSServiceReference.getOrganisation) As cManagerCommon.PIPWSServiceReference.getOrganisationResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getOrganisationRequest = New cManagerCommon.PIPWSServiceReference.getOrganisationRequest()
            ' The argument is stored without a check.
            inValue.getOrganisation = getOrganisation1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getOrganisationResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getOrganisation(inValue)
            ' Returns getOrganisationResponse.
            Return retVal.getOrganisationResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getPrintableDocument.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getPrintableDocument(ByVal request As cManagerCommon.PIPWSServiceReference.getPrintableDocumentRequest) As cManagerCommon.PIPWSServiceReference.getPrintableDocumentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getPrintableDocument
            ' A large document in the reply counts against the binding's receive limits, because
            ' the whole message is read before this returns.
            Return MyBase.Channel.getPrintableDocument(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getPrintableDocument.
        ''' </summary>
        Public Function getPrintableDocument(ByVal getPrintableDocument1 As cManagerCommon.PIPWSServiceReference.getPrintableDocument) As cManagerCommon.PIPWSServiceReference.getPrintableDocumentResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getPrintableDocumentRequest = New cManagerCommon.PIPWSServiceReference.getPrintableDocumentRequest()
            ' The body sent is the caller's argument, unchanged.
            inValue.getPrintableDocument = getPrintableDocument1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getPrintableDocumentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getPrintableDocument(inValue)
            ' Returns the printable document reply body, already fully in memory.
            Return retVal.getPrintableDocumentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getPrintableDocumentsList.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getPrintableDocumentsList(ByVal request As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListRequest) As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getPrintableDocumentsList
            ' Sends the list request as built.
            Return MyBase.Channel.getPrintableDocumentsList(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getPrintableDocumentsList.
        ''' </summary>
        Public Function getPrintableDocumentsList(ByVal getPrintableDocumentsList1 As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsList) As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListRequest = New cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListRequest()
            ' Sets the single body member.
            inValue.getPrintableDocumentsList = getPrintableDocumentsList1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getPrintableDocumentsListResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getPrintableDocumentsList(inValue)
            ' Returns getPrintableDocumentsListResponse.
            Return retVal.getPrintableDocumentsListResponse
        End Function
        
        ''' <summary>
        ''' Interface path for getSystemProcessVersion.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_getSystemProcessVersion(ByVal request As cManagerCommon.PIPWSServiceReference.getSystemProcessVersionRequest) As cManagerCommon.PIPWSServiceReference.getSystemProcessVersionResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.getSystemProcessVersion
            ' Each call costs a full round trip even though the answer may rarely change.
            Return MyBase.Channel.getSystemProcessVersion(request)
        End Function
        
        ''' <summary>
        ''' Public entry for getSystemProcessVersion. It is a plain call like the others, with
        ''' nothing cached, so each use costs a round trip.
        ''' </summary>
        Public Function getSystemProcessVersion(ByVal getSystemProcessVersion1 As cManagerCommon.PIPWSServiceReference.getSystemProcessVersion) As cManagerCommon.PIPWSServiceReference.getSystemProcessVersionResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.getSystemProcessVersionRequest = New cManagerCommon.PIPWSServiceReference.getSystemProcessVersionRequest()
            ' The argument goes in unchanged.
            inValue.getSystemProcessVersion = getSystemProcessVersion1
            Dim retVal As cManagerCommon.PIPWSServiceReference.getSystemProcessVersionResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).getSystemProcessVersion(inValue)
            ' Returns the version reply body, unchecked.
            Return retVal.getSystemProcessVersionResponse
        End Function
        
        ''' <summary>
        ''' Interface path for lockClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_lockClaim(ByVal request As cManagerCommon.PIPWSServiceReference.lockClaimRequest) As cManagerCommon.PIPWSServiceReference.lockClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.lockClaim
            ' A lockClaim that throws may or may not have set a lock on the service side. This
            ' class keeps no record either way.
            Return MyBase.Channel.lockClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for lockClaim. This class keeps no record of locks and never calls
        ''' unlockClaim itself, so pairing the two is left to the caller.
        ''' </summary>
        Public Function lockClaim(ByVal lockClaim1 As cManagerCommon.PIPWSServiceReference.lockClaim) As cManagerCommon.PIPWSServiceReference.lockClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.lockClaimRequest = New cManagerCommon.PIPWSServiceReference.lockClaimRequest()
            ' Sets the lockClaim body from the argument.
            inValue.lockClaim = lockClaim1
            Dim retVal As cManagerCommon.PIPWSServiceReference.lockClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).lockClaim(inValue)
            ' Returns the lockClaim reply body. Whether the lock was granted has to be read from
            ' it.
            Return retVal.lockClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for reassignToAnotherCM.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_reassignToAnotherCM(ByVal request As cManagerCommon.PIPWSServiceReference.reassignToAnotherCMRequest) As cManagerCommon.PIPWSServiceReference.reassignToAnotherCMResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.reassignToAnotherCM
            ' Passes the reassignment envelope to the channel.
            Return MyBase.Channel.reassignToAnotherCM(request)
        End Function
        
        ''' <summary>
        ''' Public entry for reassignToAnotherCM.
        ''' </summary>
        Public Function reassignToAnotherCM(ByVal reassignToAnotherCM1 As cManagerCommon.PIPWSServiceReference.reassignToAnotherCM) As cManagerCommon.PIPWSServiceReference.reassignToAnotherCMResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.reassignToAnotherCMRequest = New cManagerCommon.PIPWSServiceReference.reassignToAnotherCMRequest()
            ' The argument is stored as is.
            inValue.reassignToAnotherCM = reassignToAnotherCM1
            Dim retVal As cManagerCommon.PIPWSServiceReference.reassignToAnotherCMResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).reassignToAnotherCM(inValue)
            ' Returns reassignToAnotherCMResponse.
            Return retVal.reassignToAnotherCMResponse
        End Function
        
        ''' <summary>
        ''' Interface path for rejectClaimToCR.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_rejectClaimToCR(ByVal request As cManagerCommon.PIPWSServiceReference.rejectClaimToCRRequest) As cManagerCommon.PIPWSServiceReference.rejectClaimToCRResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.rejectClaimToCR
            ' Sends the rejectClaimToCR envelope.
            Return MyBase.Channel.rejectClaimToCR(request)
        End Function
        
        ''' <summary>
        ''' Public entry for rejectClaimToCR.
        ''' </summary>
        Public Function rejectClaimToCR(ByVal rejectClaimToCR1 As cManagerCommon.PIPWSServiceReference.rejectClaimToCR) As cManagerCommon.PIPWSServiceReference.rejectClaimToCRResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.rejectClaimToCRRequest = New cManagerCommon.PIPWSServiceReference.rejectClaimToCRRequest()
            ' The body is set from the argument, unchecked.
            inValue.rejectClaimToCR = rejectClaimToCR1
            Dim retVal As cManagerCommon.PIPWSServiceReference.rejectClaimToCRResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).rejectClaimToCR(inValue)
            ' Returns the rejectClaimToCR reply body.
            Return retVal.rejectClaimToCRResponse
        End Function
        
        ''' <summary>
        ''' Interface path for rejectInterimSettlementPack.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_rejectInterimSettlementPack(ByVal request As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackRequest) As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.rejectInterimSettlementPack
            ' This is the reject operation. Its acknowledgement counterpart has its own channel
            ' method further up.
            Return MyBase.Channel.rejectInterimSettlementPack(request)
        End Function
        
        ''' <summary>
        ''' Public entry for rejectInterimSettlementPack.
        ''' </summary>
        Public Function rejectInterimSettlementPack(ByVal rejectInterimSettlementPack1 As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPack) As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackRequest = New cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackRequest()
            ' Sets the single body member.
            inValue.rejectInterimSettlementPack = rejectInterimSettlementPack1
            Dim retVal As cManagerCommon.PIPWSServiceReference.rejectInterimSettlementPackResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).rejectInterimSettlementPack(inValue)
            ' Returns rejectInterimSettlementPackResponse.
            Return retVal.rejectInterimSettlementPackResponse
        End Function
        
        ''' <summary>
        ''' Interface path for removeNotification.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_removeNotification(ByVal request As cManagerCommon.PIPWSServiceReference.removeNotificationRequest) As cManagerCommon.PIPWSServiceReference.removeNotificationResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.removeNotification
            ' Sends one removal request per call. Removing several notifications takes several
            ' calls.
            Return MyBase.Channel.removeNotification(request)
        End Function
        
        ''' <summary>
        ''' Public entry for removeNotification.
        ''' </summary>
        Public Function removeNotification(ByVal removeNotification1 As cManagerCommon.PIPWSServiceReference.removeNotification) As cManagerCommon.PIPWSServiceReference.removeNotificationResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.removeNotificationRequest = New cManagerCommon.PIPWSServiceReference.removeNotificationRequest()
            ' The argument picks what to remove. It is passed through unchanged.
            inValue.removeNotification = removeNotification1
            Dim retVal As cManagerCommon.PIPWSServiceReference.removeNotificationResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).removeNotification(inValue)
            ' Returns the removal reply body.
            Return retVal.removeNotificationResponse
        End Function
        
        ''' <summary>
        ''' Interface path for resendRejectedClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_resendRejectedClaim(ByVal request As cManagerCommon.PIPWSServiceReference.resendRejectedClaimRequest) As cManagerCommon.PIPWSServiceReference.resendRejectedClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.resendRejectedClaim
            ' Unlike acknowledgeRejectedClaim and exitRejectedClaim, this operation keeps the long
            ' interface-method name and a single body element.
            Return MyBase.Channel.resendRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for resendRejectedClaim. It uses the single-element shape, unlike
        ''' acknowledgeRejectedClaim and exitRejectedClaim at the end of the class.
        ''' </summary>
        Public Function resendRejectedClaim(ByVal resendRejectedClaim1 As cManagerCommon.PIPWSServiceReference.resendRejectedClaim) As cManagerCommon.PIPWSServiceReference.resendRejectedClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.resendRejectedClaimRequest = New cManagerCommon.PIPWSServiceReference.resendRejectedClaimRequest()
            ' Sets the single body member.
            inValue.resendRejectedClaim = resendRejectedClaim1
            Dim retVal As cManagerCommon.PIPWSServiceReference.resendRejectedClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).resendRejectedClaim(inValue)
            ' Returns resendRejectedClaimResponse. Its type differs from the claimInfoResponse
            ' returned by the two rejected-claim operations at the end.
            Return retVal.resendRejectedClaimResponse
        End Function
        
        ''' <summary>
        ''' Interface path for returnToStartOfStage21. The reply envelope is
        ''' returnToStartOfStage21Response1, with the suffix after "Response".
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_returnToStartOfStage21(ByVal request As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Request) As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Response1 Implements cManagerCommon.PIPWSServiceReference.PIP.returnToStartOfStage21
            ' The reply envelope type is returnToStartOfStage21Response1, with the "1" after
            ' "Response".
            Return MyBase.Channel.returnToStartOfStage21(request)
        End Function
        
        ''' <summary>
        ''' The parameter returnToStartOfStage211 is returnToStartOfStage21 with "1" appended, not a
        ''' stage number.
        ''' </summary>
        Public Function returnToStartOfStage21(ByVal returnToStartOfStage211 As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21) As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Response
            Dim inValue As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Request = New cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Request()
            ' returnToStartOfStage211 is the operation name plus "1", assigned to the
            ' returnToStartOfStage21 member.
            inValue.returnToStartOfStage21 = returnToStartOfStage211
            Dim retVal As cManagerCommon.PIPWSServiceReference.returnToStartOfStage21Response1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).returnToStartOfStage21(inValue)
            ' Returns returnToStartOfStage21Response from its envelope.
            Return retVal.returnToStartOfStage21Response
        End Function
        
        ''' <summary>
        ''' Interface path for searchClaims.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_searchClaims(ByVal request As cManagerCommon.PIPWSServiceReference.searchClaimsRequest) As cManagerCommon.PIPWSServiceReference.searchClaimsResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.searchClaims
            ' A large search result counts against the binding's receive limits, since the whole
            ' reply is read in this call.
            Return MyBase.Channel.searchClaims(request)
        End Function
        
        ''' <summary>
        ''' Public entry for searchClaims. No paging or filtering happens here; the reply body comes
        ''' back exactly as received.
        ''' </summary>
        Public Function searchClaims(ByVal searchClaims1 As cManagerCommon.PIPWSServiceReference.searchClaims) As cManagerCommon.PIPWSServiceReference.searchClaimsResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.searchClaimsRequest = New cManagerCommon.PIPWSServiceReference.searchClaimsRequest()
            ' The search criteria go in exactly as the caller built them.
            inValue.searchClaims = searchClaims1
            Dim retVal As cManagerCommon.PIPWSServiceReference.searchClaimsResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).searchClaims(inValue)
            ' Returns searchClaimsResponse, unchecked.
            Return retVal.searchClaimsResponse
        End Function
        
        ''' <summary>
        ''' Interface path for searchCompensators.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_searchCompensators(ByVal request As cManagerCommon.PIPWSServiceReference.searchCompensatorsRequest) As cManagerCommon.PIPWSServiceReference.searchCompensatorsResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.searchCompensators
            ' This call is separate from searchCompensatorsByInsurerIndex, which has its own
            ' envelope type.
            Return MyBase.Channel.searchCompensators(request)
        End Function
        
        ''' <summary>
        ''' Public entry for searchCompensators. It is a separate operation from
        ''' searchCompensatorsByInsurerIndex, with different request types.
        ''' </summary>
        Public Function searchCompensators(ByVal searchCompensators1 As cManagerCommon.PIPWSServiceReference.searchCompensators) As cManagerCommon.PIPWSServiceReference.searchCompensatorsResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.searchCompensatorsRequest = New cManagerCommon.PIPWSServiceReference.searchCompensatorsRequest()
            ' Sets the single body member.
            inValue.searchCompensators = searchCompensators1
            Dim retVal As cManagerCommon.PIPWSServiceReference.searchCompensatorsResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).searchCompensators(inValue)
            ' Returns searchCompensatorsResponse.
            Return retVal.searchCompensatorsResponse
        End Function
        
        ''' <summary>
        ''' Interface path for searchCompensatorsByInsurerIndex.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_searchCompensatorsByInsurerIndex(ByVal request As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexRequest) As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.searchCompensatorsByInsurerIndex
            ' Passes the envelope to the channel.
            Return MyBase.Channel.searchCompensatorsByInsurerIndex(request)
        End Function
        
        ''' <summary>
        ''' Public entry for searchCompensatorsByInsurerIndex.
        ''' </summary>
        Public Function searchCompensatorsByInsurerIndex(ByVal searchCompensatorsByInsurerIndex1 As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndex) As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexRequest = New cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexRequest()
            ' Sets the body member from the argument.
            inValue.searchCompensatorsByInsurerIndex = searchCompensatorsByInsurerIndex1
            Dim retVal As cManagerCommon.PIPWSServiceReference.searchCompensatorsByInsurerIndexResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).searchCompensatorsByInsurerIndex(inValue)
            ' Returns the reply body, which may be Nothing.
            Return retVal.searchCompensatorsByInsurerIndexResponse
        End Function
        
        ''' <summary>
        ''' Interface path for sendLiabilityDecision.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_sendLiabilityDecision(ByVal request As cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionRequest) As cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.sendLiabilityDecision
            ' A TimeoutException here leaves open whether the decision was recorded by the
            ' service.
            Return MyBase.Channel.sendLiabilityDecision(request)
        End Function
        
        ''' <summary>
        ''' Public entry for sendLiabilityDecision.
        ''' </summary>
        Public Function sendLiabilityDecision(ByVal sendLiabilityDecision1 As cManagerCommon.PIPWSServiceReference.sendLiabilityDecision) As cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionRequest = New cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionRequest()
            ' The decision body is sent as the caller built it.
            inValue.sendLiabilityDecision = sendLiabilityDecision1
            Dim retVal As cManagerCommon.PIPWSServiceReference.sendLiabilityDecisionResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).sendLiabilityDecision(inValue)
            ' Returns sendLiabilityDecisionResponse.
            Return retVal.sendLiabilityDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setAdditionalDamagesExistence.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setAdditionalDamagesExistence(ByVal request As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceRequest) As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setAdditionalDamagesExistence
            ' Sends the envelope as built.
            Return MyBase.Channel.setAdditionalDamagesExistence(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setAdditionalDamagesExistence.
        ''' </summary>
        Public Function setAdditionalDamagesExistence(ByVal setAdditionalDamagesExistence1 As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistence) As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceRequest = New cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceRequest()
            ' Sets the single body member.
            inValue.setAdditionalDamagesExistence = setAdditionalDamagesExistence1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setAdditionalDamagesExistenceResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setAdditionalDamagesExistence(inValue)
            ' Returns setAdditionalDamagesExistenceResponse.
            Return retVal.setAdditionalDamagesExistenceResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setInterimPaymentNeeded.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setInterimPaymentNeeded(ByVal request As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededRequest) As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setInterimPaymentNeeded
            ' Passes the request to the channel unchanged.
            Return MyBase.Channel.setInterimPaymentNeeded(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setInterimPaymentNeeded.
        ''' </summary>
        Public Function setInterimPaymentNeeded(ByVal setInterimPaymentNeeded1 As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeeded) As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededRequest = New cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededRequest()
            ' The argument is stored as is.
            inValue.setInterimPaymentNeeded = setInterimPaymentNeeded1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setInterimPaymentNeededResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setInterimPaymentNeeded(inValue)
            ' Returns the reply body.
            Return retVal.setInterimPaymentNeededResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setS2SPFAdditionalDamagesDecision.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setS2SPFAdditionalDamagesDecision(ByVal request As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionRequest) As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setS2SPFAdditionalDamagesDecision
            ' Sends the S2SPF decision envelope.
            Return MyBase.Channel.setS2SPFAdditionalDamagesDecision(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setS2SPFAdditionalDamagesDecision.
        ''' </summary>
        Public Function setS2SPFAdditionalDamagesDecision(ByVal setS2SPFAdditionalDamagesDecision1 As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecision) As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionRequest = New cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionRequest()
            ' Sets the single body member.
            inValue.setS2SPFAdditionalDamagesDecision = setS2SPFAdditionalDamagesDecision1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setS2SPFAdditionalDamagesDecisionResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setS2SPFAdditionalDamagesDecision(inValue)
            ' Returns setS2SPFAdditionalDamagesDecisionResponse.
            Return retVal.setS2SPFAdditionalDamagesDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setStage1Payment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setStage1Payment(ByVal request As cManagerCommon.PIPWSServiceReference.setStage1PaymentRequest) As cManagerCommon.PIPWSServiceReference.setStage1PaymentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setStage1Payment
            ' A call that times out may still have recorded the payment. Sending it again sends a
            ' second request.
            Return MyBase.Channel.setStage1Payment(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setStage1Payment. This class keeps no payment state, so repeated calls
        ''' are sent as they come.
        ''' </summary>
        Public Function setStage1Payment(ByVal setStage1Payment1 As cManagerCommon.PIPWSServiceReference.setStage1Payment) As cManagerCommon.PIPWSServiceReference.setStage1PaymentResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setStage1PaymentRequest = New cManagerCommon.PIPWSServiceReference.setStage1PaymentRequest()
            ' The payment body is set from the argument, unchecked.
            inValue.setStage1Payment = setStage1Payment1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setStage1PaymentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setStage1Payment(inValue)
            ' Returns setStage1PaymentResponse.
            Return retVal.setStage1PaymentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setStage21Payment.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setStage21Payment(ByVal request As cManagerCommon.PIPWSServiceReference.setStage21PaymentRequest) As cManagerCommon.PIPWSServiceReference.setStage21PaymentResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setStage21Payment
            ' Reaches its own channel method, separate from setStage1Payment.
            Return MyBase.Channel.setStage21Payment(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setStage21Payment. It has its own types, separate from
        ''' setStage1Payment.
        ''' </summary>
        Public Function setStage21Payment(ByVal setStage21Payment1 As cManagerCommon.PIPWSServiceReference.setStage21Payment) As cManagerCommon.PIPWSServiceReference.setStage21PaymentResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setStage21PaymentRequest = New cManagerCommon.PIPWSServiceReference.setStage21PaymentRequest()
            ' Sets the single body member.
            inValue.setStage21Payment = setStage21Payment1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setStage21PaymentResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setStage21Payment(inValue)
            ' Returns setStage21PaymentResponse.
            Return retVal.setStage21PaymentResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setStage2SPFAgreementDecision.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setStage2SPFAgreementDecision(ByVal request As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionRequest) As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setStage2SPFAgreementDecision
            ' Passes the agreement decision envelope to the channel.
            Return MyBase.Channel.setStage2SPFAgreementDecision(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setStage2SPFAgreementDecision.
        ''' </summary>
        Public Function setStage2SPFAgreementDecision(ByVal setStage2SPFAgreementDecision1 As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecision) As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionRequest = New cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionRequest()
            ' The argument is stored without a check.
            inValue.setStage2SPFAgreementDecision = setStage2SPFAgreementDecision1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setStage2SPFAgreementDecisionResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setStage2SPFAgreementDecision(inValue)
            ' Returns setStage2SPFAgreementDecisionResponse.
            Return retVal.setStage2SPFAgreementDecisionResponse
        End Function
        
        ''' <summary>
        ''' Interface path for setStage2SPFCounterOfferNeeded.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_setStage2SPFCounterOfferNeeded(ByVal request As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededRequest) As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.setStage2SPFCounterOfferNeeded
            ' Sends the envelope as built.
            Return MyBase.Channel.setStage2SPFCounterOfferNeeded(request)
        End Function
        
        ''' <summary>
        ''' Public entry for setStage2SPFCounterOfferNeeded.
        ''' </summary>
        Public Function setStage2SPFCounterOfferNeeded(ByVal setStage2SPFCounterOfferNeeded1 As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeeded) As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededRequest = New cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededRequest()
            ' Sets the single body member.
            inValue.setStage2SPFCounterOfferNeeded = setStage2SPFCounterOfferNeeded1
            Dim retVal As cManagerCommon.PIPWSServiceReference.setStage2SPFCounterOfferNeededResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).setStage2SPFCounterOfferNeeded(inValue)
            ' Returns setStage2SPFCounterOfferNeededResponse.
            Return retVal.setStage2SPFCounterOfferNeededResponse
        End Function
        
        ''' <summary>
        ''' Interface path for stateFraud.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_stateFraud(ByVal request As cManagerCommon.PIPWSServiceReference.stateFraudRequest) As cManagerCommon.PIPWSServiceReference.stateFraudResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.stateFraud
            ' Sends stateFraud through its own channel method. acknowledgeFraudStated is a
            ' separate call.
            Return MyBase.Channel.stateFraud(request)
        End Function
        
        ''' <summary>
        ''' Public entry for stateFraud. It is distinct from acknowledgeFraudStated, which takes its
        ''' own request type.
        ''' </summary>
        Public Function stateFraud(ByVal stateFraud1 As cManagerCommon.PIPWSServiceReference.stateFraud) As cManagerCommon.PIPWSServiceReference.stateFraudResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.stateFraudRequest = New cManagerCommon.PIPWSServiceReference.stateFraudRequest()
            ' The argument goes into the envelope unchanged.
            inValue.stateFraud = stateFraud1
            Dim retVal As cManagerCommon.PIPWSServiceReference.stateFraudResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).stateFraud(inValue)
            ' Returns stateFraudResponse.
            Return retVal.stateFraudResponse
        End Function
        
        ''' <summary>
        ''' Interface path for unlockClaim.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PIPWSServiceReference_PIP_unlockClaim(ByVal request As cManagerCommon.PIPWSServiceReference.unlockClaimRequest) As cManagerCommon.PIPWSServiceReference.unlockClaimResponse1 Implements cManagerCommon.PIPWSServiceReference.PIP.unlockClaim
            ' Passes the unlock envelope to the channel. forceUnlockClaim is never used as a
            ' fallback.
            Return MyBase.Channel.unlockClaim(request)
        End Function
        
        ''' <summary>
        ''' Public entry for unlockClaim. If the channel has faulted by the time this runs, the call
        ''' throws and no request is sent.
        ''' </summary>
        Public Function unlockClaim(ByVal unlockClaim1 As cManagerCommon.PIPWSServiceReference.unlockClaim) As cManagerCommon.PIPWSServiceReference.unlockClaimResponse
            Dim inValue As cManagerCommon.PIPWSServiceReference.unlockClaimRequest = New cManagerCommon.PIPWSServiceReference.unlockClaimRequest()
            ' Sets the unlockClaim body from the argument.
            inValue.unlockClaim = unlockClaim1
            Dim retVal As cManagerCommon.PIPWSServiceReference.unlockClaimResponse1 = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).unlockClaim(inValue)
            ' Returns unlockClaimResponse. Whether the unlock took effect has to be read from it.
            Return retVal.unlockClaimResponse
        End Function
        
        ''' <summary>
        ''' This one keeps the plain operation name instead of the long PIPWSServiceReference_PIP_
        ''' name. It can do so because its public overload takes two arguments, so the two
        ''' signatures do not clash. Its reply type also has no "1" suffix.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function acknowledgeRejectedClaim(ByVal request As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedClaimRequest) As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedClaimResponse Implements cManagerCommon.PIPWSServiceReference.PIP.acknowledgeRejectedClaim
            ' The reply envelope type here is acknowledgeRejectedClaimResponse, whose member
            ' claimInfoResponse the public overload returns.
            Return MyBase.Channel.acknowledgeRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' Unlike most operations here, this request has two body members (claimData and userAuth),
        ''' so the wrapper takes both as separate arguments instead of one wrapped element. It
        ''' shares its name with the interface method above and is told apart only by its parameter
        ''' list. Passing a single acknowledgeRejectedClaimRequest resolves to the other overload.
        ''' </summary>
        Public Function acknowledgeRejectedClaim(ByVal claimData As cManagerCommon.PIPWSServiceReference.claimData, ByVal userAuth As cManagerCommon.PIPWSServiceReference.userAuth) As cManagerCommon.PIPWSServiceReference.claimInfoResponse
            ' The envelope holds two body members rather than one, so it is filled by two
            ' assignments.
            Dim inValue As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedClaimRequest = New cManagerCommon.PIPWSServiceReference.acknowledgeRejectedClaimRequest()
            ' Both members go into the request unchecked. A Nothing here is sent as whatever the
            ' request type serialises Nothing to.
            inValue.claimData = claimData
            ' With userAuth set, the request is complete. Neither member is checked before
            ' sending.
            inValue.userAuth = userAuth
            ' An argument of type acknowledgeRejectedClaimRequest selects the one-parameter
            ' overload, so this call reaches the interface method and not this wrapper again.
            Dim retVal As cManagerCommon.PIPWSServiceReference.acknowledgeRejectedClaimResponse = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).acknowledgeRejectedClaim(inValue)
            ' Only claimInfoResponse is passed back. It is the same type exitRejectedClaim
            ' returns, so callers can handle both replies with one code path.
            Return retVal.claimInfoResponse
        End Function
        
        ''' <summary>
        ''' Keeps the plain operation name for the same reason as acknowledgeRejectedClaim: its
        ''' public overload takes two arguments, so the names do not collide.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function exitRejectedClaim(ByVal request As cManagerCommon.PIPWSServiceReference.exitRejectedClaimRequest) As cManagerCommon.PIPWSServiceReference.exitRejectedClaimResponse Implements cManagerCommon.PIPWSServiceReference.PIP.exitRejectedClaim
            ' Passes the envelope to the channel. Its reply type exitRejectedClaimResponse carries
            ' no "1" suffix.
            Return MyBase.Channel.exitRejectedClaim(request)
        End Function
        
        ''' <summary>
        ''' Same two-argument shape as acknowledgeRejectedClaim: claimData and userAuth are set on a
        ''' fresh request, and the claimInfoResponse member of the reply is returned.
        ''' </summary>
        Public Function exitRejectedClaim(ByVal claimData As cManagerCommon.PIPWSServiceReference.claimData, ByVal userAuth As cManagerCommon.PIPWSServiceReference.userAuth) As cManagerCommon.PIPWSServiceReference.claimInfoResponse
            ' As in acknowledgeRejectedClaim, the envelope holds two body members.
            Dim inValue As cManagerCommon.PIPWSServiceReference.exitRejectedClaimRequest = New cManagerCommon.PIPWSServiceReference.exitRejectedClaimRequest()
            ' claimData is stored as given, including Nothing.
            inValue.claimData = claimData
            ' userAuth completes the request. No check is made on either member.
            inValue.userAuth = userAuth
            ' Passing the single request envelope resolves to the interface overload above. This
            ' wrapper is not re-entered.
            Dim retVal As cManagerCommon.PIPWSServiceReference.exitRejectedClaimResponse = CType(Me,cManagerCommon.PIPWSServiceReference.PIP).exitRejectedClaim(inValue)
            ' Returned without a Nothing check. The caller must test the result before reading it.
            Return retVal.claimInfoResponse
        End Function
    End Class
End Namespace

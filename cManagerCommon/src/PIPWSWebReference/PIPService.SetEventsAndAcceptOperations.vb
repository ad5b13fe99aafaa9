' Wraps six SOAP operations of a remote web service as client-proxy methods, each with a blocking
' form and an event-based asynchronous form. The blocking Function sends its single request object
' as the bare SOAP body element through Invoke and casts the first returned value to the matching
' response type. The Async overloads go through InvokeAsync and pass it a callback delegate that
' is stored in a per-operation field on first use and reused afterwards. When a call finishes,
' that callback copies the InvokeCompletedEventArgs into an operation-specific argument object and
' raises the matching Completed event, but only when a handler is attached.
Option Strict On
Option Explicit On


Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Shadows hides any inherited member with this name instead of overriding it. The same
        ''' applies to the other ten events declared here.
        ''' </summary>
        Public Shadows Event searchCompensatorsByInsurerIndexCompleted As searchCompensatorsByInsurerIndexCompletedEventHandler
        
        Public Shadows Event sendLiabilityDecisionCompleted As sendLiabilityDecisionCompletedEventHandler
        
        Public Shadows Event setAdditionalDamagesExistenceCompleted As setAdditionalDamagesExistenceCompletedEventHandler
        
        Public Shadows Event setInterimPaymentNeededCompleted As setInterimPaymentNeededCompletedEventHandler
        
        Public Shadows Event setS2SPFAdditionalDamagesDecisionCompleted As setS2SPFAdditionalDamagesDecisionCompletedEventHandler
        
        Public Shadows Event setStage1PaymentCompleted As setStage1PaymentCompletedEventHandler
        
        Public Shadows Event setStage21PaymentCompleted As setStage21PaymentCompletedEventHandler
        
        Public Shadows Event setStage2SPFAgreementDecisionCompleted As setStage2SPFAgreementDecisionCompletedEventHandler
        
        Public Shadows Event setStage2SPFCounterOfferNeededCompleted As setStage2SPFCounterOfferNeededCompletedEventHandler
        
        Public Shadows Event stateFraudCompleted As stateFraudCompletedEventHandler
        
        Public Shadows Event unlockClaimCompleted As unlockClaimCompletedEventHandler
        
        ''' <summary>
        ''' The empty action string sends an empty SOAPAction header. Literal use with Bare
        ''' parameter style makes the request object itself the body element, so the XmlElement
        ''' names on the parameter and return value set the exact element names and namespace the
        ''' service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acceptClaim(<System.Xml.Serialization.XmlElementAttribute("acceptClaim", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acceptClaim1 As acceptClaim) As <System.Xml.Serialization.XmlElementAttribute("acceptClaimResponse", [Namespace]:="http://wstk.pip.crif.com/")> acceptClaimResponse
            ' Invoke blocks until the reply arrives and returns the deserialized output values in
            ' order. A SOAP fault or transport error is thrown to the caller instead of being
            ' returned.
            Dim results() As Object = Me.Invoke("acceptClaim", New Object() {acceptClaim1})
            ' With Option Strict On, the Object element needs an explicit CType to become the
            ' typed response.
            Return CType(results(0),acceptClaimResponse)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with Nothing as user state, so the completed
        ''' handler receives Nothing in UserState.
        ''' </summary>
        Public Overloads Sub acceptClaimAsync(ByVal acceptClaim1 As acceptClaim)
            Me.acceptClaimAsync(acceptClaim1, Nothing)
        End Sub
        
        Public Overloads Sub acceptClaimAsync(ByVal acceptClaim1 As acceptClaim, ByVal userState As Object)
            ' The callback delegate is created only on the first asynchronous call and then
            ' reused, so repeated calls do not allocate a new delegate each time.
            If (Me.acceptClaimOperationCompleted Is Nothing) Then
                Me.acceptClaimOperationCompleted = AddressOf Me.OnacceptClaimOperationCompleted
            End If
            ' InvokeAsync returns at once. The callback runs later and receives the
            ' InvokeCompletedEventArgs cast below, with userState carried through unchanged.
            Me.InvokeAsync("acceptClaim", New Object() {acceptClaim1}, Me.acceptClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous acceptClaim call completes, whether it succeeded, failed or
        ''' was cancelled.
        ''' </summary>
        Private Sub OnacceptClaimOperationCompleted(ByVal arg As Object)
            ' acceptClaimCompletedEvent is the backing delegate Visual Basic creates for the
            ' acceptClaimCompleted event. It is Nothing while no handler is attached, and then the
            ' result is dropped without being raised.
            If (Not (Me.acceptClaimCompletedEvent) Is Nothing) Then
                ' The cast depends on InvokeAsync always handing the callback an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Example: acceptClaimAsync(req, 7) sends req. On completion, handlers get Results
                ' holding the response, Error set if the call failed, Cancelled, and UserState 7.
                RaiseEvent acceptClaimCompleted(Me, New acceptClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same binding as acceptClaim: an empty SOAPAction header, with the request object sent
        ''' bare as the body element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acceptPartialInterimPayment(<System.Xml.Serialization.XmlElementAttribute("acceptPartialInterimPayment", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment) As <System.Xml.Serialization.XmlElementAttribute("acceptPartialInterimPaymentResponse", [Namespace]:="http://wstk.pip.crif.com/")> acceptPartialInterimPaymentResponse
            ' The request is wrapped in a one-element Object array because Invoke takes the method
            ' parameters positionally.
            Dim results() As Object = Me.Invoke("acceptPartialInterimPayment", New Object() {acceptPartialInterimPayment1})
            Return CType(results(0),acceptPartialInterimPaymentResponse)
        End Function
        
        ''' <summary>
        ''' The one-argument overload supplies Nothing as user state.
        ''' </summary>
        Public Overloads Sub acceptPartialInterimPaymentAsync(ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment)
            Me.acceptPartialInterimPaymentAsync(acceptPartialInterimPayment1, Nothing)
        End Sub
        
        Public Overloads Sub acceptPartialInterimPaymentAsync(ByVal acceptPartialInterimPayment1 As acceptPartialInterimPayment, ByVal userState As Object)
            ' Lazy set-up of the completion callback, so only the first call creates the delegate.
            If (Me.acceptPartialInterimPaymentOperationCompleted Is Nothing) Then
                Me.acceptPartialInterimPaymentOperationCompleted = AddressOf Me.OnacceptPartialInterimPaymentOperationCompleted
            End If
            ' The operation name passed here must equal the name of the method carrying the
            ' SoapDocumentMethod attribute, because the base class looks up the serialization
            ' details by that name.
            Me.InvokeAsync("acceptPartialInterimPayment", New Object() {acceptPartialInterimPayment1}, Me.acceptPartialInterimPaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnacceptPartialInterimPaymentOperationCompleted(ByVal arg As Object)
            ' Without an attached handler, the outcome of the call, including any Error, is not
            ' surfaced anywhere.
            If (Not (Me.acceptPartialInterimPaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed through unchanged, so the handler must check them
                ' before it reads the result.
                RaiseEvent acceptPartialInterimPaymentCompleted(Me, New acceptPartialInterimPaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The response element name follows the request name with Response appended, as with each
        ''' operation here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeAdditionalDamagesAgreement(<System.Xml.Serialization.XmlElementAttribute("acknowledgeAdditionalDamagesAgreement", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeAdditionalDamagesAgreement1 As acknowledgeAdditionalDamagesAgreement) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeAdditionalDamagesAgreementResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeAdditionalDamagesAgreementResponse
            ' Invoke blocks the calling thread for the whole network round trip.
            Dim results() As Object = Me.Invoke("acknowledgeAdditionalDamagesAgreement", New Object() {acknowledgeAdditionalDamagesAgreement1})
            ' Returns the first output value as acknowledgeAdditionalDamagesAgreementResponse.
            Return CType(results(0),acknowledgeAdditionalDamagesAgreementResponse)
        End Function
        
        Public Overloads Sub acknowledgeAdditionalDamagesAgreementAsync(ByVal acknowledgeAdditionalDamagesAgreement1 As acknowledgeAdditionalDamagesAgreement)
            Me.acknowledgeAdditionalDamagesAgreementAsync(acknowledgeAdditionalDamagesAgreement1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each call starts its own asynchronous request. The userState value is what lets a
        ''' handler tell concurrent completions apart.
        ''' </summary>
        Public Overloads Sub acknowledgeAdditionalDamagesAgreementAsync(ByVal acknowledgeAdditionalDamagesAgreement1 As acknowledgeAdditionalDamagesAgreement, ByVal userState As Object)
            If (Me.acknowledgeAdditionalDamagesAgreementOperationCompleted Is Nothing) Then
                Me.acknowledgeAdditionalDamagesAgreementOperationCompleted = AddressOf Me.OnacknowledgeAdditionalDamagesAgreementOperationCompleted
            End If
            ' Hands the shared callback field to InvokeAsync, so every completion of this
            ' operation funnels through the handler below.
            Me.InvokeAsync("acknowledgeAdditionalDamagesAgreement", New Object() {acknowledgeAdditionalDamagesAgreement1}, Me.acknowledgeAdditionalDamagesAgreementOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeAdditionalDamagesAgreementOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing delegate instead of raising the event unconditionally,
            ' which skips allocating the argument object when nobody is listening.
            If (Not (Me.acknowledgeAdditionalDamagesAgreementCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the raw Results array in the operation-specific argument type for the
                ' acknowledgeAdditionalDamagesAgreementCompleted handlers.
                RaiseEvent acknowledgeAdditionalDamagesAgreementCompleted(Me, New acknowledgeAdditionalDamagesAgreementCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same document-literal bare binding and namespace as the other operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeAdditionalDamagesDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeAdditionalDamagesDecisionTimeout", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeAdditionalDamagesDecisionTimeout1 As acknowledgeAdditionalDamagesDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeAdditionalDamagesDecisionTimeoutResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeAdditionalDamagesDecisionTimeoutResponse
            ' Faults come back as exceptions from Invoke, not as a response object.
            Dim results() As Object = Me.Invoke("acknowledgeAdditionalDamagesDecisionTimeout", New Object() {acknowledgeAdditionalDamagesDecisionTimeout1})
            ' The cast assumes the first output is the
            ' acknowledgeAdditionalDamagesDecisionTimeoutResponse element declared on the return
            ' value.
            Return CType(results(0),acknowledgeAdditionalDamagesDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub acknowledgeAdditionalDamagesDecisionTimeoutAsync(ByVal acknowledgeAdditionalDamagesDecisionTimeout1 As acknowledgeAdditionalDamagesDecisionTimeout)
            Me.acknowledgeAdditionalDamagesDecisionTimeoutAsync(acknowledgeAdditionalDamagesDecisionTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two-argument overload does the work. The one-argument form only defaults userState.
        ''' </summary>
        Public Overloads Sub acknowledgeAdditionalDamagesDecisionTimeoutAsync(ByVal acknowledgeAdditionalDamagesDecisionTimeout1 As acknowledgeAdditionalDamagesDecisionTimeout, ByVal userState As Object)
            ' The field stays set after the first call, so later calls reuse the same delegate.
            If (Me.acknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.acknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeAdditionalDamagesDecisionTimeout", New Object() {acknowledgeAdditionalDamagesDecisionTimeout1}, Me.acknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' A handler attached after the call starts still receives the result, because this
            ' check runs only at completion.
            If (Not (Me.acknowledgeAdditionalDamagesDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler is raised with Me as sender, so one handler can serve several proxy
                ' instances.
                RaiseEvent acknowledgeAdditionalDamagesDecisionTimeoutCompleted(Me, New acknowledgeAdditionalDamagesDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter and return XmlElement names must match the service contract exactly, or
        ''' serialization of the bare body fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeAllDamagesAgreed(<System.Xml.Serialization.XmlElementAttribute("acknowledgeAllDamagesAgreed", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeAllDamagesAgreed1 As acknowledgeAllDamagesAgreed) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeAllDamagesAgreedResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeAllDamagesAgreedResponse
            ' Sends the request synchronously under the operation name
            ' acknowledgeAllDamagesAgreed.
            Dim results() As Object = Me.Invoke("acknowledgeAllDamagesAgreed", New Object() {acknowledgeAllDamagesAgreed1})
            Return CType(results(0),acknowledgeAllDamagesAgreedResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no user state.
        ''' </summary>
        Public Overloads Sub acknowledgeAllDamagesAgreedAsync(ByVal acknowledgeAllDamagesAgreed1 As acknowledgeAllDamagesAgreed)
            Me.acknowledgeAllDamagesAgreedAsync(acknowledgeAllDamagesAgreed1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeAllDamagesAgreedAsync(ByVal acknowledgeAllDamagesAgreed1 As acknowledgeAllDamagesAgreed, ByVal userState As Object)
            ' Same lazy creation of the completion callback as the other operations.
            If (Me.acknowledgeAllDamagesAgreedOperationCompleted Is Nothing) Then
                Me.acknowledgeAllDamagesAgreedOperationCompleted = AddressOf Me.OnacknowledgeAllDamagesAgreedOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeAllDamagesAgreed", New Object() {acknowledgeAllDamagesAgreed1}, Me.acknowledgeAllDamagesAgreedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the base class callback argument into the typed
        ''' acknowledgeAllDamagesAgreedCompleted event.
        ''' </summary>
        Private Sub OnacknowledgeAllDamagesAgreedOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeAllDamagesAgreedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent acknowledgeAllDamagesAgreedCompleted(Me, New acknowledgeAllDamagesAgreedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request type and its body element are both named acknowledgeCPPFResponse, so the
        ''' reply element becomes acknowledgeCPPFResponseResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeCPPFResponse(<System.Xml.Serialization.XmlElementAttribute("acknowledgeCPPFResponse", [Namespace]:="http://wstk.pip.crif.com/")> ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeCPPFResponseResponse", [Namespace]:="http://wstk.pip.crif.com/")> acknowledgeCPPFResponseResponse
            ' Invoke returns only the deserialized output, here the single response element.
            Dim results() As Object = Me.Invoke("acknowledgeCPPFResponse", New Object() {acknowledgeCPPFResponse1})
            ' Casts that element to acknowledgeCPPFResponseResponse for the caller.
            Return CType(results(0),acknowledgeCPPFResponseResponse)
        End Function
        
        Public Overloads Sub acknowledgeCPPFResponseAsync(ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse)
            Me.acknowledgeCPPFResponseAsync(acknowledgeCPPFResponse1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of acknowledgeCPPFResponse. Its completion is delivered only through
        ''' the acknowledgeCPPFResponseCompleted event.
        ''' </summary>
        Public Overloads Sub acknowledgeCPPFResponseAsync(ByVal acknowledgeCPPFResponse1 As acknowledgeCPPFResponse, ByVal userState As Object)
            If (Me.acknowledgeCPPFResponseOperationCompleted Is Nothing) Then
                Me.acknowledgeCPPFResponseOperationCompleted = AddressOf Me.OnacknowledgeCPPFResponseOperationCompleted
            End If
            ' Starts the request and returns without waiting. The stored callback handles the
            ' reply.
            Me.InvokeAsync("acknowledgeCPPFResponse", New Object() {acknowledgeCPPFResponse1}, Me.acknowledgeCPPFResponseOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeCPPFResponseOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the completed result, including any error, is
            ' discarded.
            If (Not (Me.acknowledgeCPPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes Results, Error, Cancelled and UserState through unchanged to the typed
                ' event arguments.
                RaiseEvent acknowledgeCPPFResponseCompleted(Me, New acknowledgeCPPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
    
End Namespace

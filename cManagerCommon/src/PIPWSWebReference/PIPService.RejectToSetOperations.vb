' Exposes a group of remote SOAP operations on the PIPService proxy, each in a blocking form and
' an event-based asynchronous form, all routed through the base SoapHttpClientProtocol. A blocking
' call passes its single request object to Invoke by operation name and casts the first entry of
' the returned array to the matching response type. An asynchronous call stores one completion
' callback per operation in a field, created on first use, and hands it to InvokeAsync with the
' request and an optional caller token. That callback later unpacks the base class's completion
' arguments and raises the operation's Completed event if a handler is attached. Option Strict Off
' permits implicit narrowing, but every conversion below is already explicit through CType.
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
        Public Function rejectClaimToCR(<System.Xml.Serialization.XmlElementAttribute("rejectClaimToCR", Namespace:="http://wstk.pip.crif.com/")> ByVal rejectClaimToCR1 As rejectClaimToCR) As <System.Xml.Serialization.XmlElementAttribute("rejectClaimToCRResponse", Namespace:="http://wstk.pip.crif.com/")> rejectClaimToCRResponse
            ' Invoke blocks until the reply arrives. It serializes the request as the only body
            ' element, under the name and namespace given by the parameter's XmlElement attribute.
            ' A SOAP fault or transport error surfaces here as an exception, not as a return
            ' value.
            Dim results() As Object = Me.Invoke("rejectClaimToCR", New Object() {rejectClaimToCR1})
            ' With the bare parameter style the response body holds one element, so the
            ' deserialized rejectClaimToCRResponse is read from index 0. CType passes Nothing
            ' through unchanged and throws InvalidCastException if the entry has another type.
            Return CType(results(0),rejectClaimToCRResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub rejectClaimToCRAsync(ByVal rejectClaimToCR1 As rejectClaimToCR)
            ' Passing Nothing as userState means the completion arguments cannot tell this call
            ' apart from other pending rejectClaimToCR calls.
            Me.rejectClaimToCRAsync(rejectClaimToCR1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub rejectClaimToCRAsync(ByVal rejectClaimToCR1 As rejectClaimToCR, ByVal userState As Object)
            ' The callback delegate is built only while the field is still Nothing. Every later
            ' rejectClaimToCR call reuses the same instance instead of allocating a new one.
            If (Me.rejectClaimToCROperationCompleted Is Nothing) Then
                ' The delegate targets this proxy instance's handler, which turns the base class's
                ' untyped completion notice into the typed rejectClaimToCRCompleted event.
                Me.rejectClaimToCROperationCompleted = AddressOf Me.OnrejectClaimToCROperationCompleted
            End If
            ' InvokeAsync returns at once, and the base class sends the request in the background.
            ' When the reply, a fault or a cancellation arrives, it calls the stored delegate with
            ' an InvokeCompletedEventArgs carrying the results, the error, the cancelled flag and
            ' this userState. The same userState object is what the base class's CancelAsync
            ' accepts to cancel this pending call.
            Me.InvokeAsync("rejectClaimToCR", New Object() {rejectClaimToCR1}, Me.rejectClaimToCROperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is typed Object to fit the callback signature the base class expects. The body
        ''' treats it as the completion arguments the base class built.
        ''' </summary>
        Private Sub OnrejectClaimToCROperationCompleted(ByVal arg As Object)
            ' In Visual Basic the hidden field rejectClaimToCRCompletedEvent backs the event. This
            ' test therefore skips all work when no handler is attached, and the outcome of the
            ' call is dropped.
            If (Not (Me.rejectClaimToCRCompletedEvent) Is Nothing) Then
                ' The cast throws InvalidCastException if arg is anything other than an
                ' InvokeCompletedEventArgs.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed args, with
                ' this proxy as sender. Subscribers are expected to check Error and Cancelled
                ' before using the result.
                RaiseEvent rejectClaimToCRCompleted(Me, New rejectClaimToCRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function rejectInterimSettlementPack(<System.Xml.Serialization.XmlElementAttribute("rejectInterimSettlementPack", Namespace:="http://wstk.pip.crif.com/")> ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack) As <System.Xml.Serialization.XmlElementAttribute("rejectInterimSettlementPackResponse", Namespace:="http://wstk.pip.crif.com/")> rejectInterimSettlementPackResponse
            ' Uses the same blocking pattern as rejectClaimToCR. The request travels as the
            ' rejectInterimSettlementPack body element, and the calling thread waits for the
            ' reply.
            Dim results() As Object = Me.Invoke("rejectInterimSettlementPack", New Object() {rejectInterimSettlementPack1})
            ' The single bare response element sits at index 0. A reply of another type makes the
            ' cast fail here rather than later in the caller.
            Return CType(results(0),rejectInterimSettlementPackResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub rejectInterimSettlementPackAsync(ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack)
            ' This overload suits callers that do not need to match the completion to a particular
            ' request.
            Me.rejectInterimSettlementPackAsync(rejectInterimSettlementPack1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub rejectInterimSettlementPackAsync(ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack, ByVal userState As Object)
            ' Creating the delegate lazily means the proxy allocates no callback for operations
            ' that are never called asynchronously.
            If (Me.rejectInterimSettlementPackOperationCompleted Is Nothing) Then
                Me.rejectInterimSettlementPackOperationCompleted = AddressOf Me.OnrejectInterimSettlementPackOperationCompleted
            End If
            ' The operation name must name the method carrying the SOAP attributes above. The base
            ' class looks up that method's serialization details by this name, so renaming one
            ' without the other breaks the call.
            Me.InvokeAsync("rejectInterimSettlementPack", New Object() {rejectInterimSettlementPack1}, Me.rejectInterimSettlementPackOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous rejectInterimSettlementPack call finishes. Under the
        ''' event-based pattern, the base class posts it to the synchronization context captured
        ''' when the call started, such as a UI thread.
        ''' </summary>
        Private Sub OnrejectInterimSettlementPackOperationCompleted(ByVal arg As Object)
            ' With no subscriber, a failure of the asynchronous call goes unreported.
            If (Not (Me.rejectInterimSettlementPackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' When the call succeeded, invokeArgs.Results holds the deserialized response at
                ' index 0.
                RaiseEvent rejectInterimSettlementPackCompleted(Me, New rejectInterimSettlementPackCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function removeNotification(<System.Xml.Serialization.XmlElementAttribute("removeNotification", Namespace:="http://wstk.pip.crif.com/")> ByVal removeNotification1 As removeNotification) As <System.Xml.Serialization.XmlElementAttribute("removeNotificationResponse", Namespace:="http://wstk.pip.crif.com/")> removeNotificationResponse
            ' Blocks until removeNotification is answered. The Url and Timeout settings inherited
            ' from the base class decide where the request goes and how long this wait may last.
            Dim results() As Object = Me.Invoke("removeNotification", New Object() {removeNotification1})
            ' Returns the removeNotificationResponse taken from index 0, converted with CType.
            Return CType(results(0),removeNotificationResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub removeNotificationAsync(ByVal removeNotification1 As removeNotification)
            ' Delegates to the two-argument overload with no userState, so both overloads share
            ' one code path.
            Me.removeNotificationAsync(removeNotification1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub removeNotificationAsync(ByVal removeNotification1 As removeNotification, ByVal userState As Object)
            ' The same delegate instance goes to every InvokeAsync call for removeNotification, so
            ' each completion reaches the one handler below.
            If (Me.removeNotificationOperationCompleted Is Nothing) Then
                Me.removeNotificationOperationCompleted = AddressOf Me.OnremoveNotificationOperationCompleted
            End If
            ' When several removeNotification calls are pending, each completion raises the event
            ' on its own, and only userState tells them apart.
            Me.InvokeAsync("removeNotification", New Object() {removeNotification1}, Me.removeNotificationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the untyped completion callback to the removeNotificationCompleted event.
        ''' </summary>
        Private Sub OnremoveNotificationOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeNotificationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event is raised with this proxy as sender, so a handler attached to several
                ' proxies can tell which one finished.
                RaiseEvent removeNotificationCompleted(Me, New removeNotificationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function resendRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("resendRejectedClaim", Namespace:="http://wstk.pip.crif.com/")> ByVal resendRejectedClaim1 As resendRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("resendRejectedClaimResponse", Namespace:="http://wstk.pip.crif.com/")> resendRejectedClaimResponse
            ' Sends resendRejectedClaim synchronously. Called on a UI thread, it holds that thread
            ' until the service replies or the timeout expires.
            Dim results() As Object = Me.Invoke("resendRejectedClaim", New Object() {resendRejectedClaim1})
            ' The cast to resendRejectedClaimResponse is the only type check applied to the reply.
            Return CType(results(0),resendRejectedClaimResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub resendRejectedClaimAsync(ByVal resendRejectedClaim1 As resendRejectedClaim)
            ' A handler must be attached to resendRejectedClaimCompleted by the time the reply
            ' arrives, because the completion handler checks for subscribers only at that moment.
            Me.resendRejectedClaimAsync(resendRejectedClaim1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub resendRejectedClaimAsync(ByVal resendRejectedClaim1 As resendRejectedClaim, ByVal userState As Object)
            ' The field keeps the callback between calls, so this branch runs only while it is
            ' still Nothing.
            If (Me.resendRejectedClaimOperationCompleted Is Nothing) Then
                Me.resendRejectedClaimOperationCompleted = AddressOf Me.OnresendRejectedClaimOperationCompleted
            End If
            ' userState is handed through as is and returns in the completion arguments, letting
            ' the caller match this resend to its reply.
            Me.InvokeAsync("resendRejectedClaim", New Object() {resendRejectedClaim1}, Me.resendRejectedClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnresendRejectedClaimOperationCompleted(ByVal arg As Object)
            ' Reading the backing field first avoids building event args when no handler exists.
            If (Not (Me.resendRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is true when the call was stopped before finishing; in that case
                ' subscribers should ignore the result.
                RaiseEvent resendRejectedClaimCompleted(Me, New resendRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function returnToStartOfStage21(<System.Xml.Serialization.XmlElementAttribute("returnToStartOfStage21", Namespace:="http://wstk.pip.crif.com/")> ByVal returnToStartOfStage211 As returnToStartOfStage21) As <System.Xml.Serialization.XmlElementAttribute("returnToStartOfStage21Response", Namespace:="http://wstk.pip.crif.com/")> returnToStartOfStage21Response
            ' Blocking call for returnToStartOfStage21. The request object is serialized by
            ' XmlSerializer according to the attributes on its own type.
            Dim results() As Object = Me.Invoke("returnToStartOfStage21", New Object() {returnToStartOfStage211})
            ' Index 0 of the result array holds the returnToStartOfStage21Response element decoded
            ' from the reply body.
            Return CType(results(0),returnToStartOfStage21Response)
        End Function
        
        '''<remarks/>
        Public Overloads Sub returnToStartOfStage21Async(ByVal returnToStartOfStage211 As returnToStartOfStage21)
            ' Forwards with userState Nothing, so the completion arguments report Nothing for
            ' UserState.
            Me.returnToStartOfStage21Async(returnToStartOfStage211, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub returnToStartOfStage21Async(ByVal returnToStartOfStage211 As returnToStartOfStage21, ByVal userState As Object)
            ' The first asynchronous use of returnToStartOfStage21 on this proxy creates the
            ' callback, and later uses share it.
            If (Me.returnToStartOfStage21OperationCompleted Is Nothing) Then
                Me.returnToStartOfStage21OperationCompleted = AddressOf Me.OnreturnToStartOfStage21OperationCompleted
            End If
            ' Faults and transport errors from the remote call do not throw here. They are
            ' delivered later in the Error property of the completion arguments.
            Me.InvokeAsync("returnToStartOfStage21", New Object() {returnToStartOfStage211}, Me.returnToStartOfStage21OperationCompleted, userState)
        End Sub
        
        Private Sub OnreturnToStartOfStage21OperationCompleted(ByVal arg As Object)
            If (Not (Me.returnToStartOfStage21CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the same four values, so subscribers see the base class's
                ' outcome unchanged.
                RaiseEvent returnToStartOfStage21Completed(Me, New returnToStartOfStage21CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchClaims(<System.Xml.Serialization.XmlElementAttribute("searchClaims", Namespace:="http://wstk.pip.crif.com/")> ByVal searchClaims1 As searchClaims) As <System.Xml.Serialization.XmlElementAttribute("searchClaimsResponse", Namespace:="http://wstk.pip.crif.com/")> searchClaimsResponse
            ' searchClaims runs synchronously, and everything the service receives is the single
            ' searchClaims object passed in.
            Dim results() As Object = Me.Invoke("searchClaims", New Object() {searchClaims1})
            ' The caller gets the searchClaimsResponse decoded from index 0, or Nothing if that
            ' entry is Nothing.
            Return CType(results(0),searchClaimsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchClaimsAsync(ByVal searchClaims1 As searchClaims)
            ' For example, searchClaimsAsync(req) calls searchClaimsAsync(req, Nothing), which
            ' sets up the callback and starts the call. Later OnsearchClaimsOperationCompleted
            ' raises searchClaimsCompleted with UserState Nothing.
            Me.searchClaimsAsync(searchClaims1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchClaimsAsync(ByVal searchClaims1 As searchClaims, ByVal userState As Object)
            ' On the first call the field is Nothing and gets the delegate; on the second call the
            ' check fails and the stored delegate is reused.
            If (Me.searchClaimsOperationCompleted Is Nothing) Then
                Me.searchClaimsOperationCompleted = AddressOf Me.OnsearchClaimsOperationCompleted
            End If
            ' The request is wrapped in a one-element array, matching the single bare parameter of
            ' the searchClaims method above.
            Me.InvokeAsync("searchClaims", New Object() {searchClaims1}, Me.searchClaimsOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchClaimsOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchClaimsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results stay the untyped object array from the base class; converting them to
                ' the response type is left to searchClaimsCompletedEventArgs.
                RaiseEvent searchClaimsCompleted(Me, New searchClaimsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchCompensators(<System.Xml.Serialization.XmlElementAttribute("searchCompensators", Namespace:="http://wstk.pip.crif.com/")> ByVal searchCompensators1 As searchCompensators) As <System.Xml.Serialization.XmlElementAttribute("searchCompensatorsResponse", Namespace:="http://wstk.pip.crif.com/")> searchCompensatorsResponse
            ' Blocking call for searchCompensators; a SoapException or WebException from Invoke
            ' propagates straight to the caller.
            Dim results() As Object = Me.Invoke("searchCompensators", New Object() {searchCompensators1})
            ' Converts the first and only result entry to searchCompensatorsResponse.
            Return CType(results(0),searchCompensatorsResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchCompensatorsAsync(ByVal searchCompensators1 As searchCompensators)
            ' Shorthand overload; the completion carries no caller token.
            Me.searchCompensatorsAsync(searchCompensators1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchCompensatorsAsync(ByVal searchCompensators1 As searchCompensators, ByVal userState As Object)
            ' This field is separate from the one used by searchCompensatorsByInsurerIndex, so
            ' each operation routes to its own completion handler.
            If (Me.searchCompensatorsOperationCompleted Is Nothing) Then
                Me.searchCompensatorsOperationCompleted = AddressOf Me.OnsearchCompensatorsOperationCompleted
            End If
            ' Returns immediately; the searchCompensators outcome arrives only through the stored
            ' callback.
            Me.InvokeAsync("searchCompensators", New Object() {searchCompensators1}, Me.searchCompensatorsOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchCompensatorsOperationCompleted(ByVal arg As Object)
            ' If no code subscribed to searchCompensatorsCompleted, the completion is ignored.
            If (Not (Me.searchCompensatorsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Builds the typed args from the base class's values, with this proxy as sender.
                RaiseEvent searchCompensatorsCompleted(Me, New searchCompensatorsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchCompensatorsByInsurerIndex(<System.Xml.Serialization.XmlElementAttribute("searchCompensatorsByInsurerIndex", Namespace:="http://wstk.pip.crif.com/")> ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex) As <System.Xml.Serialization.XmlElementAttribute("searchCompensatorsByInsurerIndexResponse", Namespace:="http://wstk.pip.crif.com/")> searchCompensatorsByInsurerIndexResponse
            ' Blocking call whose operation name and XML element names all read
            ' searchCompensatorsByInsurerIndex; these must stay identical for the request and
            ' reply to map.
            Dim results() As Object = Me.Invoke("searchCompensatorsByInsurerIndex", New Object() {searchCompensatorsByInsurerIndex1})
            ' The reply's single element is cast to searchCompensatorsByInsurerIndexResponse.
            Return CType(results(0),searchCompensatorsByInsurerIndexResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub searchCompensatorsByInsurerIndexAsync(ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex)
            ' Passes Nothing for userState, so concurrent calls cannot be matched to their
            ' replies.
            Me.searchCompensatorsByInsurerIndexAsync(searchCompensatorsByInsurerIndex1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub searchCompensatorsByInsurerIndexAsync(ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex, ByVal userState As Object)
            ' The delegate is created lazily and kept for reuse by every later asynchronous call
            ' to this operation.
            If (Me.searchCompensatorsByInsurerIndexOperationCompleted Is Nothing) Then
                Me.searchCompensatorsByInsurerIndexOperationCompleted = AddressOf Me.OnsearchCompensatorsByInsurerIndexOperationCompleted
            End If
            ' The request array holds just the one argument, as the bare parameter style requires.
            Me.InvokeAsync("searchCompensatorsByInsurerIndex", New Object() {searchCompensatorsByInsurerIndex1}, Me.searchCompensatorsByInsurerIndexOperationCompleted, userState)
        End Sub
        
        Private Sub OnsearchCompensatorsByInsurerIndexOperationCompleted(ByVal arg As Object)
            ' The check against the backing field prevents raising an event that has no handlers.
            If (Not (Me.searchCompensatorsByInsurerIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the four completion values in
                ' searchCompensatorsByInsurerIndexCompletedEventArgs.
                RaiseEvent searchCompensatorsByInsurerIndexCompleted(Me, New searchCompensatorsByInsurerIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function sendLiabilityDecision(<System.Xml.Serialization.XmlElementAttribute("sendLiabilityDecision", Namespace:="http://wstk.pip.crif.com/")> ByVal sendLiabilityDecision1 As sendLiabilityDecision) As <System.Xml.Serialization.XmlElementAttribute("sendLiabilityDecisionResponse", Namespace:="http://wstk.pip.crif.com/")> sendLiabilityDecisionResponse
            ' Sends sendLiabilityDecision and waits. Any fault the service returns is thrown here
            ' instead of being returned.
            Dim results() As Object = Me.Invoke("sendLiabilityDecision", New Object() {sendLiabilityDecision1})
            ' The caller receives the sendLiabilityDecisionResponse decoded from index 0.
            Return CType(results(0),sendLiabilityDecisionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub sendLiabilityDecisionAsync(ByVal sendLiabilityDecision1 As sendLiabilityDecision)
            ' Forwards to the two-argument overload with userState Nothing.
            Me.sendLiabilityDecisionAsync(sendLiabilityDecision1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub sendLiabilityDecisionAsync(ByVal sendLiabilityDecision1 As sendLiabilityDecision, ByVal userState As Object)
            ' The callback is set up once and reused for every later sendLiabilityDecision call on
            ' this proxy.
            If (Me.sendLiabilityDecisionOperationCompleted Is Nothing) Then
                Me.sendLiabilityDecisionOperationCompleted = AddressOf Me.OnsendLiabilityDecisionOperationCompleted
            End If
            ' userState travels with the request so the completion handler can report it back to
            ' subscribers.
            Me.InvokeAsync("sendLiabilityDecision", New Object() {sendLiabilityDecision1}, Me.sendLiabilityDecisionOperationCompleted, userState)
        End Sub
        
        Private Sub OnsendLiabilityDecisionOperationCompleted(ByVal arg As Object)
            ' Skips raising sendLiabilityDecisionCompleted when no handler is attached.
            If (Not (Me.sendLiabilityDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are passed on so subscribers can tell success from failure
                ' before reading any result.
                RaiseEvent sendLiabilityDecisionCompleted(Me, New sendLiabilityDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setAdditionalDamagesExistence(<System.Xml.Serialization.XmlElementAttribute("setAdditionalDamagesExistence", Namespace:="http://wstk.pip.crif.com/")> ByVal setAdditionalDamagesExistence1 As setAdditionalDamagesExistence) As <System.Xml.Serialization.XmlElementAttribute("setAdditionalDamagesExistenceResponse", Namespace:="http://wstk.pip.crif.com/")> setAdditionalDamagesExistenceResponse
            ' Blocking call for setAdditionalDamagesExistence, serialized as a single bare body
            ' element.
            Dim results() As Object = Me.Invoke("setAdditionalDamagesExistence", New Object() {setAdditionalDamagesExistence1})
            ' Casts index 0 to setAdditionalDamagesExistenceResponse and returns it.
            Return CType(results(0),setAdditionalDamagesExistenceResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setAdditionalDamagesExistenceAsync(ByVal setAdditionalDamagesExistence1 As setAdditionalDamagesExistence)
            ' Shorthand overload without a userState.
            Me.setAdditionalDamagesExistenceAsync(setAdditionalDamagesExistence1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setAdditionalDamagesExistenceAsync(ByVal setAdditionalDamagesExistence1 As setAdditionalDamagesExistence, ByVal userState As Object)
            ' Creates the completion delegate only if no earlier asynchronous call has done so.
            If (Me.setAdditionalDamagesExistenceOperationCompleted Is Nothing) Then
                Me.setAdditionalDamagesExistenceOperationCompleted = AddressOf Me.OnsetAdditionalDamagesExistenceOperationCompleted
            End If
            ' The request is sent in the background, and control returns to the caller at once.
            Me.InvokeAsync("setAdditionalDamagesExistence", New Object() {setAdditionalDamagesExistence1}, Me.setAdditionalDamagesExistenceOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetAdditionalDamagesExistenceOperationCompleted(ByVal arg As Object)
            ' The completion is dropped if setAdditionalDamagesExistenceCompleted has no
            ' subscriber.
            If (Not (Me.setAdditionalDamagesExistenceCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised on the context the base class captured when the call began.
                RaiseEvent setAdditionalDamagesExistenceCompleted(Me, New setAdditionalDamagesExistenceCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setInterimPaymentNeeded(<System.Xml.Serialization.XmlElementAttribute("setInterimPaymentNeeded", Namespace:="http://wstk.pip.crif.com/")> ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded) As <System.Xml.Serialization.XmlElementAttribute("setInterimPaymentNeededResponse", Namespace:="http://wstk.pip.crif.com/")> setInterimPaymentNeededResponse
            ' Blocking call for setInterimPaymentNeeded; the thread waits for the reply or an
            ' exception.
            Dim results() As Object = Me.Invoke("setInterimPaymentNeeded", New Object() {setInterimPaymentNeeded1})
            ' Returns the decoded setInterimPaymentNeededResponse from the first result slot.
            Return CType(results(0),setInterimPaymentNeededResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setInterimPaymentNeededAsync(ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded)
            ' Forwards with a userState of Nothing.
            Me.setInterimPaymentNeededAsync(setInterimPaymentNeeded1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setInterimPaymentNeededAsync(ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded, ByVal userState As Object)
            ' The lazily created callback lives in a field, so repeated calls share one delegate.
            If (Me.setInterimPaymentNeededOperationCompleted Is Nothing) Then
                Me.setInterimPaymentNeededOperationCompleted = AddressOf Me.OnsetInterimPaymentNeededOperationCompleted
            End If
            ' Failures show up later in the completion's Error property, not as exceptions from
            ' this call.
            Me.InvokeAsync("setInterimPaymentNeeded", New Object() {setInterimPaymentNeeded1}, Me.setInterimPaymentNeededOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetInterimPaymentNeededOperationCompleted(ByVal arg As Object)
            ' Raises nothing when no handler is attached.
            If (Not (Me.setInterimPaymentNeededCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Hands the base class's results, error, cancellation flag and state to
                ' subscribers in typed form.
                RaiseEvent setInterimPaymentNeededCompleted(Me, New setInterimPaymentNeededCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setS2SPFAdditionalDamagesDecision(<System.Xml.Serialization.XmlElementAttribute("setS2SPFAdditionalDamagesDecision", Namespace:="http://wstk.pip.crif.com/")> ByVal setS2SPFAdditionalDamagesDecision1 As setS2SPFAdditionalDamagesDecision) As <System.Xml.Serialization.XmlElementAttribute("setS2SPFAdditionalDamagesDecisionResponse", Namespace:="http://wstk.pip.crif.com/")> setS2SPFAdditionalDamagesDecisionResponse
            ' Blocking call for setS2SPFAdditionalDamagesDecision. The operation name string must
            ' match the method name for the base class to find its SOAP metadata.
            Dim results() As Object = Me.Invoke("setS2SPFAdditionalDamagesDecision", New Object() {setS2SPFAdditionalDamagesDecision1})
            ' The only result entry is cast to setS2SPFAdditionalDamagesDecisionResponse.
            Return CType(results(0),setS2SPFAdditionalDamagesDecisionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setS2SPFAdditionalDamagesDecisionAsync(ByVal setS2SPFAdditionalDamagesDecision1 As setS2SPFAdditionalDamagesDecision)
            ' Overload without userState; the completion reports Nothing as its state.
            Me.setS2SPFAdditionalDamagesDecisionAsync(setS2SPFAdditionalDamagesDecision1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setS2SPFAdditionalDamagesDecisionAsync(ByVal setS2SPFAdditionalDamagesDecision1 As setS2SPFAdditionalDamagesDecision, ByVal userState As Object)
            ' Builds the callback on first asynchronous use and keeps it for later calls.
            If (Me.setS2SPFAdditionalDamagesDecisionOperationCompleted Is Nothing) Then
                Me.setS2SPFAdditionalDamagesDecisionOperationCompleted = AddressOf Me.OnsetS2SPFAdditionalDamagesDecisionOperationCompleted
            End If
            ' Starts the call in the background; the outcome arrives through the stored callback.
            Me.InvokeAsync("setS2SPFAdditionalDamagesDecision", New Object() {setS2SPFAdditionalDamagesDecision1}, Me.setS2SPFAdditionalDamagesDecisionOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetS2SPFAdditionalDamagesDecisionOperationCompleted(ByVal arg As Object)
            ' Completion work is skipped when setS2SPFAdditionalDamagesDecisionCompleted has no
            ' handlers.
            If (Not (Me.setS2SPFAdditionalDamagesDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Packages the completion values for subscribers, with this proxy as sender.
                RaiseEvent setS2SPFAdditionalDamagesDecisionCompleted(Me, New setS2SPFAdditionalDamagesDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage1Payment(<System.Xml.Serialization.XmlElementAttribute("setStage1Payment", Namespace:="http://wstk.pip.crif.com/")> ByVal setStage1Payment1 As setStage1Payment) As <System.Xml.Serialization.XmlElementAttribute("setStage1PaymentResponse", Namespace:="http://wstk.pip.crif.com/")> setStage1PaymentResponse
            ' Blocking call for setStage1Payment; it returns only after the service replies or an
            ' exception is thrown.
            Dim results() As Object = Me.Invoke("setStage1Payment", New Object() {setStage1Payment1})
            ' Returns the setStage1PaymentResponse decoded from index 0.
            Return CType(results(0),setStage1PaymentResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setStage1PaymentAsync(ByVal setStage1Payment1 As setStage1Payment)
            ' Forwards with a userState of Nothing.
            Me.setStage1PaymentAsync(setStage1Payment1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setStage1PaymentAsync(ByVal setStage1Payment1 As setStage1Payment, ByVal userState As Object)
            ' The delegate for setStage1Payment is kept apart from the one for setStage21Payment,
            ' so each completion reaches its own event.
            If (Me.setStage1PaymentOperationCompleted Is Nothing) Then
                Me.setStage1PaymentOperationCompleted = AddressOf Me.OnsetStage1PaymentOperationCompleted
            End If
            ' userState comes back unchanged in the completion arguments.
            Me.InvokeAsync("setStage1Payment", New Object() {setStage1Payment1}, Me.setStage1PaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetStage1PaymentOperationCompleted(ByVal arg As Object)
            ' No subscriber means the setStage1Payment outcome is discarded.
            If (Not (Me.setStage1PaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers get the typed args built from the base class's completion data.
                RaiseEvent setStage1PaymentCompleted(Me, New setStage1PaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage21Payment(<System.Xml.Serialization.XmlElementAttribute("setStage21Payment", Namespace:="http://wstk.pip.crif.com/")> ByVal setStage21Payment1 As setStage21Payment) As <System.Xml.Serialization.XmlElementAttribute("setStage21PaymentResponse", Namespace:="http://wstk.pip.crif.com/")> setStage21PaymentResponse
            ' Blocking call for setStage21Payment, with the request serialized as a bare body
            ' element.
            Dim results() As Object = Me.Invoke("setStage21Payment", New Object() {setStage21Payment1})
            ' Casts the first result entry to setStage21PaymentResponse.
            Return CType(results(0),setStage21PaymentResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setStage21PaymentAsync(ByVal setStage21Payment1 As setStage21Payment)
            ' Shorthand overload passing Nothing as userState.
            Me.setStage21PaymentAsync(setStage21Payment1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setStage21PaymentAsync(ByVal setStage21Payment1 As setStage21Payment, ByVal userState As Object)
            ' The callback is created once and then reused for setStage21Payment.
            If (Me.setStage21PaymentOperationCompleted Is Nothing) Then
                Me.setStage21PaymentOperationCompleted = AddressOf Me.OnsetStage21PaymentOperationCompleted
            End If
            ' Control returns at once; the result, error or cancellation arrives through the
            ' callback.
            Me.InvokeAsync("setStage21Payment", New Object() {setStage21Payment1}, Me.setStage21PaymentOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetStage21PaymentOperationCompleted(ByVal arg As Object)
            ' Avoids building event args when setStage21PaymentCompleted has no handlers.
            If (Not (Me.setStage21PaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised with this proxy as sender and the four completion values from the base
                ' class.
                RaiseEvent setStage21PaymentCompleted(Me, New setStage21PaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage2SPFAgreementDecision(<System.Xml.Serialization.XmlElementAttribute("setStage2SPFAgreementDecision", Namespace:="http://wstk.pip.crif.com/")> ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision) As <System.Xml.Serialization.XmlElementAttribute("setStage2SPFAgreementDecisionResponse", Namespace:="http://wstk.pip.crif.com/")> setStage2SPFAgreementDecisionResponse
            ' Blocking call for setStage2SPFAgreementDecision; faults are thrown to the caller.
            Dim results() As Object = Me.Invoke("setStage2SPFAgreementDecision", New Object() {setStage2SPFAgreementDecision1})
            ' Returns the setStage2SPFAgreementDecisionResponse taken from index 0 of the results.
            Return CType(results(0),setStage2SPFAgreementDecisionResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setStage2SPFAgreementDecisionAsync(ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision)
            ' Forwards to the two-argument overload with userState Nothing.
            Me.setStage2SPFAgreementDecisionAsync(setStage2SPFAgreementDecision1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setStage2SPFAgreementDecisionAsync(ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision, ByVal userState As Object)
            ' The callback field is filled on the first asynchronous call and reused after that.
            If (Me.setStage2SPFAgreementDecisionOperationCompleted Is Nothing) Then
                Me.setStage2SPFAgreementDecisionOperationCompleted = AddressOf Me.OnsetStage2SPFAgreementDecisionOperationCompleted
            End If
            ' Hands the request, callback and userState to the base class and returns immediately.
            ' The outcome arrives only through the delegate stored in
            ' setStage2SPFAgreementDecisionOperationCompleted.
            Me.InvokeAsync("setStage2SPFAgreementDecision", New Object() {setStage2SPFAgreementDecision1}, Me.setStage2SPFAgreementDecisionOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

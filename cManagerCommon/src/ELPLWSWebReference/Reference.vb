' Client-side SOAP proxy for a claims web service. Each remote operation has a blocking method and
' two Async overloads, and each async call reports back through a matching Completed event.
' Blocking calls go through the inherited Invoke, which serializes the one request object as the
' SOAP body and hands back the deserialized reply at index zero. Async calls go through
' InvokeAsync with a per-operation SendOrPostCallback that is created on first use and cached in a
' private field. When the call ends, that callback turns the base class's InvokeCompletedEventArgs
' into the operation's typed arguments and raises the Completed event, which is the only place the
' result, error or cancellation arrives.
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
        
        ''' <summary>
        ''' Cached completion callback for rejectInterimSettlementPackAsync. It stays Nothing until
        ''' the first async call on this instance. That call points it at
        ''' OnrejectInterimSettlementPackOperationCompleted, and every later call reuses the same
        ''' delegate instead of allocating a new one.
        ''' </summary>
        Private rejectInterimSettlementPackOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for removeNotificationAsync, filled lazily on first use in the same
        ''' way as the field above.
        ''' </summary>
        Private removeNotificationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for resendRejectedClaimAsync. It is Nothing until that method first
        ''' runs.
        ''' </summary>
        Private resendRejectedClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for returnToStartOfStage21Async, lazily bound to
        ''' OnreturnToStartOfStage21OperationCompleted.
        ''' </summary>
        Private returnToStartOfStage21OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for searchClaimsAsync, created once per proxy instance.
        ''' </summary>
        Private searchClaimsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for searchCompensatorsAsync, created once per proxy instance.
        ''' </summary>
        Private searchCompensatorsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for searchCompensatorsByInsurerIndexAsync. It is separate from the
        ''' plain searchCompensators one so that each search raises only its own event.
        ''' </summary>
        Private searchCompensatorsByInsurerIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for sendLiabilityDecisionAsync, lazily created.
        ''' </summary>
        Private sendLiabilityDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for setInterimPaymentNeededAsync, lazily created.
        ''' </summary>
        Private setInterimPaymentNeededOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for setStage21PaymentAsync, lazily created.
        ''' </summary>
        Private setStage21PaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for setStage2SPFAgreementDecisionAsync, lazily created.
        ''' </summary>
        Private setStage2SPFAgreementDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for setStage2SPFCounterOfferNeededAsync, lazily created.
        ''' </summary>
        Private setStage2SPFCounterOfferNeededOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for stateFraudAsync, lazily created.
        ''' </summary>
        Private stateFraudOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Completion callback for unlockClaimAsync, lazily created.
        ''' </summary>
        Private unlockClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Raised when an async rejectClaimToCR call finishes. Subscribers get a
        ''' rejectClaimToCRCompletedEventArgs carrying the results, any error, the cancelled flag
        ''' and the caller's userState.
        ''' </summary>
        Public Event rejectClaimToCRCompleted As rejectClaimToCRCompletedEventHandler
        
        ''' <summary>
        ''' Runs as the SendOrPostCallback target when a rejectClaimToCR async call completes. It
        ''' adapts the untyped callback argument into the typed event.
        ''' </summary>
        Private Sub OnrejectClaimToCROperationCompleted(ByVal arg As Object)
            ' rejectClaimToCRCompletedEvent is the hidden backing delegate that Visual Basic
            ' creates for the event. If it is Nothing, nobody is subscribed, so the typed
            ' arguments are never built and the outcome, including any error, is dropped without
            ' notice.
            If (Not (Me.rejectClaimToCRCompletedEvent) Is Nothing) Then
                ' The base class always passes an InvokeCompletedEventArgs here. A direct CType is
                ' used because the callback signature only offers Object.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the typed arguments
                ' unchanged. A failed call therefore shows up in the Error property of the event
                ' arguments rather than being thrown to the caller.
                RaiseEvent rejectClaimToCRCompleted(Me, New rejectClaimToCRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal, bare SOAP binding with an empty SOAPAction. Bare means the parameter
        ''' object itself becomes the body element, and Literal means it is written as plain XML
        ''' without SOAP encoding type attributes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function rejectInterimSettlementPack(<System.Xml.Serialization.XmlElementAttribute("rejectInterimSettlementPack", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack) As <System.Xml.Serialization.XmlElementAttribute("rejectInterimSettlementPackResponse", [Namespace]:="http://wstk.elpl.crif.com/")> rejectInterimSettlementPackResponse
            ' Invoke finds this operation's serialization metadata by the method name string, so
            ' the string must stay equal to this function's name. It then sends the request,
            ' blocks until the reply arrives and throws on a SOAP fault or transport failure.
            Dim results() As Object = Me.Invoke("rejectInterimSettlementPack", New Object() {rejectInterimSettlementPack1})
            ' With bare parameter style the reply holds a single body element, so the whole typed
            ' response is at index 0.
            Return CType(results(0),rejectInterimSettlementPackResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload that starts the call with a Nothing userState. The caller then
        ''' cannot tell this call's Completed event apart from other calls in flight, and has no key
        ''' to pass to CancelAsync.
        ''' </summary>
        Public Overloads Sub rejectInterimSettlementPackAsync(ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack)
            Me.rejectInterimSettlementPackAsync(rejectInterimSettlementPack1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts rejectInterimSettlementPack without blocking. The outcome is delivered only
        ''' through rejectInterimSettlementPackCompleted, so subscribe before calling or the result
        ''' is lost.
        ''' </summary>
        Public Overloads Sub rejectInterimSettlementPackAsync(ByVal rejectInterimSettlementPack1 As rejectInterimSettlementPack, ByVal userState As Object)
            ' Lazy creation of the completion delegate. Two threads making the first call at the
            ' same moment may each build one, but both point at the same handler.
            If (Me.rejectInterimSettlementPackOperationCompleted Is Nothing) Then
                Me.rejectInterimSettlementPackOperationCompleted = AddressOf Me.OnrejectInterimSettlementPackOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends, the callback is posted to the
            ' SynchronizationContext that was current here, so a call started on a UI thread
            ' completes on that UI thread.
            Me.InvokeAsync("rejectInterimSettlementPack", New Object() {rejectInterimSettlementPack1}, Me.rejectInterimSettlementPackOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raised once per finished rejectInterimSettlementPackAsync call, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Public Event rejectInterimSettlementPackCompleted As rejectInterimSettlementPackCompletedEventHandler
        
        ''' <summary>
        ''' Bridges the base class's completion callback to rejectInterimSettlementPackCompleted. It
        ''' does nothing when there are no subscribers.
        ''' </summary>
        Private Sub OnrejectInterimSettlementPackOperationCompleted(ByVal arg As Object)
            If (Not (Me.rejectInterimSettlementPackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Typed arguments are built from the base class's completion data. The response
                ' object is read from Results only when a subscriber asks for it.
                RaiseEvent rejectInterimSettlementPackCompleted(Me, New rejectInterimSettlementPackCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same document/literal, bare, empty-action binding as every operation in this class.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function removeNotification(<System.Xml.Serialization.XmlElementAttribute("removeNotification", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal removeNotification1 As removeNotification) As <System.Xml.Serialization.XmlElementAttribute("removeNotificationResponse", [Namespace]:="http://wstk.elpl.crif.com/")> removeNotificationResponse
            ' Sends the removeNotification request and blocks for the reply. The method name
            ' string is how Invoke finds the matching serialization metadata.
            Dim results() As Object = Me.Invoke("removeNotification", New Object() {removeNotification1})
            ' Index 0 holds the only reply element. The cast succeeds because the response element
            ' is declared on the return value above.
            Return CType(results(0),removeNotificationResponse)
        End Function
        
        ''' <summary>
        ''' Starts removeNotification with no userState.
        ''' </summary>
        Public Overloads Sub removeNotificationAsync(ByVal removeNotification1 As removeNotification)
            Me.removeNotificationAsync(removeNotification1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking removeNotification. A distinct userState lets the caller match the
        ''' Completed event to this request and cancel it.
        ''' </summary>
        Public Overloads Sub removeNotificationAsync(ByVal removeNotification1 As removeNotification, ByVal userState As Object)
            If (Me.removeNotificationOperationCompleted Is Nothing) Then
                Me.removeNotificationOperationCompleted = AddressOf Me.OnremoveNotificationOperationCompleted
            End If
            ' The request object is wrapped in a one-element array because InvokeAsync takes the
            ' parameter list in declaration order.
            Me.InvokeAsync("removeNotification", New Object() {removeNotification1}, Me.removeNotificationOperationCompleted, userState)
        End Sub
        
        Public Event removeNotificationCompleted As removeNotificationCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler for removeNotification. It skips all work when
        ''' removeNotificationCompleted has no handlers.
        ''' </summary>
        Private Sub OnremoveNotificationOperationCompleted(ByVal arg As Object)
            If (Not (Me.removeNotificationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent removeNotificationCompleted(Me, New removeNotificationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The resendRejectedClaim operation, bound the same way as the others: bare literal body,
        ''' empty SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function resendRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("resendRejectedClaim", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal resendRejectedClaim1 As resendRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("resendRejectedClaimResponse", [Namespace]:="http://wstk.elpl.crif.com/")> resendRejectedClaimResponse
            ' Blocking call. Network errors and SOAP faults surface as exceptions from this line.
            Dim results() As Object = Me.Invoke("resendRejectedClaim", New Object() {resendRejectedClaim1})
            Return CType(results(0),resendRejectedClaimResponse)
        End Function
        
        ''' <summary>
        ''' Overload that passes Nothing as userState to the two-argument version.
        ''' </summary>
        Public Overloads Sub resendRejectedClaimAsync(ByVal resendRejectedClaim1 As resendRejectedClaim)
            Me.resendRejectedClaimAsync(resendRejectedClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async resendRejectedClaim. It returns before the server answers; the answer arrives
        ''' through resendRejectedClaimCompleted.
        ''' </summary>
        Public Overloads Sub resendRejectedClaimAsync(ByVal resendRejectedClaim1 As resendRejectedClaim, ByVal userState As Object)
            If (Me.resendRejectedClaimOperationCompleted Is Nothing) Then
                Me.resendRejectedClaimOperationCompleted = AddressOf Me.OnresendRejectedClaimOperationCompleted
            End If
            Me.InvokeAsync("resendRejectedClaim", New Object() {resendRejectedClaim1}, Me.resendRejectedClaimOperationCompleted, userState)
        End Sub
        
        Public Event resendRejectedClaimCompleted As resendRejectedClaimCompletedEventHandler
        
        ''' <summary>
        ''' Turns the raw completion argument into resendRejectedClaimCompletedEventArgs for
        ''' subscribers.
        ''' </summary>
        Private Sub OnresendRejectedClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.resendRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent resendRejectedClaimCompleted(Me, New resendRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' returnToStartOfStage21 operation binding. The parameter name ends in an extra 1 to avoid
        ''' clashing with the type name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function returnToStartOfStage21(<System.Xml.Serialization.XmlElementAttribute("returnToStartOfStage21", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal returnToStartOfStage211 As returnToStartOfStage21) As <System.Xml.Serialization.XmlElementAttribute("returnToStartOfStage21Response", [Namespace]:="http://wstk.elpl.crif.com/")> returnToStartOfStage21Response
            ' The first argument must stay "returnToStartOfStage21". Renaming the function without
            ' updating this string would break the metadata lookup that Invoke relies on.
            Dim results() As Object = Me.Invoke("returnToStartOfStage21", New Object() {returnToStartOfStage211})
            Return CType(results(0),returnToStartOfStage21Response)
        End Function
        
        Public Overloads Sub returnToStartOfStage21Async(ByVal returnToStartOfStage211 As returnToStartOfStage21)
            Me.returnToStartOfStage21Async(returnToStartOfStage211, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form. The cached callback field is shared by all calls to this operation on the
        ''' same proxy, and each call is told apart only by its userState.
        ''' </summary>
        Public Overloads Sub returnToStartOfStage21Async(ByVal returnToStartOfStage211 As returnToStartOfStage21, ByVal userState As Object)
            If (Me.returnToStartOfStage21OperationCompleted Is Nothing) Then
                Me.returnToStartOfStage21OperationCompleted = AddressOf Me.OnreturnToStartOfStage21OperationCompleted
            End If
            Me.InvokeAsync("returnToStartOfStage21", New Object() {returnToStartOfStage211}, Me.returnToStartOfStage21OperationCompleted, userState)
        End Sub
        
        Public Event returnToStartOfStage21Completed As returnToStartOfStage21CompletedEventHandler
        
        ''' <summary>
        ''' Completion handler. Errors travel in the event arguments, so subscribers must check
        ''' Error before reading results.
        ''' </summary>
        Private Sub OnreturnToStartOfStage21OperationCompleted(ByVal arg As Object)
            If (Not (Me.returnToStartOfStage21CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent returnToStartOfStage21Completed(Me, New returnToStartOfStage21CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' searchClaims operation with bare literal binding, so the search criteria object is the
        ''' entire SOAP body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchClaims(<System.Xml.Serialization.XmlElementAttribute("searchClaims", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal searchClaims1 As searchClaims) As <System.Xml.Serialization.XmlElementAttribute("searchClaimsResponse", [Namespace]:="http://wstk.elpl.crif.com/")> searchClaimsResponse
            ' Sends the search criteria and waits. The whole response is deserialized before the
            ' method returns.
            Dim results() As Object = Me.Invoke("searchClaims", New Object() {searchClaims1})
            ' The typed searchClaimsResponse is the single element of the reply body.
            Return CType(results(0),searchClaimsResponse)
        End Function
        
        Public Overloads Sub searchClaimsAsync(ByVal searchClaims1 As searchClaims)
            Me.searchClaimsAsync(searchClaims1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking search. The Completed event is posted back to the calling context when one
        ''' was current.
        ''' </summary>
        Public Overloads Sub searchClaimsAsync(ByVal searchClaims1 As searchClaims, ByVal userState As Object)
            If (Me.searchClaimsOperationCompleted Is Nothing) Then
                Me.searchClaimsOperationCompleted = AddressOf Me.OnsearchClaimsOperationCompleted
            End If
            Me.InvokeAsync("searchClaims", New Object() {searchClaims1}, Me.searchClaimsOperationCompleted, userState)
        End Sub
        
        Public Event searchClaimsCompleted As searchClaimsCompletedEventHandler
        
        ''' <summary>
        ''' Raises searchClaimsCompleted only when at least one handler is attached.
        ''' </summary>
        Private Sub OnsearchClaimsOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchClaimsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchClaimsCompleted(Me, New searchClaimsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' searchCompensators operation, bound like the others.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchCompensators(<System.Xml.Serialization.XmlElementAttribute("searchCompensators", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal searchCompensators1 As searchCompensators) As <System.Xml.Serialization.XmlElementAttribute("searchCompensatorsResponse", [Namespace]:="http://wstk.elpl.crif.com/")> searchCompensatorsResponse
            ' Blocking call that returns only after the reply has been read or an exception has
            ' been thrown.
            Dim results() As Object = Me.Invoke("searchCompensators", New Object() {searchCompensators1})
            Return CType(results(0),searchCompensatorsResponse)
        End Function
        
        Public Overloads Sub searchCompensatorsAsync(ByVal searchCompensators1 As searchCompensators)
            Me.searchCompensatorsAsync(searchCompensators1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async searchCompensators. Its callback field is separate from the ByInsurerIndex
        ''' variant, so the two searches never fire each other's events.
        ''' </summary>
        Public Overloads Sub searchCompensatorsAsync(ByVal searchCompensators1 As searchCompensators, ByVal userState As Object)
            If (Me.searchCompensatorsOperationCompleted Is Nothing) Then
                Me.searchCompensatorsOperationCompleted = AddressOf Me.OnsearchCompensatorsOperationCompleted
            End If
            Me.InvokeAsync("searchCompensators", New Object() {searchCompensators1}, Me.searchCompensatorsOperationCompleted, userState)
        End Sub
        
        Public Event searchCompensatorsCompleted As searchCompensatorsCompletedEventHandler
        
        ''' <summary>
        ''' Adapts completion data into searchCompensatorsCompletedEventArgs.
        ''' </summary>
        Private Sub OnsearchCompensatorsOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchCompensatorsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchCompensatorsCompleted(Me, New searchCompensatorsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' searchCompensatorsByInsurerIndex operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function searchCompensatorsByInsurerIndex(<System.Xml.Serialization.XmlElementAttribute("searchCompensatorsByInsurerIndex", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex) As <System.Xml.Serialization.XmlElementAttribute("searchCompensatorsByInsurerIndexResponse", [Namespace]:="http://wstk.elpl.crif.com/")> searchCompensatorsByInsurerIndexResponse
            ' The operation name string matches this function's name exactly, as Invoke requires.
            Dim results() As Object = Me.Invoke("searchCompensatorsByInsurerIndex", New Object() {searchCompensatorsByInsurerIndex1})
            Return CType(results(0),searchCompensatorsByInsurerIndexResponse)
        End Function
        
        Public Overloads Sub searchCompensatorsByInsurerIndexAsync(ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex)
            Me.searchCompensatorsByInsurerIndexAsync(searchCompensatorsByInsurerIndex1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form. It follows the same lazy-callback-then-InvokeAsync order, and the callback
        ''' must be set before InvokeAsync uses it.
        ''' </summary>
        Public Overloads Sub searchCompensatorsByInsurerIndexAsync(ByVal searchCompensatorsByInsurerIndex1 As searchCompensatorsByInsurerIndex, ByVal userState As Object)
            If (Me.searchCompensatorsByInsurerIndexOperationCompleted Is Nothing) Then
                Me.searchCompensatorsByInsurerIndexOperationCompleted = AddressOf Me.OnsearchCompensatorsByInsurerIndexOperationCompleted
            End If
            Me.InvokeAsync("searchCompensatorsByInsurerIndex", New Object() {searchCompensatorsByInsurerIndex1}, Me.searchCompensatorsByInsurerIndexOperationCompleted, userState)
        End Sub
        
        Public Event searchCompensatorsByInsurerIndexCompleted As searchCompensatorsByInsurerIndexCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler for the insurer-index search.
        ''' </summary>
        Private Sub OnsearchCompensatorsByInsurerIndexOperationCompleted(ByVal arg As Object)
            If (Not (Me.searchCompensatorsByInsurerIndexCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent searchCompensatorsByInsurerIndexCompleted(Me, New searchCompensatorsByInsurerIndexCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' sendLiabilityDecision operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function sendLiabilityDecision(<System.Xml.Serialization.XmlElementAttribute("sendLiabilityDecision", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal sendLiabilityDecision1 As sendLiabilityDecision) As <System.Xml.Serialization.XmlElementAttribute("sendLiabilityDecisionResponse", [Namespace]:="http://wstk.elpl.crif.com/")> sendLiabilityDecisionResponse
            ' Synchronous send of the decision object. A SOAP fault from the service comes back as
            ' an exception here.
            Dim results() As Object = Me.Invoke("sendLiabilityDecision", New Object() {sendLiabilityDecision1})
            Return CType(results(0),sendLiabilityDecisionResponse)
        End Function
        
        Public Overloads Sub sendLiabilityDecisionAsync(ByVal sendLiabilityDecision1 As sendLiabilityDecision)
            Me.sendLiabilityDecisionAsync(sendLiabilityDecision1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async send. Without a subscriber to sendLiabilityDecisionCompleted, a failure of this
        ''' call goes unnoticed.
        ''' </summary>
        Public Overloads Sub sendLiabilityDecisionAsync(ByVal sendLiabilityDecision1 As sendLiabilityDecision, ByVal userState As Object)
            If (Me.sendLiabilityDecisionOperationCompleted Is Nothing) Then
                Me.sendLiabilityDecisionOperationCompleted = AddressOf Me.OnsendLiabilityDecisionOperationCompleted
            End If
            Me.InvokeAsync("sendLiabilityDecision", New Object() {sendLiabilityDecision1}, Me.sendLiabilityDecisionOperationCompleted, userState)
        End Sub
        
        Public Event sendLiabilityDecisionCompleted As sendLiabilityDecisionCompletedEventHandler
        
        ''' <summary>
        ''' Raises sendLiabilityDecisionCompleted with the wrapped results, error, cancellation flag
        ''' and userState.
        ''' </summary>
        Private Sub OnsendLiabilityDecisionOperationCompleted(ByVal arg As Object)
            If (Not (Me.sendLiabilityDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent sendLiabilityDecisionCompleted(Me, New sendLiabilityDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setInterimPaymentNeeded operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setInterimPaymentNeeded(<System.Xml.Serialization.XmlElementAttribute("setInterimPaymentNeeded", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded) As <System.Xml.Serialization.XmlElementAttribute("setInterimPaymentNeededResponse", [Namespace]:="http://wstk.elpl.crif.com/")> setInterimPaymentNeededResponse
            ' Blocking call. The single request object is passed as the only element of the
            ' parameter array.
            Dim results() As Object = Me.Invoke("setInterimPaymentNeeded", New Object() {setInterimPaymentNeeded1})
            Return CType(results(0),setInterimPaymentNeededResponse)
        End Function
        
        Public Overloads Sub setInterimPaymentNeededAsync(ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded)
            Me.setInterimPaymentNeededAsync(setInterimPaymentNeeded1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form using the cached setInterimPaymentNeeded callback.
        ''' </summary>
        Public Overloads Sub setInterimPaymentNeededAsync(ByVal setInterimPaymentNeeded1 As setInterimPaymentNeeded, ByVal userState As Object)
            If (Me.setInterimPaymentNeededOperationCompleted Is Nothing) Then
                Me.setInterimPaymentNeededOperationCompleted = AddressOf Me.OnsetInterimPaymentNeededOperationCompleted
            End If
            Me.InvokeAsync("setInterimPaymentNeeded", New Object() {setInterimPaymentNeeded1}, Me.setInterimPaymentNeededOperationCompleted, userState)
        End Sub
        
        Public Event setInterimPaymentNeededCompleted As setInterimPaymentNeededCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler. The event is raised on the context captured when the call started.
        ''' </summary>
        Private Sub OnsetInterimPaymentNeededOperationCompleted(ByVal arg As Object)
            If (Not (Me.setInterimPaymentNeededCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setInterimPaymentNeededCompleted(Me, New setInterimPaymentNeededCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setStage21Payment operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage21Payment(<System.Xml.Serialization.XmlElementAttribute("setStage21Payment", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal setStage21Payment1 As setStage21Payment) As <System.Xml.Serialization.XmlElementAttribute("setStage21PaymentResponse", [Namespace]:="http://wstk.elpl.crif.com/")> setStage21PaymentResponse
            ' Blocking payment call that returns the typed response taken from index 0.
            Dim results() As Object = Me.Invoke("setStage21Payment", New Object() {setStage21Payment1})
            Return CType(results(0),setStage21PaymentResponse)
        End Function
        
        Public Overloads Sub setStage21PaymentAsync(ByVal setStage21Payment1 As setStage21Payment)
            Me.setStage21PaymentAsync(setStage21Payment1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form. The userState is handed through untouched and comes back in the event's
        ''' UserState.
        ''' </summary>
        Public Overloads Sub setStage21PaymentAsync(ByVal setStage21Payment1 As setStage21Payment, ByVal userState As Object)
            If (Me.setStage21PaymentOperationCompleted Is Nothing) Then
                Me.setStage21PaymentOperationCompleted = AddressOf Me.OnsetStage21PaymentOperationCompleted
            End If
            Me.InvokeAsync("setStage21Payment", New Object() {setStage21Payment1}, Me.setStage21PaymentOperationCompleted, userState)
        End Sub
        
        Public Event setStage21PaymentCompleted As setStage21PaymentCompletedEventHandler
        
        ''' <summary>
        ''' Wraps completion data for setStage21PaymentCompleted.
        ''' </summary>
        Private Sub OnsetStage21PaymentOperationCompleted(ByVal arg As Object)
            If (Not (Me.setStage21PaymentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setStage21PaymentCompleted(Me, New setStage21PaymentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setStage2SPFAgreementDecision operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage2SPFAgreementDecision(<System.Xml.Serialization.XmlElementAttribute("setStage2SPFAgreementDecision", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision) As <System.Xml.Serialization.XmlElementAttribute("setStage2SPFAgreementDecisionResponse", [Namespace]:="http://wstk.elpl.crif.com/")> setStage2SPFAgreementDecisionResponse
            ' Sends the agreement decision and waits for the reply.
            Dim results() As Object = Me.Invoke("setStage2SPFAgreementDecision", New Object() {setStage2SPFAgreementDecision1})
            Return CType(results(0),setStage2SPFAgreementDecisionResponse)
        End Function
        
        Public Overloads Sub setStage2SPFAgreementDecisionAsync(ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision)
            Me.setStage2SPFAgreementDecisionAsync(setStage2SPFAgreementDecision1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form with the lazily created callback.
        ''' </summary>
        Public Overloads Sub setStage2SPFAgreementDecisionAsync(ByVal setStage2SPFAgreementDecision1 As setStage2SPFAgreementDecision, ByVal userState As Object)
            If (Me.setStage2SPFAgreementDecisionOperationCompleted Is Nothing) Then
                Me.setStage2SPFAgreementDecisionOperationCompleted = AddressOf Me.OnsetStage2SPFAgreementDecisionOperationCompleted
            End If
            Me.InvokeAsync("setStage2SPFAgreementDecision", New Object() {setStage2SPFAgreementDecision1}, Me.setStage2SPFAgreementDecisionOperationCompleted, userState)
        End Sub
        
        Public Event setStage2SPFAgreementDecisionCompleted As setStage2SPFAgreementDecisionCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler for the agreement decision.
        ''' </summary>
        Private Sub OnsetStage2SPFAgreementDecisionOperationCompleted(ByVal arg As Object)
            If (Not (Me.setStage2SPFAgreementDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setStage2SPFAgreementDecisionCompleted(Me, New setStage2SPFAgreementDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' setStage2SPFCounterOfferNeeded operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage2SPFCounterOfferNeeded(<System.Xml.Serialization.XmlElementAttribute("setStage2SPFCounterOfferNeeded", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded) As <System.Xml.Serialization.XmlElementAttribute("setStage2SPFCounterOfferNeededResponse", [Namespace]:="http://wstk.elpl.crif.com/")> setStage2SPFCounterOfferNeededResponse
            ' Blocking call. The response type is fixed by the XmlElement attribute on the return
            ' value.
            Dim results() As Object = Me.Invoke("setStage2SPFCounterOfferNeeded", New Object() {setStage2SPFCounterOfferNeeded1})
            Return CType(results(0),setStage2SPFCounterOfferNeededResponse)
        End Function
        
        Public Overloads Sub setStage2SPFCounterOfferNeededAsync(ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded)
            Me.setStage2SPFCounterOfferNeededAsync(setStage2SPFCounterOfferNeeded1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form, following the same cache-then-invoke order as every other operation.
        ''' </summary>
        Public Overloads Sub setStage2SPFCounterOfferNeededAsync(ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded, ByVal userState As Object)
            If (Me.setStage2SPFCounterOfferNeededOperationCompleted Is Nothing) Then
                Me.setStage2SPFCounterOfferNeededOperationCompleted = AddressOf Me.OnsetStage2SPFCounterOfferNeededOperationCompleted
            End If
            Me.InvokeAsync("setStage2SPFCounterOfferNeeded", New Object() {setStage2SPFCounterOfferNeeded1}, Me.setStage2SPFCounterOfferNeededOperationCompleted, userState)
        End Sub
        
        Public Event setStage2SPFCounterOfferNeededCompleted As setStage2SPFCounterOfferNeededCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler for the counter-offer flag.
        ''' </summary>
        Private Sub OnsetStage2SPFCounterOfferNeededOperationCompleted(ByVal arg As Object)
            If (Not (Me.setStage2SPFCounterOfferNeededCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setStage2SPFCounterOfferNeededCompleted(Me, New setStage2SPFCounterOfferNeededCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' stateFraud operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function stateFraud(<System.Xml.Serialization.XmlElementAttribute("stateFraud", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal stateFraud1 As stateFraud) As <System.Xml.Serialization.XmlElementAttribute("stateFraudResponse", [Namespace]:="http://wstk.elpl.crif.com/")> stateFraudResponse
            ' Blocking call to the stateFraud operation.
            Dim results() As Object = Me.Invoke("stateFraud", New Object() {stateFraud1})
            Return CType(results(0),stateFraudResponse)
        End Function
        
        Public Overloads Sub stateFraudAsync(ByVal stateFraud1 As stateFraud)
            Me.stateFraudAsync(stateFraud1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async stateFraud. Cancelling it through CancelAsync still raises stateFraudCompleted,
        ''' with Cancelled set to True.
        ''' </summary>
        Public Overloads Sub stateFraudAsync(ByVal stateFraud1 As stateFraud, ByVal userState As Object)
            If (Me.stateFraudOperationCompleted Is Nothing) Then
                Me.stateFraudOperationCompleted = AddressOf Me.OnstateFraudOperationCompleted
            End If
            Me.InvokeAsync("stateFraud", New Object() {stateFraud1}, Me.stateFraudOperationCompleted, userState)
        End Sub
        
        Public Event stateFraudCompleted As stateFraudCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler. Cancelled calls also pass through here, so subscribers should check
        ''' the flag.
        ''' </summary>
        Private Sub OnstateFraudOperationCompleted(ByVal arg As Object)
            If (Not (Me.stateFraudCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent stateFraudCompleted(Me, New stateFraudCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' unlockClaim operation binding.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function unlockClaim(<System.Xml.Serialization.XmlElementAttribute("unlockClaim", [Namespace]:="http://wstk.elpl.crif.com/")> ByVal unlockClaim1 As unlockClaim) As <System.Xml.Serialization.XmlElementAttribute("unlockClaimResponse", [Namespace]:="http://wstk.elpl.crif.com/")> unlockClaimResponse
            ' Blocking unlock request.
            Dim results() As Object = Me.Invoke("unlockClaim", New Object() {unlockClaim1})
            Return CType(results(0),unlockClaimResponse)
        End Function
        
        Public Overloads Sub unlockClaimAsync(ByVal unlockClaim1 As unlockClaim)
            Me.unlockClaimAsync(unlockClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async unlock using the cached unlockClaim callback.
        ''' </summary>
        Public Overloads Sub unlockClaimAsync(ByVal unlockClaim1 As unlockClaim, ByVal userState As Object)
            If (Me.unlockClaimOperationCompleted Is Nothing) Then
                Me.unlockClaimOperationCompleted = AddressOf Me.OnunlockClaimOperationCompleted
            End If
            Me.InvokeAsync("unlockClaim", New Object() {unlockClaim1}, Me.unlockClaimOperationCompleted, userState)
        End Sub
        
        Public Event unlockClaimCompleted As unlockClaimCompletedEventHandler
        
        ''' <summary>
        ''' Completion handler, the last in the per-operation pattern.
        ''' </summary>
        Private Sub OnunlockClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.unlockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent unlockClaimCompleted(Me, New unlockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the inherited CancelAsync and forwards straight to it. The userState must be the
        ''' same object passed to the Async overload; pending calls started without a userState have
        ''' no key to match.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing, or the String.Empty instance itself, returns False before any parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws on text that is not an absolute URI, so malformed input escapes as
            ' an exception rather than returning False.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Both tests must hold. Port is the explicit port, or the scheme default when none is
            ' given, and the host comparison is ordinal and ignores case.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only for a localhost host on a port of 1024 or higher.
                Return true
            End If
            ' Any other host, or a port below 1024, falls through to False.
            Return false
        End Function
        
    End Class
    
End Namespace

' Client-side SOAP calls for PIPService: each remote operation has a blocking function, two
' asynchronous overloads and a private completion callback. The blocking function passes its
' single request object to the inherited Invoke, which serializes it as a bare document-literal
' body, sends it, and returns the deserialized reply in slot 0 of an object array. The
' asynchronous path stores a callback delegate in a per-operation field on first use and hands it
' to InvokeAsync. When the call ends, the callback repackages the InvokeCompletedEventArgs into
' the operation's own event args and raises its Completed event. Option Strict Off permits
' implicit narrowing conversions and late binding, and Option Explicit On still requires every
' variable to be declared.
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
        
        ''' <summary>
        ''' Completion callback passed to InvokeAsync for the addStage2SPFCounterOfferByCR
        ''' operation. It runs once per asynchronous call, after a reply, an error or a cancellation
        ''' is available, and turns the base class's generic completion data into the operation's
        ''' typed event.
        ''' </summary>
        Private Sub OnaddStage2SPFCounterOfferByCROperationCompleted(ByVal arg As Object)
            ' The event's backing field is tested first so the typed args object is only built
            ' when at least one handler is attached. With no subscribers the outcome of the call
            ' is dropped.
            If (Not (Me.addStage2SPFCounterOfferByCRCompletedEvent) Is Nothing) Then
                ' InvokeAsync delivers an InvokeCompletedEventArgs as this Object argument. The
                ' cast recovers it so its Results, Error, Cancelled and UserState can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The values are passed in the order Results, Error, Cancelled, UserState. A
                ' failed or cancelled call sets Error or Cancelled instead of throwing, so
                ' handlers need to check those before they use the result.
                RaiseEvent addStage2SPFCounterOfferByCRCompleted(Me, New addStage2SPFCounterOfferByCRCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal binding with Bare parameters. The request object itself becomes the
        ''' single child of the SOAP body, named by the XmlElement attribute on the parameter. The
        ''' single element in the reply body is read back as the return type. The empty first
        ''' argument gives an empty SOAPAction value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFRequest(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFRequest", Namespace:="http://wstk.pip.crif.com/")> ByVal addStage2SPFRequest1 As addStage2SPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFRequestResponse", Namespace:="http://wstk.pip.crif.com/")> addStage2SPFRequestResponse
            ' Invoke looks up this call's SOAP metadata by the method-name string, so the literal
            ' must stay identical to the function's name; renaming one without the other breaks
            ' the call. The call blocks until the reply arrives, and a SOAP fault returned by the
            ' server surfaces here as a SoapException.
            Dim results() As Object = Me.Invoke("addStage2SPFRequest", New Object() {addStage2SPFRequest1})
            ' A bare literal reply has one return value, so index 0 holds the deserialized reply
            ' object. CType turns that Object slot back into addStage2SPFRequestResponse. A slot
            ' of another type throws InvalidCastException.
            Return CType(results(0),addStage2SPFRequestResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with a userState of Nothing, so the Completed event reports UserState =
        ''' Nothing. Several calls made through this overload can't be told apart by their state.
        ''' </summary>
        Public Overloads Sub addStage2SPFRequestAsync(ByVal addStage2SPFRequest1 As addStage2SPFRequest)
            Me.addStage2SPFRequestAsync(addStage2SPFRequest1, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is passed unchanged to the Completed event's UserState. It is also the key the
        ''' inherited CancelAsync takes to cancel this particular pending call.
        ''' </summary>
        Public Overloads Sub addStage2SPFRequestAsync(ByVal addStage2SPFRequest1 As addStage2SPFRequest, ByVal userState As Object)
            ' The callback delegate is created on the first asynchronous call and kept in this
            ' field. Later calls for the same operation on this proxy instance reuse that one
            ' delegate instead of allocating a new one each time.
            If (Me.addStage2SPFRequestOperationCompleted Is Nothing) Then
                Me.addStage2SPFRequestOperationCompleted = AddressOf Me.OnaddStage2SPFRequestOperationCompleted
            End If
            ' InvokeAsync returns at once without waiting for the server. The outcome comes back
            ' later through OnaddStage2SPFRequestOperationCompleted, on the synchronization
            ' context that was current when this call started, such as a Windows Forms UI thread.
            Me.InvokeAsync("addStage2SPFRequest", New Object() {addStage2SPFRequest1}, Me.addStage2SPFRequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Example: a call started with userState A arrives here with invokeArgs.UserState = A,
        ''' Cancelled = False, Error = Nothing and a one-element Results array. All four are passed
        ''' into the new addStage2SPFRequestCompletedEventArgs.
        ''' </summary>
        Private Sub OnaddStage2SPFRequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.addStage2SPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addStage2SPFRequestCompleted(Me, New addStage2SPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Every operation here uses the same naming: the request element carries the operation
        ''' name and the reply element adds Response. This one sends addStage2SPFResponse and
        ''' expects addStage2SPFResponseResponse, both in the service namespace. Server and client
        ''' must agree on these names for the body to map onto the parameter and return types.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFResponse(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFResponse", Namespace:="http://wstk.pip.crif.com/")> ByVal addStage2SPFResponse1 As addStage2SPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFResponseResponse", Namespace:="http://wstk.pip.crif.com/")> addStage2SPFResponseResponse
            ' The request is wrapped in a one-element array because the Bare style carries exactly
            ' one body part per message.
            Dim results() As Object = Me.Invoke("addStage2SPFResponse", New Object() {addStage2SPFResponse1})
            ' A reply that deserializes to another type makes this CType throw rather than return
            ' Nothing.
            Return CType(results(0),addStage2SPFResponseResponse)
        End Function
        
        ''' <summary>
        ''' Example trace: addStage2SPFResponseAsync(r) calls the two-argument overload with (r,
        ''' Nothing). That overload sets the delegate field if needed and starts InvokeAsync, and
        ''' the Completed event later reports UserState = Nothing.
        ''' </summary>
        Public Overloads Sub addStage2SPFResponseAsync(ByVal addStage2SPFResponse1 As addStage2SPFResponse)
            Me.addStage2SPFResponseAsync(addStage2SPFResponse1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled before InvokeAsync reads it, so the first call already
        ''' passes a real callback rather than Nothing.
        ''' </summary>
        Public Overloads Sub addStage2SPFResponseAsync(ByVal addStage2SPFResponse1 As addStage2SPFResponse, ByVal userState As Object)
            If (Me.addStage2SPFResponseOperationCompleted Is Nothing) Then
                Me.addStage2SPFResponseOperationCompleted = AddressOf Me.OnaddStage2SPFResponseOperationCompleted
            End If
            Me.InvokeAsync("addStage2SPFResponse", New Object() {addStage2SPFResponse1}, Me.addStage2SPFResponseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs after an addStage2SPFResponse call ends, whether it succeeded, failed with a fault
        ''' or transport error, or was cancelled. Only the fields of the completion args tell these
        ''' cases apart.
        ''' </summary>
        Private Sub OnaddStage2SPFResponseOperationCompleted(ByVal arg As Object)
            If (Not (Me.addStage2SPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new event args object is built for each completed call, so each handler
                ' invocation sees only that call's results and state.
                RaiseEvent addStage2SPFResponseCompleted(Me, New addStage2SPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The calling thread waits for the whole HTTP round trip. That wait is bounded by the
        ''' Timeout property inherited from WebClientProtocol.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function allocateClaimToBranch(<System.Xml.Serialization.XmlElementAttribute("allocateClaimToBranch", Namespace:="http://wstk.pip.crif.com/")> ByVal allocateClaimToBranch1 As allocateClaimToBranch) As <System.Xml.Serialization.XmlElementAttribute("allocateClaimToBranchResponse", Namespace:="http://wstk.pip.crif.com/")> allocateClaimToBranchResponse
            ' The string allocateClaimToBranch must match this function's name for Invoke to find
            ' the attributes above.
            Dim results() As Object = Me.Invoke("allocateClaimToBranch", New Object() {allocateClaimToBranch1})
            Return CType(results(0),allocateClaimToBranchResponse)
        End Function
        
        ''' <summary>
        ''' Forwards to the overload below with no state object attached.
        ''' </summary>
        Public Overloads Sub allocateClaimToBranchAsync(ByVal allocateClaimToBranch1 As allocateClaimToBranch)
            Me.allocateClaimToBranchAsync(allocateClaimToBranch1, Nothing)
        End Sub
        
        ''' <summary>
        ''' When several allocateClaimToBranch calls are pending at once, giving each a distinct
        ''' userState is how handlers match each reply to its request.
        ''' </summary>
        Public Overloads Sub allocateClaimToBranchAsync(ByVal allocateClaimToBranch1 As allocateClaimToBranch, ByVal userState As Object)
            If (Me.allocateClaimToBranchOperationCompleted Is Nothing) Then
                Me.allocateClaimToBranchOperationCompleted = AddressOf Me.OnallocateClaimToBranchOperationCompleted
            End If
            Me.InvokeAsync("allocateClaimToBranch", New Object() {allocateClaimToBranch1}, Me.allocateClaimToBranchOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Fires allocateClaimToBranchCompleted at most once per started call, and only when a
        ''' handler is attached at completion time.
        ''' </summary>
        Private Sub OnallocateClaimToBranchOperationCompleted(ByVal arg As Object)
            If (Not (Me.allocateClaimToBranchCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent allocateClaimToBranchCompleted(Me, New allocateClaimToBranchCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function allocateUser(<System.Xml.Serialization.XmlElementAttribute("allocateUser", Namespace:="http://wstk.pip.crif.com/")> ByVal allocateUser1 As allocateUser) As <System.Xml.Serialization.XmlElementAttribute("allocateUserResponse", Namespace:="http://wstk.pip.crif.com/")> allocateUserResponse
            ' A network failure or a non-success HTTP reply without a SOAP fault surfaces as a
            ' WebException from this call. A SOAP fault body surfaces as a SoapException.
            Dim results() As Object = Me.Invoke("allocateUser", New Object() {allocateUser1})
            ' The result reaches the caller only as the typed reply element. Any SOAP headers are
            ' not returned by this function.
            Return CType(results(0),allocateUserResponse)
        End Function
        
        Public Overloads Sub allocateUserAsync(ByVal allocateUser1 As allocateUser)
            Me.allocateUserAsync(allocateUser1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Example: allocateUserAsync(req, 7) starts the call and returns. When it finishes,
        ''' OnallocateUserOperationCompleted receives args with UserState = 7 and raises
        ''' allocateUserCompleted carrying that 7. Error is set if the call failed.
        ''' </summary>
        Public Overloads Sub allocateUserAsync(ByVal allocateUser1 As allocateUser, ByVal userState As Object)
            If (Me.allocateUserOperationCompleted Is Nothing) Then
                Me.allocateUserOperationCompleted = AddressOf Me.OnallocateUserOperationCompleted
            End If
            Me.InvokeAsync("allocateUser", New Object() {allocateUser1}, Me.allocateUserOperationCompleted, userState)
        End Sub
        
        Private Sub OnallocateUserOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the cast and the new args are skipped entirely.
            If (Not (Me.allocateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent allocateUserCompleted(Me, New allocateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function applyArticle75(<System.Xml.Serialization.XmlElementAttribute("applyArticle75", Namespace:="http://wstk.pip.crif.com/")> ByVal applyArticle751 As applyArticle75) As <System.Xml.Serialization.XmlElementAttribute("applyArticle75Response", Namespace:="http://wstk.pip.crif.com/")> applyArticle75Response
            ' The one-element array holds applyArticle751 as it stands. A Nothing argument is
            ' still placed in the array and handed to the serializer.
            Dim results() As Object = Me.Invoke("applyArticle75", New Object() {applyArticle751})
            Return CType(results(0),applyArticle75Response)
        End Function
        
        Public Overloads Sub applyArticle75Async(ByVal applyArticle751 As applyArticle75)
            Me.applyArticle75Async(applyArticle751, Nothing)
        End Sub
        
        ''' <summary>
        ''' Like the other two-argument overloads, this returns before the server answers.
        ''' Exceptions for network or fault errors are not thrown here; they arrive later in the
        ''' Completed event's Error.
        ''' </summary>
        Public Overloads Sub applyArticle75Async(ByVal applyArticle751 As applyArticle75, ByVal userState As Object)
            If (Me.applyArticle75OperationCompleted Is Nothing) Then
                Me.applyArticle75OperationCompleted = AddressOf Me.OnapplyArticle75OperationCompleted
            End If
            Me.InvokeAsync("applyArticle75", New Object() {applyArticle751}, Me.applyArticle75OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Subscribing to applyArticle75Completed after a call has already finished does not replay
        ''' its result, because the event is raised only here, at completion time.
        ''' </summary>
        Private Sub OnapplyArticle75OperationCompleted(ByVal arg As Object)
            If (Not (Me.applyArticle75CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent applyArticle75Completed(Me, New applyArticle75CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function deallocateUser(<System.Xml.Serialization.XmlElementAttribute("deallocateUser", Namespace:="http://wstk.pip.crif.com/")> ByVal deallocateUser1 As deallocateUser) As <System.Xml.Serialization.XmlElementAttribute("deallocateUserResponse", Namespace:="http://wstk.pip.crif.com/")> deallocateUserResponse
            ' A synchronous deallocateUser call can run on any thread, but it holds that thread
            ' for the full round trip. A UI thread stays unresponsive until the reply or an
            ' exception arrives.
            Dim results() As Object = Me.Invoke("deallocateUser", New Object() {deallocateUser1})
            Return CType(results(0),deallocateUserResponse)
        End Function
        
        Public Overloads Sub deallocateUserAsync(ByVal deallocateUser1 As deallocateUser)
            Me.deallocateUserAsync(deallocateUser1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Every deallocateUser call passes the same cached delegate. Per-call data reaches the
        ''' callback through its arg parameter rather than through the delegate.
        ''' </summary>
        Public Overloads Sub deallocateUserAsync(ByVal deallocateUser1 As deallocateUser, ByVal userState As Object)
            If (Me.deallocateUserOperationCompleted Is Nothing) Then
                Me.deallocateUserOperationCompleted = AddressOf Me.OndeallocateUserOperationCompleted
            End If
            Me.InvokeAsync("deallocateUser", New Object() {deallocateUser1}, Me.deallocateUserOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Unwraps the base completion data and re-raises it as deallocateUserCompleted. The sender
        ''' passed to handlers is this proxy instance.
        ''' </summary>
        Private Sub OndeallocateUserOperationCompleted(ByVal arg As Object)
            If (Not (Me.deallocateUserCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent deallocateUserCompleted(Me, New deallocateUserCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function exitProcess(<System.Xml.Serialization.XmlElementAttribute("exitProcess", Namespace:="http://wstk.pip.crif.com/")> ByVal exitProcess1 As exitProcess) As <System.Xml.Serialization.XmlElementAttribute("exitProcessResponse", Namespace:="http://wstk.pip.crif.com/")> exitProcessResponse
            ' The request goes to the proxy's current Url at call time, so changing Url between
            ' calls redirects later calls only.
            Dim results() As Object = Me.Invoke("exitProcess", New Object() {exitProcess1})
            Return CType(results(0),exitProcessResponse)
        End Function
        
        Public Overloads Sub exitProcessAsync(ByVal exitProcess1 As exitProcess)
            Me.exitProcessAsync(exitProcess1, Nothing)
        End Sub
        
        ''' <summary>
        ''' InvokeAsync starts the exitProcess call in the background. This overload performs no
        ''' other work and keeps no record of the call beyond the cached delegate.
        ''' </summary>
        Public Overloads Sub exitProcessAsync(ByVal exitProcess1 As exitProcess, ByVal userState As Object)
            If (Me.exitProcessOperationCompleted Is Nothing) Then
                Me.exitProcessOperationCompleted = AddressOf Me.OnexitProcessOperationCompleted
            End If
            Me.InvokeAsync("exitProcess", New Object() {exitProcess1}, Me.exitProcessOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Results from the base class are passed through unconverted. The
        ''' exitProcessCompletedEventArgs type is responsible for exposing the typed reply.
        ''' </summary>
        Private Sub OnexitProcessOperationCompleted(ByVal arg As Object)
            If (Not (Me.exitProcessCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent exitProcessCompleted(Me, New exitProcessCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function exitRejectedClaim(<System.Xml.Serialization.XmlElementAttribute("exitRejectedClaim", Namespace:="http://wstk.pip.crif.com/")> ByVal exitRejectedClaim1 As exitRejectedClaim) As <System.Xml.Serialization.XmlElementAttribute("exitRejectedClaimResponse", Namespace:="http://wstk.pip.crif.com/")> exitRejectedClaimResponse
            ' The returned object comes from a fresh deserialization of this call's reply, not
            ' from a value cached on the proxy.
            Dim results() As Object = Me.Invoke("exitRejectedClaim", New Object() {exitRejectedClaim1})
            Return CType(results(0),exitRejectedClaimResponse)
        End Function
        
        Public Overloads Sub exitRejectedClaimAsync(ByVal exitRejectedClaim1 As exitRejectedClaim)
            Me.exitRejectedClaimAsync(exitRejectedClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The cached delegate depends only on this proxy instance. A second PIPService instance
        ''' builds and keeps its own delegate for exitRejectedClaim.
        ''' </summary>
        Public Overloads Sub exitRejectedClaimAsync(ByVal exitRejectedClaim1 As exitRejectedClaim, ByVal userState As Object)
            If (Me.exitRejectedClaimOperationCompleted Is Nothing) Then
                Me.exitRejectedClaimOperationCompleted = AddressOf Me.OnexitRejectedClaimOperationCompleted
            End If
            Me.InvokeAsync("exitRejectedClaim", New Object() {exitRejectedClaim1}, Me.exitRejectedClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Invoked through the cached exitRejectedClaimOperationCompleted delegate once the
        ''' asynchronous call ends.
        ''' </summary>
        Private Sub OnexitRejectedClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.exitRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent exitRejectedClaimCompleted(Me, New exitRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendAdditionalDamagesDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("extendAdditionalDamagesDecisionTimeout", Namespace:="http://wstk.pip.crif.com/")> ByVal extendAdditionalDamagesDecisionTimeout1 As extendAdditionalDamagesDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendAdditionalDamagesDecisionTimeoutResponse", Namespace:="http://wstk.pip.crif.com/")> extendAdditionalDamagesDecisionTimeoutResponse
            ' Long operation names such as extendAdditionalDamagesDecisionTimeout are used
            ' unchanged as the method key passed to Invoke.
            Dim results() As Object = Me.Invoke("extendAdditionalDamagesDecisionTimeout", New Object() {extendAdditionalDamagesDecisionTimeout1})
            Return CType(results(0),extendAdditionalDamagesDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub extendAdditionalDamagesDecisionTimeoutAsync(ByVal extendAdditionalDamagesDecisionTimeout1 As extendAdditionalDamagesDecisionTimeout)
            Me.extendAdditionalDamagesDecisionTimeoutAsync(extendAdditionalDamagesDecisionTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' State handed in here comes back as UserState on
        ''' extendAdditionalDamagesDecisionTimeoutCompleted.
        ''' </summary>
        Public Overloads Sub extendAdditionalDamagesDecisionTimeoutAsync(ByVal extendAdditionalDamagesDecisionTimeout1 As extendAdditionalDamagesDecisionTimeout, ByVal userState As Object)
            If (Me.extendAdditionalDamagesDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.extendAdditionalDamagesDecisionTimeoutOperationCompleted = AddressOf Me.OnextendAdditionalDamagesDecisionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("extendAdditionalDamagesDecisionTimeout", New Object() {extendAdditionalDamagesDecisionTimeout1}, Me.extendAdditionalDamagesDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds extendAdditionalDamagesDecisionTimeoutCompletedEventArgs from the four base
        ''' fields, in the same order as every other callback here.
        ''' </summary>
        Private Sub OnextendAdditionalDamagesDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendAdditionalDamagesDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent extendAdditionalDamagesDecisionTimeoutCompleted(Me, New extendAdditionalDamagesDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendInterimPaymentDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("extendInterimPaymentDecisionTimeout", Namespace:="http://wstk.pip.crif.com/")> ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendInterimPaymentDecisionTimeoutResponse", Namespace:="http://wstk.pip.crif.com/")> extendInterimPaymentDecisionTimeoutResponse
            ' Blocks like the other synchronous calls. A timeout while waiting surfaces as a
            ' WebException.
            Dim results() As Object = Me.Invoke("extendInterimPaymentDecisionTimeout", New Object() {extendInterimPaymentDecisionTimeout1})
            Return CType(results(0),extendInterimPaymentDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub extendInterimPaymentDecisionTimeoutAsync(ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout)
            Me.extendInterimPaymentDecisionTimeoutAsync(extendInterimPaymentDecisionTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The check runs on each call but assigns only on the first. From then on, the field keeps
        ''' the same delegate for the life of the proxy.
        ''' </summary>
        Public Overloads Sub extendInterimPaymentDecisionTimeoutAsync(ByVal extendInterimPaymentDecisionTimeout1 As extendInterimPaymentDecisionTimeout, ByVal userState As Object)
            If (Me.extendInterimPaymentDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.extendInterimPaymentDecisionTimeoutOperationCompleted = AddressOf Me.OnextendInterimPaymentDecisionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("extendInterimPaymentDecisionTimeout", New Object() {extendInterimPaymentDecisionTimeout1}, Me.extendInterimPaymentDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips the cast when extendInterimPaymentDecisionTimeoutCompleted has no handlers, so
        ''' nothing is allocated for an unobserved call.
        ''' </summary>
        Private Sub OnextendInterimPaymentDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendInterimPaymentDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent extendInterimPaymentDecisionTimeoutCompleted(Me, New extendInterimPaymentDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendStage2SPFCounterOfferTimeout(<System.Xml.Serialization.XmlElementAttribute("extendStage2SPFCounterOfferTimeout", Namespace:="http://wstk.pip.crif.com/")> ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendStage2SPFCounterOfferTimeoutResponse", Namespace:="http://wstk.pip.crif.com/")> extendStage2SPFCounterOfferTimeoutResponse
            ' Passes extendStage2SPFCounterOfferTimeout1 as the only body element; the reply is
            ' taken from slot 0 below.
            Dim results() As Object = Me.Invoke("extendStage2SPFCounterOfferTimeout", New Object() {extendStage2SPFCounterOfferTimeout1})
            Return CType(results(0),extendStage2SPFCounterOfferTimeoutResponse)
        End Function
        
        Public Overloads Sub extendStage2SPFCounterOfferTimeoutAsync(ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout)
            Me.extendStage2SPFCounterOfferTimeoutAsync(extendStage2SPFCounterOfferTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Because InvokeAsync is used, this call does not block on the network. Ordering between
        ''' replies to different pending calls is decided by when each server reply arrives, not by
        ''' call order.
        ''' </summary>
        Public Overloads Sub extendStage2SPFCounterOfferTimeoutAsync(ByVal extendStage2SPFCounterOfferTimeout1 As extendStage2SPFCounterOfferTimeout, ByVal userState As Object)
            If (Me.extendStage2SPFCounterOfferTimeoutOperationCompleted Is Nothing) Then
                Me.extendStage2SPFCounterOfferTimeoutOperationCompleted = AddressOf Me.OnextendStage2SPFCounterOfferTimeoutOperationCompleted
            End If
            Me.InvokeAsync("extendStage2SPFCounterOfferTimeout", New Object() {extendStage2SPFCounterOfferTimeout1}, Me.extendStage2SPFCounterOfferTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Delivers the outcome of extendStage2SPFCounterOfferTimeout to subscribers. A cancelled
        ''' call arrives with Cancelled = True.
        ''' </summary>
        Private Sub OnextendStage2SPFCounterOfferTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendStage2SPFCounterOfferTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent extendStage2SPFCounterOfferTimeoutCompleted(Me, New extendStage2SPFCounterOfferTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function extendStage2SPFDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("extendStage2SPFDecisionTimeout", Namespace:="http://wstk.pip.crif.com/")> ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("extendStage2SPFDecisionTimeoutResponse", Namespace:="http://wstk.pip.crif.com/")> extendStage2SPFDecisionTimeoutResponse
            ' Method-name string and function name are identical, as Invoke requires.
            Dim results() As Object = Me.Invoke("extendStage2SPFDecisionTimeout", New Object() {extendStage2SPFDecisionTimeout1})
            Return CType(results(0),extendStage2SPFDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub extendStage2SPFDecisionTimeoutAsync(ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout)
            Me.extendStage2SPFDecisionTimeoutAsync(extendStage2SPFDecisionTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' A distinct userState per pending call lets a handler, or CancelAsync, single out one
        ''' extendStage2SPFDecisionTimeout request.
        ''' </summary>
        Public Overloads Sub extendStage2SPFDecisionTimeoutAsync(ByVal extendStage2SPFDecisionTimeout1 As extendStage2SPFDecisionTimeout, ByVal userState As Object)
            If (Me.extendStage2SPFDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.extendStage2SPFDecisionTimeoutOperationCompleted = AddressOf Me.OnextendStage2SPFDecisionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("extendStage2SPFDecisionTimeout", New Object() {extendStage2SPFDecisionTimeout1}, Me.extendStage2SPFDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Ends the asynchronous extendStage2SPFDecisionTimeout path by raising its typed event.
        ''' </summary>
        Private Sub OnextendStage2SPFDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.extendStage2SPFDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent extendStage2SPFDecisionTimeoutCompleted(Me, New extendStage2SPFDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function forceUnlockClaim(<System.Xml.Serialization.XmlElementAttribute("forceUnlockClaim", Namespace:="http://wstk.pip.crif.com/")> ByVal forceUnlockClaim1 As forceUnlockClaim) As <System.Xml.Serialization.XmlElementAttribute("forceUnlockClaimResponse", Namespace:="http://wstk.pip.crif.com/")> forceUnlockClaimResponse
            ' Sends forceUnlockClaim and waits. Any fault the server returns is raised to the
            ' caller as an exception rather than encoded in forceUnlockClaimResponse.
            Dim results() As Object = Me.Invoke("forceUnlockClaim", New Object() {forceUnlockClaim1})
            Return CType(results(0),forceUnlockClaimResponse)
        End Function
        
        Public Overloads Sub forceUnlockClaimAsync(ByVal forceUnlockClaim1 As forceUnlockClaim)
            Me.forceUnlockClaimAsync(forceUnlockClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues forceUnlockClaim without blocking. Its outcome is reported only through
        ''' forceUnlockClaimCompleted, so a caller that never subscribes never learns of success or
        ''' failure.
        ''' </summary>
        Public Overloads Sub forceUnlockClaimAsync(ByVal forceUnlockClaim1 As forceUnlockClaim, ByVal userState As Object)
            If (Me.forceUnlockClaimOperationCompleted Is Nothing) Then
                Me.forceUnlockClaimOperationCompleted = AddressOf Me.OnforceUnlockClaimOperationCompleted
            End If
            Me.InvokeAsync("forceUnlockClaim", New Object() {forceUnlockClaim1}, Me.forceUnlockClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Typed args are only created here, on completion, so a handler sees Error filled in when
        ''' the call failed.
        ''' </summary>
        Private Sub OnforceUnlockClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.forceUnlockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent forceUnlockClaimCompleted(Me, New forceUnlockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getAttachment(<System.Xml.Serialization.XmlElementAttribute("getAttachment", Namespace:="http://wstk.pip.crif.com/")> ByVal getAttachment1 As getAttachment) As <System.Xml.Serialization.XmlElementAttribute("getAttachmentResponse", Namespace:="http://wstk.pip.crif.com/")> getAttachmentResponse
            ' The getAttachment request is serialized and posted, and the thread waits for the
            ' reply element.
            Dim results() As Object = Me.Invoke("getAttachment", New Object() {getAttachment1})
            Return CType(results(0),getAttachmentResponse)
        End Function
        
        Public Overloads Sub getAttachmentAsync(ByVal getAttachment1 As getAttachment)
            Me.getAttachmentAsync(getAttachment1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Mirrors the other two-argument overloads: the delegate is cached in its field, then
        ''' InvokeAsync is started with the caller's state.
        ''' </summary>
        Public Overloads Sub getAttachmentAsync(ByVal getAttachment1 As getAttachment, ByVal userState As Object)
            If (Me.getAttachmentOperationCompleted Is Nothing) Then
                Me.getAttachmentOperationCompleted = AddressOf Me.OngetAttachmentOperationCompleted
            End If
            Me.InvokeAsync("getAttachment", New Object() {getAttachment1}, Me.getAttachmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getAttachmentCompleted with the base completion fields once a getAttachment call
        ''' ends.
        ''' </summary>
        Private Sub OngetAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.getAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getAttachmentCompleted(Me, New getAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getAttachmentsList(<System.Xml.Serialization.XmlElementAttribute("getAttachmentsList", Namespace:="http://wstk.pip.crif.com/")> ByVal getAttachmentsList1 As getAttachmentsList) As <System.Xml.Serialization.XmlElementAttribute("getAttachmentsListResponse", Namespace:="http://wstk.pip.crif.com/")> getAttachmentsListResponse
            ' getAttachmentsList follows the same blocking path: one request element out, one
            ' reply element back.
            Dim results() As Object = Me.Invoke("getAttachmentsList", New Object() {getAttachmentsList1})
            ' Slot 0 holds the deserialized getAttachmentsListResponse, cast back from Object
            ' before it is returned.
            Return CType(results(0),getAttachmentsListResponse)
        End Function
        
    End Class
    
End Namespace

' Wraps a set of remote SOAP operations so each one can be called either blocking or in the
' background. Each synchronous function sends its single request object through the inherited
' Invoke, with the request serialized as the bare body element named in its XmlElementAttribute,
' and casts the first returned object to the matching response type. Each pair of Async overloads
' leads into InvokeAsync, passing a completion delegate for that operation that is created once
' and kept in a field of this class. When a background call finishes, a private handler wraps the
' framework's InvokeCompletedEventArgs in an args type for that operation and raises the
' operation's Completed event. Results of background calls therefore reach callers only through
' those events, never as return values.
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
        ''' This overload passes Nothing as userState. A call started here carries no token that a
        ''' handler could use to tell it apart from other pending calls of the same operation, and
        ''' it cannot be targeted by the inherited CancelAsync(userState).
        ''' </summary>
        Public Overloads Sub acknowledgeRejectedClaimAsync(ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim)
            Me.acknowledgeRejectedClaimAsync(acknowledgeRejectedClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the request and returns at once; the response or fault arrives later only through
        ''' the acknowledgeRejectedClaimCompleted event. userState is handed back unchanged in the
        ''' event args, so callers running several acknowledgements at once can pass a distinct
        ''' object per call to match each completion to its request.
        ''' </summary>
        Public Overloads Sub acknowledgeRejectedClaimAsync(ByVal acknowledgeRejectedClaim1 As acknowledgeRejectedClaim, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and then reused,
            ' so every later call of this operation on the same client instance passes the same
            ' delegate object. For example, two back-to-back calls allocate it only during the
            ' first.
            If (Me.acknowledgeRejectedClaimOperationCompleted Is Nothing) Then
                Me.acknowledgeRejectedClaimOperationCompleted = AddressOf Me.OnacknowledgeRejectedClaimOperationCompleted
            End If
            ' The string must match the name of a method on this class that carries the SOAP
            ' attributes, because the inherited InvokeAsync finds the operation's serialization
            ' settings by that name. Renaming the method without changing the string breaks the
            ' call. The request goes in a one-element array because each operation takes exactly
            ' one body element.
            Me.InvokeAsync("acknowledgeRejectedClaim", New Object() {acknowledgeRejectedClaim1}, Me.acknowledgeRejectedClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the call started by InvokeAsync finishes, whether it succeeded, failed or was
        ''' cancelled. arg is the InvokeCompletedEventArgs built by the base class.
        ''' </summary>
        Private Sub OnacknowledgeRejectedClaimOperationCompleted(ByVal arg As Object)
            ' acknowledgeRejectedClaimCompletedEvent is the hidden delegate field Visual Basic
            ' creates for the acknowledgeRejectedClaimCompleted event. Testing it first skips the
            ' cast and the allocation when nobody has subscribed, in which case the outcome of the
            ' call, including any error, is dropped.
            If (Not (Me.acknowledgeRejectedClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on as they are. Subscribers
                ' should check Error and Cancelled first, since a failed or cancelled call yields
                ' no response object.
                RaiseEvent acknowledgeRejectedClaimCompleted(Me, New acknowledgeRejectedClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The empty action string sends the request with an empty SOAPAction header. Literal use
        ''' with Bare style makes the request object itself the single child of the SOAP body, named
        ''' by the XmlElementAttribute on the parameter. The reply is read from the body element
        ''' named on the return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeRejectedInterimSettlementPack(<System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedInterimSettlementPack", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeRejectedInterimSettlementPackResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeRejectedInterimSettlementPackResponse
            ' Blocks the calling thread for the whole round trip, up to the inherited Timeout. A
            ' SOAP fault from the server surfaces as a SoapException and a transport failure as a
            ' WebException, so no value is returned in those cases.
            Dim results() As Object = Me.Invoke("acknowledgeRejectedInterimSettlementPack", New Object() {acknowledgeRejectedInterimSettlementPack1})
            ' The base class returns one object per return value. With a bare response there is
            ' only the deserialized body element, so index 0 holds the whole reply. The explicit
            ' CType throws InvalidCastException if that object is of another type.
            Return CType(results(0),acknowledgeRejectedInterimSettlementPackResponse)
        End Function
        
        ''' <summary>
        ''' A caller writing acknowledgeRejectedInterimSettlementPackAsync(pack) ends up in the
        ''' overload below with userState set to Nothing.
        ''' </summary>
        Public Overloads Sub acknowledgeRejectedInterimSettlementPackAsync(ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack)
            Me.acknowledgeRejectedInterimSettlementPackAsync(acknowledgeRejectedInterimSettlementPack1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeRejectedInterimSettlementPackAsync(ByVal acknowledgeRejectedInterimSettlementPack1 As acknowledgeRejectedInterimSettlementPack, ByVal userState As Object)
            If (Me.acknowledgeRejectedInterimSettlementPackOperationCompleted Is Nothing) Then
                Me.acknowledgeRejectedInterimSettlementPackOperationCompleted = AddressOf Me.OnacknowledgeRejectedInterimSettlementPackOperationCompleted
            End If
            ' This call uses the same operation name as the synchronous function above, so both
            ' paths share that function's SOAP and XML attributes. Changing those attributes
            ' changes what this background call sends too.
            Me.InvokeAsync("acknowledgeRejectedInterimSettlementPack", New Object() {acknowledgeRejectedInterimSettlementPack1}, Me.acknowledgeRejectedInterimSettlementPackOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeRejectedInterimSettlementPackOperationCompleted(ByVal arg As Object)
            ' The event field is read here, at completion time, not when the call begins. A
            ' handler attached after the call started still receives the result, and one removed
            ' in the meantime does not.
            If (Not (Me.acknowledgeRejectedInterimSettlementPackCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' For a call started as acknowledgeRejectedInterimSettlementPackAsync(pack, 7),
                ' the args raised here carry UserState 7 plus either the reply in Results or the
                ' failure in Error.
                RaiseEvent acknowledgeRejectedInterimSettlementPackCompleted(Me, New acknowledgeRejectedInterimSettlementPackCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The element names given on the parameter and on the return value are what appear on the
        ''' wire. They must match what the service expects even if the .NET type names are changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFAgreed(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFAgreed", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFAgreedResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeStage2SPFAgreedResponse
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFAgreed", New Object() {acknowledgeStage2SPFAgreed1})
            Return CType(results(0),acknowledgeStage2SPFAgreedResponse)
        End Function
        
        Public Overloads Sub acknowledgeStage2SPFAgreedAsync(ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed)
            Me.acknowledgeStage2SPFAgreedAsync(acknowledgeStage2SPFAgreed1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeStage2SPFAgreedAsync(ByVal acknowledgeStage2SPFAgreed1 As acknowledgeStage2SPFAgreed, ByVal userState As Object)
            ' Each operation keeps its own delegate field and handler, so
            ' acknowledgeStage2SPFAgreed completions are never routed to another operation's
            ' event, even though every operation shares the one InvokeAsync.
            If (Me.acknowledgeStage2SPFAgreedOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFAgreedOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFAgreedOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeStage2SPFAgreed", New Object() {acknowledgeStage2SPFAgreed1}, Me.acknowledgeStage2SPFAgreedOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeStage2SPFAgreedOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeStage2SPFAgreedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent acknowledgeStage2SPFAgreedCompleted(Me, New acknowledgeStage2SPFAgreedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return value's XmlElementAttribute makes the serializer expect
        ''' acknowledgeStage2SPFConfirmationResponse as the reply's body element. A reply with a
        ''' different root element cannot be read into this type, and the call fails.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFConfirmation(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFConfirmation", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFConfirmationResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeStage2SPFConfirmationResponse
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFConfirmation", New Object() {acknowledgeStage2SPFConfirmation1})
            Return CType(results(0),acknowledgeStage2SPFConfirmationResponse)
        End Function
        
        Public Overloads Sub acknowledgeStage2SPFConfirmationAsync(ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation)
            Me.acknowledgeStage2SPFConfirmationAsync(acknowledgeStage2SPFConfirmation1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Calls may overlap: a second confirmation can start before the first completes, and each
        ''' completion raises the event once, with its own userState. Passing the same non-Nothing
        ''' userState to two pending calls makes the base class reject the second with an exception.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFConfirmationAsync(ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFConfirmationOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFConfirmationOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFConfirmationOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeStage2SPFConfirmation", New Object() {acknowledgeStage2SPFConfirmation1}, Me.acknowledgeStage2SPFConfirmationOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeStage2SPFConfirmationOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeStage2SPFConfirmationCompletedEvent) Is Nothing) Then
                ' The cast holds because this handler is passed only to InvokeAsync above. Wiring
                ' it to a source that supplies another argument type would fail with
                ' InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent acknowledgeStage2SPFConfirmationCompleted(Me, New acknowledgeStage2SPFConfirmationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFDecisionTimeout", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFDecisionTimeoutResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeStage2SPFDecisionTimeoutResponse
            ' Trace: acknowledgeStage2SPFDecisionTimeout(req) serializes req as the
            ' acknowledgeStage2SPFDecisionTimeout body element and posts it to the client's Url.
            ' The deserialized reply comes back as a one-element array whose only entry is cast on
            ' the next line.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFDecisionTimeout", New Object() {acknowledgeStage2SPFDecisionTimeout1})
            Return CType(results(0),acknowledgeStage2SPFDecisionTimeoutResponse)
        End Function
        
        Public Overloads Sub acknowledgeStage2SPFDecisionTimeoutAsync(ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout)
            Me.acknowledgeStage2SPFDecisionTimeoutAsync(acknowledgeStage2SPFDecisionTimeout1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeStage2SPFDecisionTimeoutAsync(ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout, ByVal userState As Object)
            ' This is a plain Nothing check with no lock. Two threads starting this operation at
            ' once on one instance may each create a delegate, and either one may end up stored.
            ' Both point at the same handler, so completion behaves the same either way.
            If (Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFDecisionTimeoutOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeStage2SPFDecisionTimeout", New Object() {acknowledgeStage2SPFDecisionTimeout1}, Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeStage2SPFDecisionTimeoutOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeStage2SPFDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Subscribers run inside this method, so an exception thrown by one of them
                ' escapes from the completion callback, not from the code that started the call.
                RaiseEvent acknowledgeStage2SPFDecisionTimeoutCompleted(Me, New acknowledgeStage2SPFDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFNotAgreed(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFNotAgreed", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFNotAgreedResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeStage2SPFNotAgreedResponse
            ' The request is not checked here. Whatever acknowledgeStage2SPFNotAgreed1 holds is
            ' passed straight to Invoke, and any rejection comes from the serializer or the
            ' server.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFNotAgreed", New Object() {acknowledgeStage2SPFNotAgreed1})
            Return CType(results(0),acknowledgeStage2SPFNotAgreedResponse)
        End Function
        
        Public Overloads Sub acknowledgeStage2SPFNotAgreedAsync(ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed)
            Me.acknowledgeStage2SPFNotAgreedAsync(acknowledgeStage2SPFNotAgreed1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeStage2SPFNotAgreedAsync(ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed, ByVal userState As Object)
            ' The field is filled before the InvokeAsync call below reads it. On the first call
            ' this is what gives InvokeAsync a completion delegate instead of Nothing.
            If (Me.acknowledgeStage2SPFNotAgreedOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFNotAgreedOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFNotAgreedOperationCompleted
            End If
            Me.InvokeAsync("acknowledgeStage2SPFNotAgreed", New Object() {acknowledgeStage2SPFNotAgreed1}, Me.acknowledgeStage2SPFNotAgreedOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeStage2SPFNotAgreedOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeStage2SPFNotAgreedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent acknowledgeStage2SPFNotAgreedCompleted(Me, New acknowledgeStage2SPFNotAgreedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is a single document element with no extra SOAP headers or parameters.
        ''' Endpoint and credentials come only from properties inherited from the base client, which
        ''' must be set before the call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFRepudiation(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFRepudiation", Namespace:="http://wstk.elpl.crif.com/")> ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFRepudiationResponse", Namespace:="http://wstk.elpl.crif.com/")> acknowledgeStage2SPFRepudiationResponse
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFRepudiation", New Object() {acknowledgeStage2SPFRepudiation1})
            Return CType(results(0),acknowledgeStage2SPFRepudiationResponse)
        End Function
        
        Public Overloads Sub acknowledgeStage2SPFRepudiationAsync(ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation)
            Me.acknowledgeStage2SPFRepudiationAsync(acknowledgeStage2SPFRepudiation1, Nothing)
        End Sub
        
        Public Overloads Sub acknowledgeStage2SPFRepudiationAsync(ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFRepudiationOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFRepudiationOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFRepudiationOperationCompleted
            End If
            ' The userState given here is the only per-call value that comes back to
            ' acknowledgeStage2SPFRepudiationCompleted besides the reply or error. Any caller
            ' context needed at completion has to travel in it.
            Me.InvokeAsync("acknowledgeStage2SPFRepudiation", New Object() {acknowledgeStage2SPFRepudiation1}, Me.acknowledgeStage2SPFRepudiationOperationCompleted, userState)
        End Sub
        
        Private Sub OnacknowledgeStage2SPFRepudiationOperationCompleted(ByVal arg As Object)
            If (Not (Me.acknowledgeStage2SPFRepudiationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent acknowledgeStage2SPFRepudiationCompleted(Me, New acknowledgeStage2SPFRepudiationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addAttachment(<System.Xml.Serialization.XmlElementAttribute("addAttachment", Namespace:="http://wstk.elpl.crif.com/")> ByVal addAttachment1 As addAttachment) As <System.Xml.Serialization.XmlElementAttribute("addAttachmentResponse", Namespace:="http://wstk.elpl.crif.com/")> addAttachmentResponse
            ' The whole request is built and sent in one Invoke call. Nothing here splits or
            ' streams it, so the entire addAttachment object is serialized into a single SOAP
            ' message.
            Dim results() As Object = Me.Invoke("addAttachment", New Object() {addAttachment1})
            Return CType(results(0),addAttachmentResponse)
        End Function
        
        Public Overloads Sub addAttachmentAsync(ByVal addAttachment1 As addAttachment)
            Me.addAttachmentAsync(addAttachment1, Nothing)
        End Sub
        
        Public Overloads Sub addAttachmentAsync(ByVal addAttachment1 As addAttachment, ByVal userState As Object)
            If (Me.addAttachmentOperationCompleted Is Nothing) Then
                Me.addAttachmentOperationCompleted = AddressOf Me.OnaddAttachmentOperationCompleted
            End If
            ' For addAttachmentAsync(a, "x") the handler below raises addAttachmentCompleted with
            ' UserState "x". For addAttachmentAsync(a), UserState is Nothing.
            Me.InvokeAsync("addAttachment", New Object() {addAttachment1}, Me.addAttachmentOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddAttachmentOperationCompleted(ByVal arg As Object)
            If (Not (Me.addAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addAttachmentCompleted(Me, New addAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addCPPFRequest(<System.Xml.Serialization.XmlElementAttribute("addCPPFRequest", Namespace:="http://wstk.elpl.crif.com/")> ByVal addCPPFRequest1 As addCPPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addCPPFRequestResponse", Namespace:="http://wstk.elpl.crif.com/")> addCPPFRequestResponse
            ' A background addCPPFRequest and this blocking form send the same request element.
            ' The only difference is whether the reply is returned here or delivered later through
            ' addCPPFRequestCompleted.
            Dim results() As Object = Me.Invoke("addCPPFRequest", New Object() {addCPPFRequest1})
            Return CType(results(0),addCPPFRequestResponse)
        End Function
        
        Public Overloads Sub addCPPFRequestAsync(ByVal addCPPFRequest1 As addCPPFRequest)
            Me.addCPPFRequestAsync(addCPPFRequest1, Nothing)
        End Sub
        
        Public Overloads Sub addCPPFRequestAsync(ByVal addCPPFRequest1 As addCPPFRequest, ByVal userState As Object)
            If (Me.addCPPFRequestOperationCompleted Is Nothing) Then
                Me.addCPPFRequestOperationCompleted = AddressOf Me.OnaddCPPFRequestOperationCompleted
            End If
            Me.InvokeAsync("addCPPFRequest", New Object() {addCPPFRequest1}, Me.addCPPFRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddCPPFRequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.addCPPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addCPPFRequestCompleted(Me, New addCPPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request type of this operation is itself named addCPPFResponse, so the reply type
        ''' gets the doubled name addCPPFResponseResponse. These are two distinct types despite the
        ''' similar names, and the cast below must use the doubled one.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addCPPFResponse(<System.Xml.Serialization.XmlElementAttribute("addCPPFResponse", Namespace:="http://wstk.elpl.crif.com/")> ByVal addCPPFResponse1 As addCPPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addCPPFResponseResponse", Namespace:="http://wstk.elpl.crif.com/")> addCPPFResponseResponse
            Dim results() As Object = Me.Invoke("addCPPFResponse", New Object() {addCPPFResponse1})
            Return CType(results(0),addCPPFResponseResponse)
        End Function
        
        Public Overloads Sub addCPPFResponseAsync(ByVal addCPPFResponse1 As addCPPFResponse)
            Me.addCPPFResponseAsync(addCPPFResponse1, Nothing)
        End Sub
        
        Public Overloads Sub addCPPFResponseAsync(ByVal addCPPFResponse1 As addCPPFResponse, ByVal userState As Object)
            If (Me.addCPPFResponseOperationCompleted Is Nothing) Then
                Me.addCPPFResponseOperationCompleted = AddressOf Me.OnaddCPPFResponseOperationCompleted
            End If
            Me.InvokeAsync("addCPPFResponse", New Object() {addCPPFResponse1}, Me.addCPPFResponseOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddCPPFResponseOperationCompleted(ByVal arg As Object)
            If (Not (Me.addCPPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args raised here hold Results as an object array. The response for
                ' this operation sits in its first entry, as in the synchronous addCPPFResponse.
                RaiseEvent addCPPFResponseCompleted(Me, New addCPPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addClaim(<System.Xml.Serialization.XmlElementAttribute("addClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal addClaim1 As addClaim) As <System.Xml.Serialization.XmlElementAttribute("addClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> addClaimResponse
            Dim results() As Object = Me.Invoke("addClaim", New Object() {addClaim1})
            Return CType(results(0),addClaimResponse)
        End Function
        
        Public Overloads Sub addClaimAsync(ByVal addClaim1 As addClaim)
            Me.addClaimAsync(addClaim1, Nothing)
        End Sub
        
        Public Overloads Sub addClaimAsync(ByVal addClaim1 As addClaim, ByVal userState As Object)
            ' Trace: the first addClaimAsync(c) finds addClaimOperationCompleted empty, stores the
            ' delegate and starts call A. A later addClaimAsync(c2, s) skips the assignment and
            ' starts call B with the same delegate. Each finishing call then raises
            ' addClaimCompleted once: B with UserState s, A with Nothing.
            If (Me.addClaimOperationCompleted Is Nothing) Then
                Me.addClaimOperationCompleted = AddressOf Me.OnaddClaimOperationCompleted
            End If
            Me.InvokeAsync("addClaim", New Object() {addClaim1}, Me.addClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.addClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addClaimCompleted(Me, New addClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addInterimSPFRequest(<System.Xml.Serialization.XmlElementAttribute("addInterimSPFRequest", Namespace:="http://wstk.elpl.crif.com/")> ByVal addInterimSPFRequest1 As addInterimSPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addInterimSPFRequestResponse", Namespace:="http://wstk.elpl.crif.com/")> addInterimSPFRequestResponse
            ' Each call runs on its own; this class keeps no state between calls besides the
            ' cached completion delegates. Two addInterimSPFRequest calls in a row are two
            ' independent round trips.
            Dim results() As Object = Me.Invoke("addInterimSPFRequest", New Object() {addInterimSPFRequest1})
            Return CType(results(0),addInterimSPFRequestResponse)
        End Function
        
        Public Overloads Sub addInterimSPFRequestAsync(ByVal addInterimSPFRequest1 As addInterimSPFRequest)
            Me.addInterimSPFRequestAsync(addInterimSPFRequest1, Nothing)
        End Sub
        
        Public Overloads Sub addInterimSPFRequestAsync(ByVal addInterimSPFRequest1 As addInterimSPFRequest, ByVal userState As Object)
            If (Me.addInterimSPFRequestOperationCompleted Is Nothing) Then
                Me.addInterimSPFRequestOperationCompleted = AddressOf Me.OnaddInterimSPFRequestOperationCompleted
            End If
            Me.InvokeAsync("addInterimSPFRequest", New Object() {addInterimSPFRequest1}, Me.addInterimSPFRequestOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddInterimSPFRequestOperationCompleted(ByVal arg As Object)
            If (Not (Me.addInterimSPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addInterimSPFRequestCompleted(Me, New addInterimSPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' As with addCPPFResponse, the request type here ends in Response and the reply type
        ''' doubles it to addInterimSPFResponseResponse, which is the type the cast below expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addInterimSPFResponse(<System.Xml.Serialization.XmlElementAttribute("addInterimSPFResponse", Namespace:="http://wstk.elpl.crif.com/")> ByVal addInterimSPFResponse1 As addInterimSPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addInterimSPFResponseResponse", Namespace:="http://wstk.elpl.crif.com/")> addInterimSPFResponseResponse
            Dim results() As Object = Me.Invoke("addInterimSPFResponse", New Object() {addInterimSPFResponse1})
            Return CType(results(0),addInterimSPFResponseResponse)
        End Function
        
        Public Overloads Sub addInterimSPFResponseAsync(ByVal addInterimSPFResponse1 As addInterimSPFResponse)
            Me.addInterimSPFResponseAsync(addInterimSPFResponse1, Nothing)
        End Sub
        
        Public Overloads Sub addInterimSPFResponseAsync(ByVal addInterimSPFResponse1 As addInterimSPFResponse, ByVal userState As Object)
            If (Me.addInterimSPFResponseOperationCompleted Is Nothing) Then
                Me.addInterimSPFResponseOperationCompleted = AddressOf Me.OnaddInterimSPFResponseOperationCompleted
            End If
            Me.InvokeAsync("addInterimSPFResponse", New Object() {addInterimSPFResponse1}, Me.addInterimSPFResponseOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddInterimSPFResponseOperationCompleted(ByVal arg As Object)
            If (Not (Me.addInterimSPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Only operation-specific args leave this handler. Subscribers to
                ' addInterimSPFResponseCompleted never see the raw InvokeCompletedEventArgs, only
                ' its four values copied into the typed args.
                RaiseEvent addInterimSPFResponseCompleted(Me, New addInterimSPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFCounterOfferByCM(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCM", Namespace:="http://wstk.elpl.crif.com/")> ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCMResponse", Namespace:="http://wstk.elpl.crif.com/")> addStage2SPFCounterOfferByCMResponse
            ' The CM suffix is part of both the wire element name and the method name. The string
            ' passed to Invoke must keep it exactly, or the lookup of the SOAP settings by name
            ' fails.
            Dim results() As Object = Me.Invoke("addStage2SPFCounterOfferByCM", New Object() {addStage2SPFCounterOfferByCM1})
            Return CType(results(0),addStage2SPFCounterOfferByCMResponse)
        End Function
        
        Public Overloads Sub addStage2SPFCounterOfferByCMAsync(ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM)
            Me.addStage2SPFCounterOfferByCMAsync(addStage2SPFCounterOfferByCM1, Nothing)
        End Sub
        
        Public Overloads Sub addStage2SPFCounterOfferByCMAsync(ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM, ByVal userState As Object)
            ' The delegate stored here points at OnaddStage2SPFCounterOfferByCMOperationCompleted,
            ' which receives the completion for every background call of this operation on the
            ' instance.
            If (Me.addStage2SPFCounterOfferByCMOperationCompleted Is Nothing) Then
                Me.addStage2SPFCounterOfferByCMOperationCompleted = AddressOf Me.OnaddStage2SPFCounterOfferByCMOperationCompleted
            End If
            ' The field is checked and filled just above, before InvokeAsync reads it, so these
            ' two steps must stay in this order. Reversing them would pass Nothing as the callback
            ' on the first call, and that call's completion would reach no handler.
            Me.InvokeAsync("addStage2SPFCounterOfferByCM", New Object() {addStage2SPFCounterOfferByCM1}, Me.addStage2SPFCounterOfferByCMOperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

' Exposes a set of SOAP operations on the PIPService client proxy, each in a blocking form and an
' event-based form. A blocking call passes its single request object to the inherited Invoke.
' Invoke serializes that object as the bare message body and returns the deserialized response as
' element zero of an object array. An event-based call goes through InvokeAsync with a completion
' delegate held in a per-operation field, created on first use. That delegate unpacks the
' framework's completion data into the operation's own Completed event args and raises the
' matching event.
Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Forwards with a Nothing user state. The completion event's UserState is then Nothing, so
        ''' handlers cannot use it to tell this call apart from other stateless calls.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFConfirmationAsync(ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation)
            Me.acknowledgeStage2SPFConfirmationAsync(acknowledgeStage2SPFConfirmation1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created once and cached in a field, so later calls reuse it.
        ''' It must be assigned before InvokeAsync runs, because the framework calls it when the
        ''' request finishes.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFConfirmationAsync(ByVal acknowledgeStage2SPFConfirmation1 As acknowledgeStage2SPFConfirmation, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFConfirmationOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFConfirmationOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFConfirmationOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply or a failure arrives, the framework
            ' posts the callback through the synchronization context that was current here, so a
            ' call started on a UI thread raises its event on that thread.
            Me.InvokeAsync("acknowledgeStage2SPFConfirmation", New Object() {acknowledgeStage2SPFConfirmation1}, Me.acknowledgeStage2SPFConfirmationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs as the completion callback. arg is the framework's InvokeCompletedEventArgs, which
        ''' carries the results array, any exception, the cancel flag and the caller's user state.
        ''' </summary>
        Private Sub OnacknowledgeStage2SPFConfirmationOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing while no handler is attached. In that case the
            ' cast and the new event args are skipped and the reply is dropped.
            If (Not (Me.acknowledgeStage2SPFConfirmationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Nothing is thrown here. A transport or SOAP fault reaches handlers through the
                ' Error argument, and Cancelled is set when CancelAsync was called with the same
                ' user state.
                RaiseEvent acknowledgeStage2SPFConfirmationCompleted(Me, New acknowledgeStage2SPFConfirmationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses document/literal style with bare parameters, so the request object itself becomes
        ''' the single body element named in the XmlElementAttribute, with no wrapper element. The
        ''' empty string sends an empty SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFDecisionTimeout(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFDecisionTimeout", Namespace:="http://wstk.pip.crif.com/")> ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFDecisionTimeoutResponse", Namespace:="http://wstk.pip.crif.com/")> acknowledgeStage2SPFDecisionTimeoutResponse
            ' Invoke blocks until the reply arrives. It raises a SOAP fault as a SoapException and
            ' a transport failure as a WebException, so the cast below runs only on success.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFDecisionTimeout", New Object() {acknowledgeStage2SPFDecisionTimeout1})
            ' Index zero of the results array is the single return value, deserialized from the
            ' response element and cast to the declared response type.
            Return CType(results(0),acknowledgeStage2SPFDecisionTimeoutResponse)
        End Function
        
        ''' <summary>
        ''' Shorthand for the two-argument overload with no user state; the Completed event will
        ''' report UserState as Nothing.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFDecisionTimeoutAsync(ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout)
            Me.acknowledgeStage2SPFDecisionTimeoutAsync(acknowledgeStage2SPFDecisionTimeout1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The lazy assignment means only the first async call of this operation allocates the
        ''' delegate; every later call shares it.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFDecisionTimeoutAsync(ByVal acknowledgeStage2SPFDecisionTimeout1 As acknowledgeStage2SPFDecisionTimeout, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFDecisionTimeoutOperationCompleted
            End If
            ' The operation name string passed to InvokeAsync must stay equal to the blocking
            ' method's name. The framework uses that name to find the method's SOAP and XML
            ' attributes, and a mismatch breaks serialization.
            Me.InvokeAsync("acknowledgeStage2SPFDecisionTimeout", New Object() {acknowledgeStage2SPFDecisionTimeout1}, Me.acknowledgeStage2SPFDecisionTimeoutOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the framework's generic completion data into the operation-specific event args
        ''' that subscribers expect.
        ''' </summary>
        Private Sub OnacknowledgeStage2SPFDecisionTimeoutOperationCompleted(ByVal arg As Object)
            ' Skips all work when no subscriber is listening, so firing and forgetting this
            ' operation is cheap.
            If (Not (Me.acknowledgeStage2SPFDecisionTimeoutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed whole to the event args. Handlers should check Error and
                ' Cancelled before reading the response from it.
                RaiseEvent acknowledgeStage2SPFDecisionTimeoutCompleted(Me, New acknowledgeStage2SPFDecisionTimeoutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request travels as one literal XML element in the service namespace, and the
        ''' response is read back from the element named in the return attribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFNotAgreed(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFNotAgreed", Namespace:="http://wstk.pip.crif.com/")> ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFNotAgreedResponse", Namespace:="http://wstk.pip.crif.com/")> acknowledgeStage2SPFNotAgreedResponse
            ' The call runs on the current thread and waits for the whole round trip, including
            ' any timeout configured on the proxy.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFNotAgreed", New Object() {acknowledgeStage2SPFNotAgreed1})
            ' If the reply element does not deserialize to this type, the cast fails with an
            ' InvalidCastException instead of returning Nothing.
            Return CType(results(0),acknowledgeStage2SPFNotAgreedResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, so the request cannot be singled out for cancellation
        ''' by a user state of its own.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFNotAgreedAsync(ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed)
            Me.acknowledgeStage2SPFNotAgreedAsync(acknowledgeStage2SPFNotAgreed1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is created on first use and stored, so the field is never
        ''' Nothing after this block runs.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFNotAgreedAsync(ByVal acknowledgeStage2SPFNotAgreed1 As acknowledgeStage2SPFNotAgreed, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFNotAgreedOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFNotAgreedOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFNotAgreedOperationCompleted
            End If
            ' The request is wrapped in a one-element array because the bare parameter style sends
            ' exactly one body part.
            Me.InvokeAsync("acknowledgeStage2SPFNotAgreed", New Object() {acknowledgeStage2SPFNotAgreed1}, Me.acknowledgeStage2SPFNotAgreedOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called by the framework once per InvokeAsync, whether the call succeeded, failed or was
        ''' cancelled.
        ''' </summary>
        Private Sub OnacknowledgeStage2SPFNotAgreedOperationCompleted(ByVal arg As Object)
            ' With no attached handler, the completed call ends silently and any error it carried
            ' goes unseen.
            If (Not (Me.acknowledgeStage2SPFNotAgreedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The user state given to the async call comes back unchanged in the event args,
                ' which lets a handler match the reply to its request.
                RaiseEvent acknowledgeStage2SPFNotAgreedCompleted(Me, New acknowledgeStage2SPFNotAgreedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return attribute gives the element name the response must carry for the
        ''' XmlSerializer to map it onto the response type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function acknowledgeStage2SPFRepudiation(<System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFRepudiation", Namespace:="http://wstk.pip.crif.com/")> ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation) As <System.Xml.Serialization.XmlElementAttribute("acknowledgeStage2SPFRepudiationResponse", Namespace:="http://wstk.pip.crif.com/")> acknowledgeStage2SPFRepudiationResponse
            ' Any exception from Invoke propagates to the caller of this method unchanged.
            Dim results() As Object = Me.Invoke("acknowledgeStage2SPFRepudiation", New Object() {acknowledgeStage2SPFRepudiation1})
            ' Returns the single deserialized response object from the first slot of the results
            ' array.
            Return CType(results(0),acknowledgeStage2SPFRepudiationResponse)
        End Function
        
        ''' <summary>
        ''' Delegates to the overload below; behaviour differs only in the Nothing user state.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFRepudiationAsync(ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation)
            Me.acknowledgeStage2SPFRepudiationAsync(acknowledgeStage2SPFRepudiation1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Because the field is checked for Nothing first, replacing the delegate field elsewhere
        ''' would redirect completion for every later call of this operation.
        ''' </summary>
        Public Overloads Sub acknowledgeStage2SPFRepudiationAsync(ByVal acknowledgeStage2SPFRepudiation1 As acknowledgeStage2SPFRepudiation, ByVal userState As Object)
            If (Me.acknowledgeStage2SPFRepudiationOperationCompleted Is Nothing) Then
                Me.acknowledgeStage2SPFRepudiationOperationCompleted = AddressOf Me.OnacknowledgeStage2SPFRepudiationOperationCompleted
            End If
            ' Returns as soon as the request is queued; the result arrives only through the
            ' repudiation Completed event.
            Me.InvokeAsync("acknowledgeStage2SPFRepudiation", New Object() {acknowledgeStage2SPFRepudiation1}, Me.acknowledgeStage2SPFRepudiationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The callback's single Object parameter matches the framework's SendOrPostCallback
        ''' signature, which is why arg has to be cast.
        ''' </summary>
        Private Sub OnacknowledgeStage2SPFRepudiationOperationCompleted(ByVal arg As Object)
            ' This test keeps the event args from being built for a call nobody observes.
            If (Not (Me.acknowledgeStage2SPFRepudiationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are copied across, so handlers see the same error and
                ' cancellation state the framework recorded.
                RaiseEvent acknowledgeStage2SPFRepudiationCompleted(Me, New acknowledgeStage2SPFRepudiationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The attachment request is serialized as a bare literal element. Whatever fields its type
        ''' exposes to the XmlSerializer form the body sent to the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addAttachment(<System.Xml.Serialization.XmlElementAttribute("addAttachment", Namespace:="http://wstk.pip.crif.com/")> ByVal addAttachment1 As addAttachment) As <System.Xml.Serialization.XmlElementAttribute("addAttachmentResponse", Namespace:="http://wstk.pip.crif.com/")> addAttachmentResponse
            ' A large attachment payload is sent in full before this call returns, so the proxy
            ' timeout must allow for upload time.
            Dim results() As Object = Me.Invoke("addAttachment", New Object() {addAttachment1})
            ' The cast assumes Invoke produced exactly one result, which the bare style with a
            ' single return element guarantees.
            Return CType(results(0),addAttachmentResponse)
        End Function
        
        ''' <summary>
        ''' One-argument form; equivalent to calling the overload below with Nothing.
        ''' </summary>
        Public Overloads Sub addAttachmentAsync(ByVal addAttachment1 As addAttachment)
            Me.addAttachmentAsync(addAttachment1, Nothing)
        End Sub
        
        ''' <summary>
        ''' A single delegate field serves every concurrent addAttachment call on this proxy. Calls
        ''' are told apart only by their user state.
        ''' </summary>
        Public Overloads Sub addAttachmentAsync(ByVal addAttachment1 As addAttachment, ByVal userState As Object)
            If (Me.addAttachmentOperationCompleted Is Nothing) Then
                Me.addAttachmentOperationCompleted = AddressOf Me.OnaddAttachmentOperationCompleted
            End If
            ' InvokeAsync sends the request off the calling thread and ties completion to the
            ' delegate stored just above.
            Me.InvokeAsync("addAttachment", New Object() {addAttachment1}, Me.addAttachmentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the framework completion for addAttachment into the strongly typed event.
        ''' </summary>
        Private Sub OnaddAttachmentOperationCompleted(ByVal arg As Object)
            ' Reads the compiler-backed event field directly to find whether any handler is
            ' attached.
            If (Not (Me.addAttachmentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers run on the context captured when the async call started, so long work
                ' in them can block a UI thread.
                RaiseEvent addAttachmentCompleted(Me, New addAttachmentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal mapping with the request itself as the body; the element name and
        ''' namespace come from the parameter's XmlElementAttribute.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addCPPFRequest(<System.Xml.Serialization.XmlElementAttribute("addCPPFRequest", Namespace:="http://wstk.pip.crif.com/")> ByVal addCPPFRequest1 As addCPPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addCPPFRequestResponse", Namespace:="http://wstk.pip.crif.com/")> addCPPFRequestResponse
            ' Invoke serializes the request, posts it to the proxy's Url and waits for the reply.
            Dim results() As Object = Me.Invoke("addCPPFRequest", New Object() {addCPPFRequest1})
            ' Response deserialization happens inside Invoke, so by this line the object is fully
            ' built.
            Return CType(results(0),addCPPFRequestResponse)
        End Function
        
        ''' <summary>
        ''' Async convenience form with no user state to correlate the reply.
        ''' </summary>
        Public Overloads Sub addCPPFRequestAsync(ByVal addCPPFRequest1 As addCPPFRequest)
            Me.addCPPFRequestAsync(addCPPFRequest1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is shared state for this operation and is created only on the first
        ''' async call.
        ''' </summary>
        Public Overloads Sub addCPPFRequestAsync(ByVal addCPPFRequest1 As addCPPFRequest, ByVal userState As Object)
            If (Me.addCPPFRequestOperationCompleted Is Nothing) Then
                Me.addCPPFRequestOperationCompleted = AddressOf Me.OnaddCPPFRequestOperationCompleted
            End If
            ' Completion is reported through the addCPPFRequest Completed event, never through a
            ' return value.
            Me.InvokeAsync("addCPPFRequest", New Object() {addCPPFRequest1}, Me.addCPPFRequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion arguments for this operation and forwards them to
        ''' subscribers.
        ''' </summary>
        Private Sub OnaddCPPFRequestOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the completion is ignored.
            If (Not (Me.addCPPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args keep the raw results array; the typed response is taken from
                ' element zero of it.
                RaiseEvent addCPPFRequestCompleted(Me, New addCPPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request element and the response element are both named by XmlElementAttribute, with
        ''' Response appended to the response name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addCPPFResponse(<System.Xml.Serialization.XmlElementAttribute("addCPPFResponse", Namespace:="http://wstk.pip.crif.com/")> ByVal addCPPFResponse1 As addCPPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addCPPFResponseResponse", Namespace:="http://wstk.pip.crif.com/")> addCPPFResponseResponse
            ' Blocks until the service replies, throws on fault, and returns the deserialized
            ' body.
            Dim results() As Object = Me.Invoke("addCPPFResponse", New Object() {addCPPFResponse1})
            ' Casts the first and only result to the declared response type.
            Return CType(results(0),addCPPFResponseResponse)
        End Function
        
        ''' <summary>
        ''' Overload that supplies Nothing as user state.
        ''' </summary>
        Public Overloads Sub addCPPFResponseAsync(ByVal addCPPFResponse1 As addCPPFResponse)
            Me.addCPPFResponseAsync(addCPPFResponse1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the shared completion delegate on first use, then starts the call.
        ''' </summary>
        Public Overloads Sub addCPPFResponseAsync(ByVal addCPPFResponse1 As addCPPFResponse, ByVal userState As Object)
            If (Me.addCPPFResponseOperationCompleted Is Nothing) Then
                Me.addCPPFResponseOperationCompleted = AddressOf Me.OnaddCPPFResponseOperationCompleted
            End If
            ' The call is tracked by the framework under the given user state until its callback
            ' runs.
            Me.InvokeAsync("addCPPFResponse", New Object() {addCPPFResponse1}, Me.addCPPFResponseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion callback; arg is always the framework's InvokeCompletedEventArgs for this
        ''' proxy.
        ''' </summary>
        Private Sub OnaddCPPFResponseOperationCompleted(ByVal arg As Object)
            ' Handlers are checked first, so unobserved completions cost only this test.
            If (Not (Me.addCPPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event on the captured synchronization context with sender set
                ' to this proxy.
                RaiseEvent addCPPFResponseCompleted(Me, New addCPPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The claim request goes out as a single literal body element, and the reply is mapped
        ''' back by the return element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addClaim(<System.Xml.Serialization.XmlElementAttribute("addClaim", Namespace:="http://wstk.pip.crif.com/")> ByVal addClaim1 As addClaim) As <System.Xml.Serialization.XmlElementAttribute("addClaimResponse", Namespace:="http://wstk.pip.crif.com/")> addClaimResponse
            ' The string passed to Invoke must equal this method's name, because the framework
            ' resolves its SOAP metadata by that name.
            Dim results() As Object = Me.Invoke("addClaim", New Object() {addClaim1})
            ' A missing or mismatched response element shows up here as a failed cast or as an
            ' exception from Invoke.
            Return CType(results(0),addClaimResponse)
        End Function
        
        ''' <summary>
        ''' For example, addClaimAsync(req) becomes addClaimAsync(req, Nothing), then
        ''' InvokeAsync("addClaim", {req}, callback, Nothing). On success the handler sees Error as
        ''' Nothing, Cancelled as False, UserState as Nothing and the response in Results(0).
        ''' </summary>
        Public Overloads Sub addClaimAsync(ByVal addClaim1 As addClaim)
            Me.addClaimAsync(addClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creating the delegate lazily keeps an unused operation from allocating anything.
        ''' </summary>
        Public Overloads Sub addClaimAsync(ByVal addClaim1 As addClaim, ByVal userState As Object)
            If (Me.addClaimOperationCompleted Is Nothing) Then
                Me.addClaimOperationCompleted = AddressOf Me.OnaddClaimOperationCompleted
            End If
            ' After this returns, the request is in flight; cancelling it needs the same user
            ' state given here.
            Me.InvokeAsync("addClaim", New Object() {addClaim1}, Me.addClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridges the framework's completion notification to the addClaim Completed event.
        ''' </summary>
        Private Sub OnaddClaimOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result, and any exception in it, is dropped.
            If (Not (Me.addClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are carried through unchanged so that handlers can tell
                ' failure from success.
                RaiseEvent addClaimCompleted(Me, New addClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Uses the same bare literal mapping as the other operations; only the element names and
        ''' types differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addInterimSPFRequest(<System.Xml.Serialization.XmlElementAttribute("addInterimSPFRequest", Namespace:="http://wstk.pip.crif.com/")> ByVal addInterimSPFRequest1 As addInterimSPFRequest) As <System.Xml.Serialization.XmlElementAttribute("addInterimSPFRequestResponse", Namespace:="http://wstk.pip.crif.com/")> addInterimSPFRequestResponse
            ' Waits for the full round trip on the calling thread.
            Dim results() As Object = Me.Invoke("addInterimSPFRequest", New Object() {addInterimSPFRequest1})
            ' Returns the response object deserialized from the single body element.
            Return CType(results(0),addInterimSPFRequestResponse)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state attached.
        ''' </summary>
        Public Overloads Sub addInterimSPFRequestAsync(ByVal addInterimSPFRequest1 As addInterimSPFRequest)
            Me.addInterimSPFRequestAsync(addInterimSPFRequest1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field for this operation is set once and then reused by every async call of
        ''' it.
        ''' </summary>
        Public Overloads Sub addInterimSPFRequestAsync(ByVal addInterimSPFRequest1 As addInterimSPFRequest, ByVal userState As Object)
            If (Me.addInterimSPFRequestOperationCompleted Is Nothing) Then
                Me.addInterimSPFRequestOperationCompleted = AddressOf Me.OnaddInterimSPFRequestOperationCompleted
            End If
            ' The one-element array holds the bare body part sent for this operation.
            Me.InvokeAsync("addInterimSPFRequest", New Object() {addInterimSPFRequest1}, Me.addInterimSPFRequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Framework callback for this operation; it runs on the context captured at the call.
        ''' </summary>
        Private Sub OnaddInterimSPFRequestOperationCompleted(ByVal arg As Object)
            ' This test keeps the callback from building event args when nobody will read them.
            If (Not (Me.addInterimSPFRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the results array, any error, the cancel flag and the original
                ' user state.
                RaiseEvent addInterimSPFRequestCompleted(Me, New addInterimSPFRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The parameter and return attributes fix the XML element names that both sides must agree
        ''' on for serialization to succeed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addInterimSPFResponse(<System.Xml.Serialization.XmlElementAttribute("addInterimSPFResponse", Namespace:="http://wstk.pip.crif.com/")> ByVal addInterimSPFResponse1 As addInterimSPFResponse) As <System.Xml.Serialization.XmlElementAttribute("addInterimSPFResponseResponse", Namespace:="http://wstk.pip.crif.com/")> addInterimSPFResponseResponse
            ' SOAP faults returned by the service surface here as exceptions rather than as a
            ' response object.
            Dim results() As Object = Me.Invoke("addInterimSPFResponse", New Object() {addInterimSPFResponse1})
            ' The first result is the deserialized response, cast to its declared type.
            Return CType(results(0),addInterimSPFResponseResponse)
        End Function
        
        ''' <summary>
        ''' Shorthand that passes Nothing for userState.
        ''' </summary>
        Public Overloads Sub addInterimSPFResponseAsync(ByVal addInterimSPFResponse1 As addInterimSPFResponse)
            Me.addInterimSPFResponseAsync(addInterimSPFResponse1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is cached after the first call, so later calls skip the assignment.
        ''' </summary>
        Public Overloads Sub addInterimSPFResponseAsync(ByVal addInterimSPFResponse1 As addInterimSPFResponse, ByVal userState As Object)
            If (Me.addInterimSPFResponseOperationCompleted Is Nothing) Then
                Me.addInterimSPFResponseOperationCompleted = AddressOf Me.OnaddInterimSPFResponseOperationCompleted
            End If
            ' The reply is delivered later through the matching Completed event.
            Me.InvokeAsync("addInterimSPFResponse", New Object() {addInterimSPFResponse1}, Me.addInterimSPFResponseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the framework's completion data into the typed event args for this operation.
        ''' </summary>
        Private Sub OnaddInterimSPFResponseOperationCompleted(ByVal arg As Object)
            ' No attached handler means the completion is discarded.
            If (Not (Me.addInterimSPFResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Sender is this proxy instance, which lets one handler serve several proxies.
                RaiseEvent addInterimSPFResponseCompleted(Me, New addInterimSPFResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal with bare parameters, so the request type's XML form is the entire
        ''' body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addS2SPFAdditionalDamagesRequest(<System.Xml.Serialization.XmlElementAttribute("addS2SPFAdditionalDamagesRequest", Namespace:="http://wstk.pip.crif.com/")> ByVal addS2SPFAdditionalDamagesRequest1 As addS2SPFAdditionalDamagesRequest) As <System.Xml.Serialization.XmlElementAttribute("addS2SPFAdditionalDamagesRequestResponse", Namespace:="http://wstk.pip.crif.com/")> addS2SPFAdditionalDamagesRequestResponse
            ' Serializes the request, sends it and blocks for the reply.
            Dim results() As Object = Me.Invoke("addS2SPFAdditionalDamagesRequest", New Object() {addS2SPFAdditionalDamagesRequest1})
            ' Index zero holds the single deserialized return element.
            Return CType(results(0),addS2SPFAdditionalDamagesRequestResponse)
        End Function
        
        ''' <summary>
        ''' Calls the two-argument form with a Nothing user state.
        ''' </summary>
        Public Overloads Sub addS2SPFAdditionalDamagesRequestAsync(ByVal addS2SPFAdditionalDamagesRequest1 As addS2SPFAdditionalDamagesRequest)
            Me.addS2SPFAdditionalDamagesRequestAsync(addS2SPFAdditionalDamagesRequest1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The shared delegate is created on demand before the first asynchronous send.
        ''' </summary>
        Public Overloads Sub addS2SPFAdditionalDamagesRequestAsync(ByVal addS2SPFAdditionalDamagesRequest1 As addS2SPFAdditionalDamagesRequest, ByVal userState As Object)
            If (Me.addS2SPFAdditionalDamagesRequestOperationCompleted Is Nothing) Then
                Me.addS2SPFAdditionalDamagesRequestOperationCompleted = AddressOf Me.OnaddS2SPFAdditionalDamagesRequestOperationCompleted
            End If
            ' Returns immediately; errors from this call arrive only in the Completed event's
            ' Error property.
            Me.InvokeAsync("addS2SPFAdditionalDamagesRequest", New Object() {addS2SPFAdditionalDamagesRequest1}, Me.addS2SPFAdditionalDamagesRequestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion handler that the framework invokes once per async request of this operation.
        ''' </summary>
        Private Sub OnaddS2SPFAdditionalDamagesRequestOperationCompleted(ByVal arg As Object)
            ' The event is raised only when at least one handler is subscribed.
            If (Not (Me.addS2SPFAdditionalDamagesRequestCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed args wrap the raw results, so subscribers read the response without
                ' casting it themselves.
                RaiseEvent addS2SPFAdditionalDamagesRequestCompleted(Me, New addS2SPFAdditionalDamagesRequestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request and response element names come from these attributes; renaming the types
        ''' does not change what goes on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addS2SPFAdditionalDamagesResponse(<System.Xml.Serialization.XmlElementAttribute("addS2SPFAdditionalDamagesResponse", Namespace:="http://wstk.pip.crif.com/")> ByVal addS2SPFAdditionalDamagesResponse1 As addS2SPFAdditionalDamagesResponse) As <System.Xml.Serialization.XmlElementAttribute("addS2SPFAdditionalDamagesResponseResponse", Namespace:="http://wstk.pip.crif.com/")> addS2SPFAdditionalDamagesResponseResponse
            ' The method name string is the key the framework uses to look up this method's
            ' serialization metadata.
            Dim results() As Object = Me.Invoke("addS2SPFAdditionalDamagesResponse", New Object() {addS2SPFAdditionalDamagesResponse1})
            ' Casts the single result to the response type declared in the signature.
            Return CType(results(0),addS2SPFAdditionalDamagesResponseResponse)
        End Function
        
        ''' <summary>
        ''' User state defaults to Nothing in this overload.
        ''' </summary>
        Public Overloads Sub addS2SPFAdditionalDamagesResponseAsync(ByVal addS2SPFAdditionalDamagesResponse1 As addS2SPFAdditionalDamagesResponse)
            Me.addS2SPFAdditionalDamagesResponseAsync(addS2SPFAdditionalDamagesResponse1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The lazy creation of the delegate means its field stays Nothing until this operation is
        ''' first called asynchronously.
        ''' </summary>
        Public Overloads Sub addS2SPFAdditionalDamagesResponseAsync(ByVal addS2SPFAdditionalDamagesResponse1 As addS2SPFAdditionalDamagesResponse, ByVal userState As Object)
            If (Me.addS2SPFAdditionalDamagesResponseOperationCompleted Is Nothing) Then
                Me.addS2SPFAdditionalDamagesResponseOperationCompleted = AddressOf Me.OnaddS2SPFAdditionalDamagesResponseOperationCompleted
            End If
            ' Starts the asynchronous send; the Completed event reports the outcome.
            Me.InvokeAsync("addS2SPFAdditionalDamagesResponse", New Object() {addS2SPFAdditionalDamagesResponse1}, Me.addS2SPFAdditionalDamagesResponseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the framework's completion and forwards it to subscribers of the typed event.
        ''' </summary>
        Private Sub OnaddS2SPFAdditionalDamagesResponseOperationCompleted(ByVal arg As Object)
            ' The check avoids work and exceptions from the cast when there are no handlers.
            If (Not (Me.addS2SPFAdditionalDamagesResponseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers should read Error before touching the response, because a failed call
                ' carries no valid result.
                RaiseEvent addS2SPFAdditionalDamagesResponseCompleted(Me, New addS2SPFAdditionalDamagesResponseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal bare mapping: the counter-offer request object is the sole body
        ''' element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFCounterOfferByCM(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCM", Namespace:="http://wstk.pip.crif.com/")> ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCMResponse", Namespace:="http://wstk.pip.crif.com/")> addStage2SPFCounterOfferByCMResponse
            ' Blocks until the reply arrives; faults propagate as exceptions to the caller.
            Dim results() As Object = Me.Invoke("addStage2SPFCounterOfferByCM", New Object() {addStage2SPFCounterOfferByCM1})
            ' Returns the deserialized response taken from the first result slot.
            Return CType(results(0),addStage2SPFCounterOfferByCMResponse)
        End Function
        
        ''' <summary>
        ''' Convenience form with no user state.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCMAsync(ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM)
            Me.addStage2SPFCounterOfferByCMAsync(addStage2SPFCounterOfferByCM1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Each operation keeps its own delegate field, so callbacks for different operations never
        ''' mix.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCMAsync(ByVal addStage2SPFCounterOfferByCM1 As addStage2SPFCounterOfferByCM, ByVal userState As Object)
            If (Me.addStage2SPFCounterOfferByCMOperationCompleted Is Nothing) Then
                Me.addStage2SPFCounterOfferByCMOperationCompleted = AddressOf Me.OnaddStage2SPFCounterOfferByCMOperationCompleted
            End If
            ' The result is delivered later through the addStage2SPFCounterOfferByCM Completed
            ' event.
            Me.InvokeAsync("addStage2SPFCounterOfferByCM", New Object() {addStage2SPFCounterOfferByCM1}, Me.addStage2SPFCounterOfferByCMOperationCompleted, userState)
        End Sub
        
        Private Sub OnaddStage2SPFCounterOfferByCMOperationCompleted(ByVal arg As Object)
            If (Not (Me.addStage2SPFCounterOfferByCMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent addStage2SPFCounterOfferByCMCompleted(Me, New addStage2SPFCounterOfferByCMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the counter-offer shape above but uses distinct element names, so the two
        ''' requests stay separate on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function addStage2SPFCounterOfferByCR(<System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCR", Namespace:="http://wstk.pip.crif.com/")> ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR) As <System.Xml.Serialization.XmlElementAttribute("addStage2SPFCounterOfferByCRResponse", Namespace:="http://wstk.pip.crif.com/")> addStage2SPFCounterOfferByCRResponse
            ' Invoke sends the request under this operation name and waits for the matching
            ' response.
            Dim results() As Object = Me.Invoke("addStage2SPFCounterOfferByCR", New Object() {addStage2SPFCounterOfferByCR1})
            ' The cast yields the typed response, or fails if the reply does not match the
            ' declared element.
            Return CType(results(0),addStage2SPFCounterOfferByCRResponse)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as user state.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCRAsync(ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR)
            Me.addStage2SPFCounterOfferByCRAsync(addStage2SPFCounterOfferByCR1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the completion delegate only when its field is still Nothing, then reuses it for
        ''' later calls.
        ''' </summary>
        Public Overloads Sub addStage2SPFCounterOfferByCRAsync(ByVal addStage2SPFCounterOfferByCR1 As addStage2SPFCounterOfferByCR, ByVal userState As Object)
            If (Me.addStage2SPFCounterOfferByCROperationCompleted Is Nothing) Then
                Me.addStage2SPFCounterOfferByCROperationCompleted = AddressOf Me.OnaddStage2SPFCounterOfferByCROperationCompleted
            End If
            ' Queues the asynchronous call and returns; the stored delegate receives the
            ' completion when the service replies.
            Me.InvokeAsync("addStage2SPFCounterOfferByCR", New Object() {addStage2SPFCounterOfferByCR1}, Me.addStage2SPFCounterOfferByCROperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

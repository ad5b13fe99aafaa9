Option Strict Off
Option Explicit On

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        
        Public Overloads Sub getAttachmentsListAsync(ByVal getAttachmentsList1 As getAttachmentsList)
            Me.getAttachmentsListAsync(getAttachmentsList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts a non-blocking call and returns at once; the outcome arrives later through the
        ''' getAttachmentsListCompleted event. userState travels unchanged to the handler, so a
        ''' caller running several requests at once can tell the replies apart by passing a distinct
        ''' object for each one.
        ''' </summary>
        Public Overloads Sub getAttachmentsListAsync(ByVal getAttachmentsList1 As getAttachmentsList, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and then kept in
            ' the field. Every later call on this instance reuses the same delegate instead of
            ' allocating a new one.
            If (Me.getAttachmentsListOperationCompleted Is Nothing) Then
                Me.getAttachmentsListOperationCompleted = AddressOf Me.OngetAttachmentsListOperationCompleted
            End If
            ' The operation name must match the method the base client maps to the SOAP message.
            ' The single request object is wrapped in a one-element argument array because the
            ' call takes the parameters positionally.
            Me.InvokeAsync("getAttachmentsList", New Object() {getAttachmentsList1}, Me.getAttachmentsListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the asynchronous call ends, whether it succeeded, failed or was cancelled. It
        ''' receives the base client's InvokeCompletedEventArgs as a plain Object and turns it into
        ''' the typed event for this operation.
        ''' </summary>
        Private Sub OngetAttachmentsListOperationCompleted(ByVal arg As Object)
            ' The event's hidden backing field is Nothing while no handler is attached. In that
            ' case the reply, including any error, is dropped without building an EventArgs
            ' object.
            If (Not (Me.getAttachmentsListCompletedEvent) Is Nothing) Then
                ' The cast cannot fail here because InvokeAsync always passes
                ' InvokeCompletedEventArgs to this delegate.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied as they are. When Error is
                ' set or Cancelled is True, subscribers must check those values before trusting
                ' Results.
                RaiseEvent getAttachmentsListCompleted(Me, New getAttachmentsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Document/literal with a Bare parameter style puts the request object itself in the SOAP
        ''' body as a getBranchesList element in the service namespace, with no wrapper element. The
        ''' empty string given as the first argument means the message carries an empty SOAPAction.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getBranchesList(<System.Xml.Serialization.XmlElementAttribute("getBranchesList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getBranchesList1 As getBranchesList) As <System.Xml.Serialization.XmlElementAttribute("getBranchesListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getBranchesListResponse
            ' The call blocks until the reply arrives. A SOAP fault or transport failure comes
            ' back as an exception from Invoke rather than as a return value.
            Dim results() As Object = Me.Invoke("getBranchesList", New Object() {getBranchesList1})
            ' With a Bare reply, the array holds one element, the deserialised
            ' getBranchesListResponse, so index 0 is the whole answer. A reply of any other type
            ' would make CType throw an InvalidCastException.
            Return CType(results(0),getBranchesListResponse)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as the user state, so its completion cannot be matched to a
        ''' specific request among several running at the same time.
        ''' </summary>
        Public Overloads Sub getBranchesListAsync(ByVal getBranchesList1 As getBranchesList)
            Me.getBranchesListAsync(getBranchesList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Works the same way as the other asynchronous starters: the delegate is created once,
        ''' then the call returns at once. The reply is raised later as getBranchesListCompleted.
        ''' </summary>
        Public Overloads Sub getBranchesListAsync(ByVal getBranchesList1 As getBranchesList, ByVal userState As Object)
            If (Me.getBranchesListOperationCompleted Is Nothing) Then
                Me.getBranchesListOperationCompleted = AddressOf Me.OngetBranchesListOperationCompleted
            End If
            ' The name "getBranchesList" must match the synchronous method's name, so both paths
            ' send the same message shape.
            Me.InvokeAsync("getBranchesList", New Object() {getBranchesList1}, Me.getBranchesListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped completion argument into getBranchesListCompletedEventArgs, but only
        ''' when a handler is attached.
        ''' </summary>
        Private Sub OngetBranchesListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getBranchesListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState is the object given to getBranchesListAsync, or Nothing when the
                ' single-argument overload was used.
                RaiseEvent getBranchesListCompleted(Me, New getBranchesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is sent as a bare getClaim element and the reply read back from a
        ''' getClaimResponse element, both in the same namespace. Renaming these elements would
        ''' break the match with the service contract.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaim(<System.Xml.Serialization.XmlElementAttribute("getClaim", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getClaim1 As getClaim) As <System.Xml.Serialization.XmlElementAttribute("getClaimResponse", [Namespace]:="http://wstk.pip.crif.com/")> getClaimResponse
            ' The operation name and the one-element argument array follow the same pattern as
            ' every synchronous call in this class.
            Dim results() As Object = Me.Invoke("getClaim", New Object() {getClaim1})
            ' Index 0 holds the single Bare response body. If the service returns a fault, this
            ' line is never reached because Invoke throws first.
            Return CType(results(0),getClaimResponse)
        End Function
        
        ''' <summary>
        ''' This is a convenience overload with no user state. Use the two-argument form when
        ''' replies need to be correlated.
        ''' </summary>
        Public Overloads Sub getClaimAsync(ByVal getClaim1 As getClaim)
            Me.getClaimAsync(getClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Because the delegate field is set only when it is empty, later calls leave any delegate
        ''' already stored there unchanged.
        ''' </summary>
        Public Overloads Sub getClaimAsync(ByVal getClaim1 As getClaim, ByVal userState As Object)
            If (Me.getClaimOperationCompleted Is Nothing) Then
                Me.getClaimOperationCompleted = AddressOf Me.OngetClaimOperationCompleted
            End If
            ' The call returns straight away. Completion is reported later through
            ' OngetClaimOperationCompleted.
            Me.InvokeAsync("getClaim", New Object() {getClaim1}, Me.getClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the end of a getClaim call to subscribers of getClaimCompleted. It does nothing
        ''' when there are none.
        ''' </summary>
        Private Sub OngetClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.getClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on as it is. The typed EventArgs class is
                ' responsible for exposing the response object.
                RaiseEvent getClaimCompleted(Me, New getClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getToken is sent as a bare element and read back as getTokenResponse. Its argument and
        ''' return are both marked with XmlElementAttribute so the serializer uses these exact
        ''' element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getToken(<System.Xml.Serialization.XmlElementAttribute("getToken", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getToken1 As getToken) As <System.Xml.Serialization.XmlElementAttribute("getTokenResponse", [Namespace]:="http://wstk.pip.crif.com/")> getTokenResponse
            ' This blocks the calling thread for the whole round trip, so a UI thread should use
            ' getTokenAsync instead.
            Dim results() As Object = Me.Invoke("getToken", New Object() {getToken1})
            ' One reply element means one array entry. Index 0 is cast straight to
            ' getTokenResponse.
            Return CType(results(0),getTokenResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state, which leaves the completion event with no way to tell
        ''' this call apart from others.
        ''' </summary>
        Public Overloads Sub getTokenAsync(ByVal getToken1 As getToken)
            Me.getTokenAsync(getToken1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The first call creates the delegate and stores it. Any further getTokenAsync call goes
        ''' straight to InvokeAsync.
        ''' </summary>
        Public Overloads Sub getTokenAsync(ByVal getToken1 As getToken, ByVal userState As Object)
            If (Me.getTokenOperationCompleted Is Nothing) Then
                Me.getTokenOperationCompleted = AddressOf Me.OngetTokenOperationCompleted
            End If
            ' The reply is not returned here. It is handed later to OngetTokenOperationCompleted
            ' inside InvokeCompletedEventArgs.
            Me.InvokeAsync("getToken", New Object() {getToken1}, Me.getTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completed getToken call as a getTokenCompleted event, and only when at
        ''' least one handler is attached.
        ''' </summary>
        Private Sub OngetTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.getTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries any fault or transport exception from the call, so handlers should
                ' test it before using the results.
                RaiseEvent getTokenCompleted(Me, New getTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' refreshToken follows the same Bare document/literal shape. The request element is
        ''' refreshToken and the reply element is refreshTokenResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function refreshToken(<System.Xml.Serialization.XmlElementAttribute("refreshToken", [Namespace]:="http://wstk.pip.crif.com/")> ByVal refreshToken1 As refreshToken) As <System.Xml.Serialization.XmlElementAttribute("refreshTokenResponse", [Namespace]:="http://wstk.pip.crif.com/")> refreshTokenResponse
            ' "refreshToken" is the name the base client looks up, so it must stay equal to this
            ' method's name.
            Dim results() As Object = Me.Invoke("refreshToken", New Object() {refreshToken1})
            ' The single deserialised reply is in results(0). A mismatched type raises an
            ' InvalidCastException here rather than returning Nothing.
            Return CType(results(0),refreshTokenResponse)
        End Function
        
        ''' <summary>
        ''' This overload has no user state and forwards Nothing to the two-argument version.
        ''' </summary>
        Public Overloads Sub refreshTokenAsync(ByVal refreshToken1 As refreshToken)
            Me.refreshTokenAsync(refreshToken1, Nothing)
        End Sub
        
        ''' <summary>
        ''' This follows the same start sequence as the other asynchronous methods: make the
        ''' delegate if needed, then queue the call.
        ''' </summary>
        Public Overloads Sub refreshTokenAsync(ByVal refreshToken1 As refreshToken, ByVal userState As Object)
            If (Me.refreshTokenOperationCompleted Is Nothing) Then
                Me.refreshTokenOperationCompleted = AddressOf Me.OnrefreshTokenOperationCompleted
            End If
            ' The user state given here comes back unchanged in refreshTokenCompleted.
            Me.InvokeAsync("refreshToken", New Object() {refreshToken1}, Me.refreshTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Converts the generic completion into refreshTokenCompletedEventArgs for subscribers.
        ''' </summary>
        Private Sub OnrefreshTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.refreshTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled, Error and UserState are forwarded next to Results, so a handler can
                ' tell failure from success.
                RaiseEvent refreshTokenCompleted(Me, New refreshTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' changePassword is sent as a bare changePassword element. The reply is expected as
        ''' changePasswordResponse in the same namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function changePassword(<System.Xml.Serialization.XmlElementAttribute("changePassword", [Namespace]:="http://wstk.pip.crif.com/")> ByVal changePassword1 As changePassword) As <System.Xml.Serialization.XmlElementAttribute("changePasswordResponse", [Namespace]:="http://wstk.pip.crif.com/")> changePasswordResponse
            ' The request is wrapped in a one-element object array, as required by the positional
            ' parameter list.
            Dim results() As Object = Me.Invoke("changePassword", New Object() {changePassword1})
            ' Casts the single reply element. The method returns only after the service has
            ' answered or Invoke has thrown.
            Return CType(results(0),changePasswordResponse)
        End Function
        
        ''' <summary>
        ''' This overload has no user state, so completions of concurrent changePassword calls look
        ''' the same in the event.
        ''' </summary>
        Public Overloads Sub changePasswordAsync(ByVal changePassword1 As changePassword)
            Me.changePasswordAsync(changePassword1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created once per instance. The call is then queued and this method
        ''' returns.
        ''' </summary>
        Public Overloads Sub changePasswordAsync(ByVal changePassword1 As changePassword, ByVal userState As Object)
            If (Me.changePasswordOperationCompleted Is Nothing) Then
                Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
            End If
            ' The outcome is reported only through changePasswordCompleted. Nothing is returned to
            ' the caller here.
            Me.InvokeAsync("changePassword", New Object() {changePassword1}, Me.changePasswordOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises changePasswordCompleted once the asynchronous call finishes, if anyone is
        ''' listening.
        ''' </summary>
        Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The EventArgs wrap the raw Results array. Handlers read the typed reply from
                ' that wrapper.
                RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getClaimsList goes out as a bare getClaimsList element, and the reply is read from
        ''' getClaimsListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaimsList(<System.Xml.Serialization.XmlElementAttribute("getClaimsList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getClaimsList1 As getClaimsList) As <System.Xml.Serialization.XmlElementAttribute("getClaimsListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getClaimsListResponse
            ' This is a blocking round trip using the operation name "getClaimsList".
            Dim results() As Object = Me.Invoke("getClaimsList", New Object() {getClaimsList1})
            ' results(0) is the whole reply body because the Bare style puts a single element in
            ' the response.
            Return CType(results(0),getClaimsListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing for the user state.
        ''' </summary>
        Public Overloads Sub getClaimsListAsync(ByVal getClaimsList1 As getClaimsList)
            Me.getClaimsListAsync(getClaimsList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The completion delegate is stored on first use, then the call is started and control
        ''' returns at once.
        ''' </summary>
        Public Overloads Sub getClaimsListAsync(ByVal getClaimsList1 As getClaimsList, ByVal userState As Object)
            If (Me.getClaimsListOperationCompleted Is Nothing) Then
                Me.getClaimsListOperationCompleted = AddressOf Me.OngetClaimsListOperationCompleted
            End If
            ' The request array holds exactly the one request object, as every operation in this
            ' class does.
            Me.InvokeAsync("getClaimsList", New Object() {getClaimsList1}, Me.getClaimsListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Relays the end of a getClaimsList call to getClaimsListCompleted handlers.
        ''' </summary>
        Private Sub OngetClaimsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getClaimsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Every field of the base completion arguments is passed through to the typed
                ' EventArgs without change.
                RaiseEvent getClaimsListCompleted(Me, New getClaimsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getClaimsStatus uses the same document/literal Bare binding, with request element
        ''' getClaimsStatus and reply element getClaimsStatusResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaimsStatus(<System.Xml.Serialization.XmlElementAttribute("getClaimsStatus", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getClaimsStatus1 As getClaimsStatus) As <System.Xml.Serialization.XmlElementAttribute("getClaimsStatusResponse", [Namespace]:="http://wstk.pip.crif.com/")> getClaimsStatusResponse
            ' Blocks until the service answers. Faults come back as exceptions from Invoke.
            Dim results() As Object = Me.Invoke("getClaimsStatus", New Object() {getClaimsStatus1})
            ' The first and only array element is cast to getClaimsStatusResponse.
            Return CType(results(0),getClaimsStatusResponse)
        End Function
        
        ''' <summary>
        ''' This is a user-state-free overload that passes Nothing along.
        ''' </summary>
        Public Overloads Sub getClaimsStatusAsync(ByVal getClaimsStatus1 As getClaimsStatus)
            Me.getClaimsStatusAsync(getClaimsStatus1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled once, and later calls reuse it.
        ''' </summary>
        Public Overloads Sub getClaimsStatusAsync(ByVal getClaimsStatus1 As getClaimsStatus, ByVal userState As Object)
            If (Me.getClaimsStatusOperationCompleted Is Nothing) Then
                Me.getClaimsStatusOperationCompleted = AddressOf Me.OngetClaimsStatusOperationCompleted
            End If
            ' Queues the call. The reply is delivered to OngetClaimsStatusOperationCompleted.
            Me.InvokeAsync("getClaimsStatus", New Object() {getClaimsStatus1}, Me.getClaimsStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion as getClaimsStatusCompleted when a handler exists.
        ''' </summary>
        Private Sub OngetClaimsStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.getClaimsStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler gets the same UserState object that was passed when the call was
                ' started.
                RaiseEvent getClaimsStatusCompleted(Me, New getClaimsStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is the bare getHospitalsList element and the reply is
        ''' getHospitalsListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getHospitalsList(<System.Xml.Serialization.XmlElementAttribute("getHospitalsList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getHospitalsList1 As getHospitalsList) As <System.Xml.Serialization.XmlElementAttribute("getHospitalsListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getHospitalsListResponse
            ' The operation name "getHospitalsList" ties this call to its SOAP method description.
            Dim results() As Object = Me.Invoke("getHospitalsList", New Object() {getHospitalsList1})
            ' Index 0 holds the single Bare reply, cast to its typed class.
            Return CType(results(0),getHospitalsListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getHospitalsListAsync(ByVal getHospitalsList1 As getHospitalsList)
            Me.getHospitalsListAsync(getHospitalsList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on the first call, then starts the request without waiting for it.
        ''' </summary>
        Public Overloads Sub getHospitalsListAsync(ByVal getHospitalsList1 As getHospitalsList, ByVal userState As Object)
            If (Me.getHospitalsListOperationCompleted Is Nothing) Then
                Me.getHospitalsListOperationCompleted = AddressOf Me.OngetHospitalsListOperationCompleted
            End If
            ' The result arrives later through getHospitalsListCompleted.
            Me.InvokeAsync("getHospitalsList", New Object() {getHospitalsList1}, Me.getHospitalsListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds getHospitalsListCompletedEventArgs only when at least one handler is attached.
        ''' </summary>
        Private Sub OngetHospitalsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getHospitalsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is forwarded so handlers can skip Results for calls that were aborted.
                RaiseEvent getHospitalsListCompleted(Me, New getHospitalsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is the bare getMyUsersList element and the reply is read from
        ''' getMyUsersListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getMyUsersList(<System.Xml.Serialization.XmlElementAttribute("getMyUsersList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getMyUsersList1 As getMyUsersList) As <System.Xml.Serialization.XmlElementAttribute("getMyUsersListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getMyUsersListResponse
            ' This is a synchronous round trip with a one-element argument array.
            Dim results() As Object = Me.Invoke("getMyUsersList", New Object() {getMyUsersList1})
            ' The cast takes the single Bare response object from index 0.
            Return CType(results(0),getMyUsersListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getMyUsersListAsync(ByVal getMyUsersList1 As getMyUsersList)
            Me.getMyUsersListAsync(getMyUsersList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is stored once, then the asynchronous call is queued.
        ''' </summary>
        Public Overloads Sub getMyUsersListAsync(ByVal getMyUsersList1 As getMyUsersList, ByVal userState As Object)
            If (Me.getMyUsersListOperationCompleted Is Nothing) Then
                Me.getMyUsersListOperationCompleted = AddressOf Me.OngetMyUsersListOperationCompleted
            End If
            ' The reply is delivered through getMyUsersListCompleted, not returned here.
            Me.InvokeAsync("getMyUsersList", New Object() {getMyUsersList1}, Me.getMyUsersListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the untyped completion into a getMyUsersListCompleted event.
        ''' </summary>
        Private Sub OngetMyUsersListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getMyUsersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Any error from the call is in invokeArgs.Error and is handed to subscribers
                ' rather than thrown.
                RaiseEvent getMyUsersListCompleted(Me, New getMyUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getNotificationsList is serialised as a bare element, and its reply as
        ''' getNotificationsListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getNotificationsList(<System.Xml.Serialization.XmlElementAttribute("getNotificationsList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getNotificationsList1 As getNotificationsList) As <System.Xml.Serialization.XmlElementAttribute("getNotificationsListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getNotificationsListResponse
            ' Blocks until the service answers or Invoke throws.
            Dim results() As Object = Me.Invoke("getNotificationsList", New Object() {getNotificationsList1})
            ' results(0) is the single reply element, cast to getNotificationsListResponse.
            Return CType(results(0),getNotificationsListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getNotificationsListAsync(ByVal getNotificationsList1 As getNotificationsList)
            Me.getNotificationsListAsync(getNotificationsList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is created lazily and kept for every later call on this instance.
        ''' </summary>
        Public Overloads Sub getNotificationsListAsync(ByVal getNotificationsList1 As getNotificationsList, ByVal userState As Object)
            If (Me.getNotificationsListOperationCompleted Is Nothing) Then
                Me.getNotificationsListOperationCompleted = AddressOf Me.OngetNotificationsListOperationCompleted
            End If
            ' Starts the request and returns. Completion goes to
            ' OngetNotificationsListOperationCompleted.
            Me.InvokeAsync("getNotificationsList", New Object() {getNotificationsList1}, Me.getNotificationsListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getNotificationsListCompleted with typed arguments if it has subscribers.
        ''' </summary>
        Private Sub OngetNotificationsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getNotificationsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied straight from the base
                ' arguments.
                RaiseEvent getNotificationsListCompleted(Me, New getNotificationsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getOrganisation uses the Bare document/literal shape, with reply element
        ''' getOrganisationResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getOrganisation(<System.Xml.Serialization.XmlElementAttribute("getOrganisation", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getOrganisation1 As getOrganisation) As <System.Xml.Serialization.XmlElementAttribute("getOrganisationResponse", [Namespace]:="http://wstk.pip.crif.com/")> getOrganisationResponse
            ' This is a blocking call keyed by the operation name "getOrganisation".
            Dim results() As Object = Me.Invoke("getOrganisation", New Object() {getOrganisation1})
            ' The lone reply element at index 0 is returned as getOrganisationResponse.
            Return CType(results(0),getOrganisationResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getOrganisationAsync(ByVal getOrganisation1 As getOrganisation)
            Me.getOrganisationAsync(getOrganisation1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Fills the delegate field on the first call, then queues the request.
        ''' </summary>
        Public Overloads Sub getOrganisationAsync(ByVal getOrganisation1 As getOrganisation, ByVal userState As Object)
            If (Me.getOrganisationOperationCompleted Is Nothing) Then
                Me.getOrganisationOperationCompleted = AddressOf Me.OngetOrganisationOperationCompleted
            End If
            ' The reply arrives later in getOrganisationCompleted.
            Me.InvokeAsync("getOrganisation", New Object() {getOrganisation1}, Me.getOrganisationOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards a finished getOrganisation call to its typed event.
        ''' </summary>
        Private Sub OngetOrganisationOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOrganisationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' UserState lets handlers match this completion to the call that started it.
                RaiseEvent getOrganisationCompleted(Me, New getOrganisationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The request is the bare getPrintableDocument element and the reply is
        ''' getPrintableDocumentResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getPrintableDocument(<System.Xml.Serialization.XmlElementAttribute("getPrintableDocument", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getPrintableDocument1 As getPrintableDocument) As <System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentResponse", [Namespace]:="http://wstk.pip.crif.com/")> getPrintableDocumentResponse
            ' Synchronous round trip with the one request object.
            Dim results() As Object = Me.Invoke("getPrintableDocument", New Object() {getPrintableDocument1})
            ' Casts the single Bare reply taken from index 0.
            Return CType(results(0),getPrintableDocumentResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getPrintableDocumentAsync(ByVal getPrintableDocument1 As getPrintableDocument)
            Me.getPrintableDocumentAsync(getPrintableDocument1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate once, then returns as soon as the call is queued.
        ''' </summary>
        Public Overloads Sub getPrintableDocumentAsync(ByVal getPrintableDocument1 As getPrintableDocument, ByVal userState As Object)
            If (Me.getPrintableDocumentOperationCompleted Is Nothing) Then
                Me.getPrintableDocumentOperationCompleted = AddressOf Me.OngetPrintableDocumentOperationCompleted
            End If
            ' The outcome is delivered through getPrintableDocumentCompleted.
            Me.InvokeAsync("getPrintableDocument", New Object() {getPrintableDocument1}, Me.getPrintableDocumentOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getPrintableDocumentCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OngetPrintableDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPrintableDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled travel with Results so handlers can check the outcome first.
                RaiseEvent getPrintableDocumentCompleted(Me, New getPrintableDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getPrintableDocumentsList is sent bare, and the reply is read from
        ''' getPrintableDocumentsListResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getPrintableDocumentsList(<System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentsList", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getPrintableDocumentsList1 As getPrintableDocumentsList) As <System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentsListResponse", [Namespace]:="http://wstk.pip.crif.com/")> getPrintableDocumentsListResponse
            ' Blocks for the round trip under the operation name "getPrintableDocumentsList".
            Dim results() As Object = Me.Invoke("getPrintableDocumentsList", New Object() {getPrintableDocumentsList1})
            ' The single reply at index 0 is cast to its typed response class.
            Return CType(results(0),getPrintableDocumentsListResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getPrintableDocumentsListAsync(ByVal getPrintableDocumentsList1 As getPrintableDocumentsList)
            Me.getPrintableDocumentsListAsync(getPrintableDocumentsList1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates the completion delegate, then starts the call.
        ''' </summary>
        Public Overloads Sub getPrintableDocumentsListAsync(ByVal getPrintableDocumentsList1 As getPrintableDocumentsList, ByVal userState As Object)
            If (Me.getPrintableDocumentsListOperationCompleted Is Nothing) Then
                Me.getPrintableDocumentsListOperationCompleted = AddressOf Me.OngetPrintableDocumentsListOperationCompleted
            End If
            ' The reply arrives later in getPrintableDocumentsListCompleted.
            Me.InvokeAsync("getPrintableDocumentsList", New Object() {getPrintableDocumentsList1}, Me.getPrintableDocumentsListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Turns the generic completion into the typed event for this operation.
        ''' </summary>
        Private Sub OngetPrintableDocumentsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPrintableDocumentsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four completion values are passed on unchanged.
                RaiseEvent getPrintableDocumentsListCompleted(Me, New getPrintableDocumentsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' getSystemProcessVersion is sent as a bare element and read back as
        ''' getSystemProcessVersionResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getSystemProcessVersion(<System.Xml.Serialization.XmlElementAttribute("getSystemProcessVersion", [Namespace]:="http://wstk.pip.crif.com/")> ByVal getSystemProcessVersion1 As getSystemProcessVersion) As <System.Xml.Serialization.XmlElementAttribute("getSystemProcessVersionResponse", [Namespace]:="http://wstk.pip.crif.com/")> getSystemProcessVersionResponse
            ' Synchronous call with a one-element argument array.
            Dim results() As Object = Me.Invoke("getSystemProcessVersion", New Object() {getSystemProcessVersion1})
            ' results(0) is the only reply element, returned as getSystemProcessVersionResponse.
            Return CType(results(0),getSystemProcessVersionResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub getSystemProcessVersionAsync(ByVal getSystemProcessVersion1 As getSystemProcessVersion)
            Me.getSystemProcessVersionAsync(getSystemProcessVersion1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate is stored once and reused by later calls.
        ''' </summary>
        Public Overloads Sub getSystemProcessVersionAsync(ByVal getSystemProcessVersion1 As getSystemProcessVersion, ByVal userState As Object)
            If (Me.getSystemProcessVersionOperationCompleted Is Nothing) Then
                Me.getSystemProcessVersionOperationCompleted = AddressOf Me.OngetSystemProcessVersionOperationCompleted
            End If
            ' Queues the call. Completion is handled by
            ' OngetSystemProcessVersionOperationCompleted.
            Me.InvokeAsync("getSystemProcessVersion", New Object() {getSystemProcessVersion1}, Me.getSystemProcessVersionOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises getSystemProcessVersionCompleted when there are subscribers.
        ''' </summary>
        Private Sub OngetSystemProcessVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSystemProcessVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers receive the raw Results together with Error, Cancelled and UserState.
                RaiseEvent getSystemProcessVersionCompleted(Me, New getSystemProcessVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' lockClaim is sent as a bare lockClaim element and the reply is read as
        ''' lockClaimResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function lockClaim(<System.Xml.Serialization.XmlElementAttribute("lockClaim", [Namespace]:="http://wstk.pip.crif.com/")> ByVal lockClaim1 As lockClaim) As <System.Xml.Serialization.XmlElementAttribute("lockClaimResponse", [Namespace]:="http://wstk.pip.crif.com/")> lockClaimResponse
            ' Blocks until the service replies. A fault raises an exception from Invoke.
            Dim results() As Object = Me.Invoke("lockClaim", New Object() {lockClaim1})
            ' The single Bare reply at index 0 is cast to lockClaimResponse.
            Return CType(results(0),lockClaimResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub lockClaimAsync(ByVal lockClaim1 As lockClaim)
            Me.lockClaimAsync(lockClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on the first call, then queues the lockClaim request.
        ''' </summary>
        Public Overloads Sub lockClaimAsync(ByVal lockClaim1 As lockClaim, ByVal userState As Object)
            If (Me.lockClaimOperationCompleted Is Nothing) Then
                Me.lockClaimOperationCompleted = AddressOf Me.OnlockClaimOperationCompleted
            End If
            ' The outcome is reported only through lockClaimCompleted.
            Me.InvokeAsync("lockClaim", New Object() {lockClaim1}, Me.lockClaimOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards a finished lockClaim call to handlers of lockClaimCompleted.
        ''' </summary>
        Private Sub OnlockClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.lockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A failed call reaches handlers through Error instead of an exception on the
                ' calling thread.
                RaiseEvent lockClaimCompleted(Me, New lockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' reassignToAnotherCM is sent as a bare element, and the reply is read from
        ''' reassignToAnotherCMResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function reassignToAnotherCM(<System.Xml.Serialization.XmlElementAttribute("reassignToAnotherCM", [Namespace]:="http://wstk.pip.crif.com/")> ByVal reassignToAnotherCM1 As reassignToAnotherCM) As <System.Xml.Serialization.XmlElementAttribute("reassignToAnotherCMResponse", [Namespace]:="http://wstk.pip.crif.com/")> reassignToAnotherCMResponse
            ' Synchronous round trip under the operation name "reassignToAnotherCM".
            Dim results() As Object = Me.Invoke("reassignToAnotherCM", New Object() {reassignToAnotherCM1})
            ' Index 0 holds the single reply, cast to reassignToAnotherCMResponse.
            Return CType(results(0),reassignToAnotherCMResponse)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as the user state.
        ''' </summary>
        Public Overloads Sub reassignToAnotherCMAsync(ByVal reassignToAnotherCM1 As reassignToAnotherCM)
            Me.reassignToAnotherCMAsync(reassignToAnotherCM1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The delegate field is filled once, then the request is started without waiting.
        ''' </summary>
        Public Overloads Sub reassignToAnotherCMAsync(ByVal reassignToAnotherCM1 As reassignToAnotherCM, ByVal userState As Object)
            If (Me.reassignToAnotherCMOperationCompleted Is Nothing) Then
                Me.reassignToAnotherCMOperationCompleted = AddressOf Me.OnreassignToAnotherCMOperationCompleted
            End If
            ' The reply is delivered later through reassignToAnotherCMCompleted.
            Me.InvokeAsync("reassignToAnotherCM", New Object() {reassignToAnotherCM1}, Me.reassignToAnotherCMOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises reassignToAnotherCMCompleted with typed arguments, but only when a handler is
        ''' attached.
        ''' </summary>
        Private Sub OnreassignToAnotherCMOperationCompleted(ByVal arg As Object)
            If (Not (Me.reassignToAnotherCMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged to the typed
                ' EventArgs.
                RaiseEvent reassignToAnotherCMCompleted(Me, New reassignToAnotherCMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
    End Class
End Namespace

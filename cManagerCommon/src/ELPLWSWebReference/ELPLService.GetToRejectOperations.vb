' Exposes each remote SOAP operation as methods on a SoapHttpClientProtocol client, with a
' blocking form and an event-based asynchronous form for most operations. A blocking method hands
' its one request object to Invoke, which sends it as the bare, literal body element, waits for
' the reply and returns an object array. The method then casts the first element of that array to
' the operation's response type. An asynchronous method creates one completion delegate per
' operation the first time it is used, caches it in a field of the instance and passes it to
' InvokeAsync together with the caller's userState. When the call finishes, that delegate
' repackages the InvokeCompletedEventArgs into the operation's own completed event. The
' one-argument async overloads forward a Nothing userState, so all their completions carry Nothing
' as UserState.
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
        ''' Starts the call without blocking and returns at once. The outcome reaches subscribers of
        ''' getBranchesListCompleted through OngetBranchesListOperationCompleted. userState is
        ''' handed back unchanged as the event's UserState, and it is also the key that the base
        ''' class's CancelAsync takes to cancel this particular call.
        ''' </summary>
        Public Overloads Sub getBranchesListAsync(ByVal getBranchesList1 As getBranchesList, ByVal userState As Object)
            ' The completion delegate is built only on the first async call of this operation on
            ' this instance. Later calls find the field already set and reuse the same delegate,
            ' so repeated calls create no new delegate.
            If (Me.getBranchesListOperationCompleted Is Nothing) Then
                Me.getBranchesListOperationCompleted = AddressOf Me.OngetBranchesListOperationCompleted
            End If
            ' The operation name passed here is the key the base class uses to find the SOAP and
            ' XML metadata for the call. The request goes in a one-element array because the
            ' operation has exactly one bare body parameter.
            Me.InvokeAsync("getBranchesList", New Object() {getBranchesList1}, Me.getBranchesListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, whether the call succeeded, failed or was cancelled. arg
        ''' is typed as Object only because the callback InvokeAsync accepts takes a single Object
        ''' argument.
        ''' </summary>
        Private Sub OngetBranchesListOperationCompleted(ByVal arg As Object)
            ' getBranchesListCompletedEvent is the hidden delegate field that Visual Basic creates
            ' for the getBranchesListCompleted event. When it is Nothing, no handler is attached,
            ' so the cast and the new args object are skipped and the outcome is dropped.
            If (Not (Me.getBranchesListCompletedEvent) Is Nothing) Then
                ' The cast relies on the base class passing an InvokeCompletedEventArgs; any other
                ' object would make CType throw InvalidCastException inside the callback.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' All four values are forwarded as they are. Results is the reply array, Error is
                ' set when the call threw, Cancelled marks a call stopped through CancelAsync, and
                ' UserState is the object the caller gave the async method.
                RaiseEvent getBranchesListCompleted(Me, New getBranchesListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Bare parameter style makes the request object itself the SOAP body element, named
        ''' getClaim in the service namespace, rather than wrapping it in an element named after the
        ''' operation. Literal use serializes that object by its XML schema without SOAP encoding.
        ''' The reply body is read back as a getClaimResponse element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaim(<System.Xml.Serialization.XmlElementAttribute("getClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal getClaim1 As getClaim) As <System.Xml.Serialization.XmlElementAttribute("getClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> getClaimResponse
            ' Invoke blocks the calling thread until the reply arrives or the client's Timeout
            ' elapses. A SOAP fault surfaces as SoapException and a transport failure as
            ' WebException, and neither is caught here, so both reach the caller.
            Dim results() As Object = Me.Invoke("getClaim", New Object() {getClaim1})
            ' Invoke returns one array element for the return value plus one for each out
            ' parameter. With no out parameters, index 0 is the only element and holds the
            ' deserialized reply.
            Return CType(results(0),getClaimResponse)
        End Function
        
        ''' <summary>
        ''' Convenience overload for a caller that needs no state back. It forwards Nothing as
        ''' userState, so the getClaimCompleted handler sees UserState Nothing and cannot tell two
        ''' overlapping getClaim calls apart.
        ''' </summary>
        Public Overloads Sub getClaimAsync(ByVal getClaim1 As getClaim)
            Me.getClaimAsync(getClaim1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The subscriber check in OngetClaimOperationCompleted runs only when the call finishes. A
        ''' handler attached to getClaimCompleted after this method returns, but before the reply
        ''' arrives, is therefore still called.
        ''' </summary>
        Public Overloads Sub getClaimAsync(ByVal getClaim1 As getClaim, ByVal userState As Object)
            If (Me.getClaimOperationCompleted Is Nothing) Then
                Me.getClaimOperationCompleted = AddressOf Me.OngetClaimOperationCompleted
            End If
            ' Returns as soon as the request is started. The completion is posted through the
            ' synchronization context captured by InvokeAsync, so in a UI application the
            ' getClaimCompleted handler runs on the thread that started the call.
            Me.InvokeAsync("getClaim", New Object() {getClaim1}, Me.getClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OngetClaimOperationCompleted(ByVal arg As Object)
            ' Testing the backing field first avoids building getClaimCompletedEventArgs when
            ' nobody listens. RaiseEvent alone would already do nothing in that case, so the test
            ' only saves the cast and the allocation.
            If (Not (Me.getClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw Results array is passed on uncast, unlike the blocking getClaim, which
                ' casts element 0 itself.
                RaiseEvent getClaimCompleted(Me, New getClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' For a request object t, the body carries a getToken element holding t's serialized
        ''' members, and the reply must arrive as a getTokenResponse element in the same namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getToken(<System.Xml.Serialization.XmlElementAttribute("getToken", Namespace:="http://wstk.elpl.crif.com/")> ByVal getToken1 As getToken) As <System.Xml.Serialization.XmlElementAttribute("getTokenResponse", Namespace:="http://wstk.elpl.crif.com/")> getTokenResponse
            ' Nothing is cached between calls: every getToken call is a separate HTTP request, and
            ' the returned response is not stored on the client.
            Dim results() As Object = Me.Invoke("getToken", New Object() {getToken1})
            ' If element 0 is Nothing, CType passes Nothing through and the caller receives
            ' Nothing. If it is an object of another type, CType throws InvalidCastException.
            Return CType(results(0),getTokenResponse)
        End Function
        
        ''' <summary>
        ''' Same as the two-argument overload with Nothing as userState.
        ''' </summary>
        Public Overloads Sub getTokenAsync(ByVal getToken1 As getToken)
            Me.getTokenAsync(getToken1, Nothing)
        End Sub
        
        Public Overloads Sub getTokenAsync(ByVal getToken1 As getToken, ByVal userState As Object)
            ' For example, take two calls on a fresh client. The first finds
            ' getTokenOperationCompleted Nothing and stores a delegate to
            ' OngetTokenOperationCompleted. The second skips the assignment, and both calls pass
            ' that one delegate to InvokeAsync.
            If (Me.getTokenOperationCompleted Is Nothing) Then
                Me.getTokenOperationCompleted = AddressOf Me.OngetTokenOperationCompleted
            End If
            ' The userState given here is the only link between this call and its completion. This
            ' method never inspects it; it only carries it through to the event args.
            Me.InvokeAsync("getToken", New Object() {getToken1}, Me.getTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OngetTokenOperationCompleted(ByVal arg As Object)
            ' Only the presence of subscribers is tested. An exception thrown by a subscriber
            ' propagates out of this callback.
            If (Not (Me.getTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Me is the sender, so one handler shared by several client instances can tell
                ' which instance finished.
                RaiseEvent getTokenCompleted(Me, New getTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function refreshToken(<System.Xml.Serialization.XmlElementAttribute("refreshToken", Namespace:="http://wstk.elpl.crif.com/")> ByVal refreshToken1 As refreshToken) As <System.Xml.Serialization.XmlElementAttribute("refreshTokenResponse", Namespace:="http://wstk.elpl.crif.com/")> refreshTokenResponse
            ' Like getToken, the request object is sent exactly as the caller built it; this
            ' method neither reads nor updates any token state on the client.
            Dim results() As Object = Me.Invoke("refreshToken", New Object() {refreshToken1})
            Return CType(results(0),refreshTokenResponse)
        End Function
        
        Public Overloads Sub refreshTokenAsync(ByVal refreshToken1 As refreshToken)
            ' Forwards Nothing as userState, leaving the refreshTokenCompleted handler no way to
            ' match the reply to this particular call.
            Me.refreshTokenAsync(refreshToken1, Nothing)
        End Sub
        
        Public Overloads Sub refreshTokenAsync(ByVal refreshToken1 As refreshToken, ByVal userState As Object)
            ' Each operation keeps its own delegate field, so the first refreshTokenAsync call
            ' creates refreshTokenOperationCompleted even when the delegates of other operations
            ' already exist.
            If (Me.refreshTokenOperationCompleted Is Nothing) Then
                Me.refreshTokenOperationCompleted = AddressOf Me.OnrefreshTokenOperationCompleted
            End If
            Me.InvokeAsync("refreshToken", New Object() {refreshToken1}, Me.refreshTokenOperationCompleted, userState)
        End Sub
        
        Private Sub OnrefreshTokenOperationCompleted(ByVal arg As Object)
            ' refreshTokenCompletedEvent is checked at completion time, not at call time, so
            ' removing every handler before the reply arrives means the result is silently
            ' discarded.
            If (Not (Me.refreshTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent refreshTokenCompleted(Me, New refreshTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function changePassword(<System.Xml.Serialization.XmlElementAttribute("changePassword", Namespace:="http://wstk.elpl.crif.com/")> ByVal changePassword1 As changePassword) As <System.Xml.Serialization.XmlElementAttribute("changePasswordResponse", Namespace:="http://wstk.elpl.crif.com/")> changePasswordResponse
            ' The request object is serialized member by member into the body. No member is added,
            ' checked or removed here, so whatever the caller set is what the service receives.
            Dim results() As Object = Me.Invoke("changePassword", New Object() {changePassword1})
            Return CType(results(0),changePasswordResponse)
        End Function
        
        Public Overloads Sub changePasswordAsync(ByVal changePassword1 As changePassword)
            ' Same forwarding as the other one-argument overloads: userState becomes Nothing.
            Me.changePasswordAsync(changePassword1, Nothing)
        End Sub
        
        Public Overloads Sub changePasswordAsync(ByVal changePassword1 As changePassword, ByVal userState As Object)
            If (Me.changePasswordOperationCompleted Is Nothing) Then
                Me.changePasswordOperationCompleted = AddressOf Me.OnchangePasswordOperationCompleted
            End If
            ' Several changePasswordAsync calls may be in flight at once. Each completion raises
            ' changePasswordCompleted separately, in whatever order the replies finish.
            Me.InvokeAsync("changePassword", New Object() {changePassword1}, Me.changePasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnchangePasswordOperationCompleted(ByVal arg As Object)
            ' The event is raised even when Error is set, so handlers must check Error and
            ' Cancelled before reading a result.
            If (Not (Me.changePasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent changePasswordCompleted(Me, New changePasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaimsList(<System.Xml.Serialization.XmlElementAttribute("getClaimsList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getClaimsList1 As getClaimsList) As <System.Xml.Serialization.XmlElementAttribute("getClaimsListResponse", Namespace:="http://wstk.elpl.crif.com/")> getClaimsListResponse
            ' A list reply still arrives as one getClaimsListResponse object. Invoke does not
            ' split it, and any collection inside is whatever the XML serializer builds from the
            ' reply element.
            Dim results() As Object = Me.Invoke("getClaimsList", New Object() {getClaimsList1})
            Return CType(results(0),getClaimsListResponse)
        End Function
        
        Public Overloads Sub getClaimsListAsync(ByVal getClaimsList1 As getClaimsList)
            Me.getClaimsListAsync(getClaimsList1, Nothing)
        End Sub
        
        Public Overloads Sub getClaimsListAsync(ByVal getClaimsList1 As getClaimsList, ByVal userState As Object)
            ' The guard and the assignment are not synchronized. If two threads make their first
            ' getClaimsListAsync call at the same moment, each may build a delegate, and either
            ' one is kept; both point to the same handler method.
            If (Me.getClaimsListOperationCompleted Is Nothing) Then
                Me.getClaimsListOperationCompleted = AddressOf Me.OngetClaimsListOperationCompleted
            End If
            ' A second call made while an earlier one is still pending starts an independent
            ' request. Both completions go to the same handler and are distinguished only by
            ' UserState.
            Me.InvokeAsync("getClaimsList", New Object() {getClaimsList1}, Me.getClaimsListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetClaimsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getClaimsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' getClaimsListCompletedEventArgs receives the state and outcome in the order
                ' Results, Error, Cancelled, UserState, the same order as every other completion
                ' in this client.
                RaiseEvent getClaimsListCompleted(Me, New getClaimsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getClaimsStatus(<System.Xml.Serialization.XmlElementAttribute("getClaimsStatus", Namespace:="http://wstk.elpl.crif.com/")> ByVal getClaimsStatus1 As getClaimsStatus) As <System.Xml.Serialization.XmlElementAttribute("getClaimsStatusResponse", Namespace:="http://wstk.elpl.crif.com/")> getClaimsStatusResponse
            ' With the base class default Timeout of 100000 milliseconds, a service that never
            ' answers keeps this call blocked for 100 seconds before a WebException is thrown.
            Dim results() As Object = Me.Invoke("getClaimsStatus", New Object() {getClaimsStatus1})
            Return CType(results(0),getClaimsStatusResponse)
        End Function
        
        Public Overloads Sub getClaimsStatusAsync(ByVal getClaimsStatus1 As getClaimsStatus)
            Me.getClaimsStatusAsync(getClaimsStatus1, Nothing)
        End Sub
        
        ''' <summary>
        ''' For example, passing a claim identifier as userState lets the getClaimsStatusCompleted
        ''' handler match each reply to its request when several status queries overlap.
        ''' </summary>
        Public Overloads Sub getClaimsStatusAsync(ByVal getClaimsStatus1 As getClaimsStatus, ByVal userState As Object)
            If (Me.getClaimsStatusOperationCompleted Is Nothing) Then
                Me.getClaimsStatusOperationCompleted = AddressOf Me.OngetClaimsStatusOperationCompleted
            End If
            Me.InvokeAsync("getClaimsStatus", New Object() {getClaimsStatus1}, Me.getClaimsStatusOperationCompleted, userState)
        End Sub
        
        Private Sub OngetClaimsStatusOperationCompleted(ByVal arg As Object)
            ' Without subscribers the completion is dropped, including any Error, so a failed
            ' asynchronous call goes unnoticed unless a handler is attached.
            If (Not (Me.getClaimsStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getClaimsStatusCompleted(Me, New getClaimsStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getHospitalsList(<System.Xml.Serialization.XmlElementAttribute("getHospitalsList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getHospitalsList1 As getHospitalsList) As <System.Xml.Serialization.XmlElementAttribute("getHospitalsListResponse", Namespace:="http://wstk.elpl.crif.com/")> getHospitalsListResponse
            ' The request and reply types are tied to this method by the XmlElementAttribute
            ' names; renaming the method alone leaves the wire element names unchanged.
            Dim results() As Object = Me.Invoke("getHospitalsList", New Object() {getHospitalsList1})
            Return CType(results(0),getHospitalsListResponse)
        End Function
        
        Public Overloads Sub getHospitalsListAsync(ByVal getHospitalsList1 As getHospitalsList)
            Me.getHospitalsListAsync(getHospitalsList1, Nothing)
        End Sub
        
        Public Overloads Sub getHospitalsListAsync(ByVal getHospitalsList1 As getHospitalsList, ByVal userState As Object)
            ' Lazily set on first use, then never reset for the life of the instance.
            If (Me.getHospitalsListOperationCompleted Is Nothing) Then
                Me.getHospitalsListOperationCompleted = AddressOf Me.OngetHospitalsListOperationCompleted
            End If
            ' The string must stay identical to the name of the blocking method, because the base
            ' class uses it to find the SOAP and XML mapping for the call.
            Me.InvokeAsync("getHospitalsList", New Object() {getHospitalsList1}, Me.getHospitalsListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetHospitalsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getHospitalsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled call still raises getHospitalsListCompleted, with Cancelled set to
                ' True.
                RaiseEvent getHospitalsListCompleted(Me, New getHospitalsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getMyUsersList(<System.Xml.Serialization.XmlElementAttribute("getMyUsersList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getMyUsersList1 As getMyUsersList) As <System.Xml.Serialization.XmlElementAttribute("getMyUsersListResponse", Namespace:="http://wstk.elpl.crif.com/")> getMyUsersListResponse
            ' Blocks for the full round trip. For a UI thread, getMyUsersListAsync avoids freezing
            ' the interface while the reply is awaited.
            Dim results() As Object = Me.Invoke("getMyUsersList", New Object() {getMyUsersList1})
            Return CType(results(0),getMyUsersListResponse)
        End Function
        
        Public Overloads Sub getMyUsersListAsync(ByVal getMyUsersList1 As getMyUsersList)
            Me.getMyUsersListAsync(getMyUsersList1, Nothing)
        End Sub
        
        Public Overloads Sub getMyUsersListAsync(ByVal getMyUsersList1 As getMyUsersList, ByVal userState As Object)
            ' The field starts as Nothing because it is first assigned here, so it stays Nothing
            ' until the first asynchronous getMyUsersList call.
            If (Me.getMyUsersListOperationCompleted Is Nothing) Then
                Me.getMyUsersListOperationCompleted = AddressOf Me.OngetMyUsersListOperationCompleted
            End If
            Me.InvokeAsync("getMyUsersList", New Object() {getMyUsersList1}, Me.getMyUsersListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetMyUsersListOperationCompleted(ByVal arg As Object)
            ' The handler list is read once, at the moment the completion is processed.
            If (Not (Me.getMyUsersListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getMyUsersListCompleted(Me, New getMyUsersListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getNotificationsList(<System.Xml.Serialization.XmlElementAttribute("getNotificationsList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getNotificationsList1 As getNotificationsList) As <System.Xml.Serialization.XmlElementAttribute("getNotificationsListResponse", Namespace:="http://wstk.elpl.crif.com/")> getNotificationsListResponse
            ' The returned getNotificationsListResponse is a new object deserialized from this
            ' reply. It does not share state with the results of earlier calls.
            Dim results() As Object = Me.Invoke("getNotificationsList", New Object() {getNotificationsList1})
            Return CType(results(0),getNotificationsListResponse)
        End Function
        
        Public Overloads Sub getNotificationsListAsync(ByVal getNotificationsList1 As getNotificationsList)
            Me.getNotificationsListAsync(getNotificationsList1, Nothing)
        End Sub
        
        Public Overloads Sub getNotificationsListAsync(ByVal getNotificationsList1 As getNotificationsList, ByVal userState As Object)
            ' Same lazy delegate caching as the other operations; the delegate holds a reference
            ' to this client instance.
            If (Me.getNotificationsListOperationCompleted Is Nothing) Then
                Me.getNotificationsListOperationCompleted = AddressOf Me.OngetNotificationsListOperationCompleted
            End If
            ' userState is not copied or validated; the same reference comes back as UserState in
            ' getNotificationsListCompleted.
            Me.InvokeAsync("getNotificationsList", New Object() {getNotificationsList1}, Me.getNotificationsListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetNotificationsListOperationCompleted(ByVal arg As Object)
            If (Not (Me.getNotificationsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getNotificationsListCompleted(Me, New getNotificationsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getOrganisation(<System.Xml.Serialization.XmlElementAttribute("getOrganisation", Namespace:="http://wstk.elpl.crif.com/")> ByVal getOrganisation1 As getOrganisation) As <System.Xml.Serialization.XmlElementAttribute("getOrganisationResponse", Namespace:="http://wstk.elpl.crif.com/")> getOrganisationResponse
            ' A single getOrganisation object forms the whole body; there is no wrapper element
            ' and no second parameter.
            Dim results() As Object = Me.Invoke("getOrganisation", New Object() {getOrganisation1})
            Return CType(results(0),getOrganisationResponse)
        End Function
        
        Public Overloads Sub getOrganisationAsync(ByVal getOrganisation1 As getOrganisation)
            Me.getOrganisationAsync(getOrganisation1, Nothing)
        End Sub
        
        Public Overloads Sub getOrganisationAsync(ByVal getOrganisation1 As getOrganisation, ByVal userState As Object)
            ' After the first call, the If test always fails for this instance, so only the
            ' InvokeAsync line runs.
            If (Me.getOrganisationOperationCompleted Is Nothing) Then
                Me.getOrganisationOperationCompleted = AddressOf Me.OngetOrganisationOperationCompleted
            End If
            Me.InvokeAsync("getOrganisation", New Object() {getOrganisation1}, Me.getOrganisationOperationCompleted, userState)
        End Sub
        
        Private Sub OngetOrganisationOperationCompleted(ByVal arg As Object)
            If (Not (Me.getOrganisationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A new event args object is built for every completion, so handlers can keep it
                ' without it being overwritten by a later call.
                RaiseEvent getOrganisationCompleted(Me, New getOrganisationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getPrintableDocument(<System.Xml.Serialization.XmlElementAttribute("getPrintableDocument", Namespace:="http://wstk.elpl.crif.com/")> ByVal getPrintableDocument1 As getPrintableDocument) As <System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentResponse", Namespace:="http://wstk.elpl.crif.com/")> getPrintableDocumentResponse
            ' However large the reply is, it is deserialized in full before this method returns.
            Dim results() As Object = Me.Invoke("getPrintableDocument", New Object() {getPrintableDocument1})
            Return CType(results(0),getPrintableDocumentResponse)
        End Function
        
        Public Overloads Sub getPrintableDocumentAsync(ByVal getPrintableDocument1 As getPrintableDocument)
            Me.getPrintableDocumentAsync(getPrintableDocument1, Nothing)
        End Sub
        
        Public Overloads Sub getPrintableDocumentAsync(ByVal getPrintableDocument1 As getPrintableDocument, ByVal userState As Object)
            ' The delegate field is per instance, so two client objects each build their own
            ' delegate on first use.
            If (Me.getPrintableDocumentOperationCompleted Is Nothing) Then
                Me.getPrintableDocumentOperationCompleted = AddressOf Me.OngetPrintableDocumentOperationCompleted
            End If
            Me.InvokeAsync("getPrintableDocument", New Object() {getPrintableDocument1}, Me.getPrintableDocumentOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPrintableDocumentOperationCompleted(ByVal arg As Object)
            If (Not (Me.getPrintableDocumentCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised once per completed call; there is no progress notification between the
                ' start and this event.
                RaiseEvent getPrintableDocumentCompleted(Me, New getPrintableDocumentCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getPrintableDocumentsList(<System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentsList", Namespace:="http://wstk.elpl.crif.com/")> ByVal getPrintableDocumentsList1 As getPrintableDocumentsList) As <System.Xml.Serialization.XmlElementAttribute("getPrintableDocumentsListResponse", Namespace:="http://wstk.elpl.crif.com/")> getPrintableDocumentsListResponse
            ' Casts element 0 to getPrintableDocumentsListResponse; a reply element of another
            ' name fails during deserialization inside Invoke, before this cast is reached.
            Dim results() As Object = Me.Invoke("getPrintableDocumentsList", New Object() {getPrintableDocumentsList1})
            Return CType(results(0),getPrintableDocumentsListResponse)
        End Function
        
        Public Overloads Sub getPrintableDocumentsListAsync(ByVal getPrintableDocumentsList1 As getPrintableDocumentsList)
            Me.getPrintableDocumentsListAsync(getPrintableDocumentsList1, Nothing)
        End Sub
        
        Public Overloads Sub getPrintableDocumentsListAsync(ByVal getPrintableDocumentsList1 As getPrintableDocumentsList, ByVal userState As Object)
            ' Same caching rule as every other async method: build once, then reuse.
            If (Me.getPrintableDocumentsListOperationCompleted Is Nothing) Then
                Me.getPrintableDocumentsListOperationCompleted = AddressOf Me.OngetPrintableDocumentsListOperationCompleted
            End If
            Me.InvokeAsync("getPrintableDocumentsList", New Object() {getPrintableDocumentsList1}, Me.getPrintableDocumentsListOperationCompleted, userState)
        End Sub
        
        Private Sub OngetPrintableDocumentsListOperationCompleted(ByVal arg As Object)
            ' The completed-event field is read without a lock; a handler removed on another
            ' thread during this check may still be called once.
            If (Not (Me.getPrintableDocumentsListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getPrintableDocumentsListCompleted(Me, New getPrintableDocumentsListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function getSystemProcessVersion(<System.Xml.Serialization.XmlElementAttribute("getSystemProcessVersion", Namespace:="http://wstk.elpl.crif.com/")> ByVal getSystemProcessVersion1 As getSystemProcessVersion) As <System.Xml.Serialization.XmlElementAttribute("getSystemProcessVersionResponse", Namespace:="http://wstk.elpl.crif.com/")> getSystemProcessVersionResponse
            ' The blocking form is convenient for a one-off query made at start-up, where waiting
            ' for the reply is acceptable.
            Dim results() As Object = Me.Invoke("getSystemProcessVersion", New Object() {getSystemProcessVersion1})
            Return CType(results(0),getSystemProcessVersionResponse)
        End Function
        
        Public Overloads Sub getSystemProcessVersionAsync(ByVal getSystemProcessVersion1 As getSystemProcessVersion)
            Me.getSystemProcessVersionAsync(getSystemProcessVersion1, Nothing)
        End Sub
        
        Public Overloads Sub getSystemProcessVersionAsync(ByVal getSystemProcessVersion1 As getSystemProcessVersion, ByVal userState As Object)
            ' First use creates the delegate, and every later call reuses it.
            If (Me.getSystemProcessVersionOperationCompleted Is Nothing) Then
                Me.getSystemProcessVersionOperationCompleted = AddressOf Me.OngetSystemProcessVersionOperationCompleted
            End If
            Me.InvokeAsync("getSystemProcessVersion", New Object() {getSystemProcessVersion1}, Me.getSystemProcessVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OngetSystemProcessVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.getSystemProcessVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error and Cancelled are forwarded unchanged, so the handler sees exactly what
                ' InvokeAsync reported.
                RaiseEvent getSystemProcessVersionCompleted(Me, New getSystemProcessVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function lockClaim(<System.Xml.Serialization.XmlElementAttribute("lockClaim", Namespace:="http://wstk.elpl.crif.com/")> ByVal lockClaim1 As lockClaim) As <System.Xml.Serialization.XmlElementAttribute("lockClaimResponse", Namespace:="http://wstk.elpl.crif.com/")> lockClaimResponse
            ' Each call is a separate request; this client keeps no record of which calls to
            ' lockClaim have been made.
            Dim results() As Object = Me.Invoke("lockClaim", New Object() {lockClaim1})
            Return CType(results(0),lockClaimResponse)
        End Function
        
        Public Overloads Sub lockClaimAsync(ByVal lockClaim1 As lockClaim)
            Me.lockClaimAsync(lockClaim1, Nothing)
        End Sub
        
        Public Overloads Sub lockClaimAsync(ByVal lockClaim1 As lockClaim, ByVal userState As Object)
            ' First lockClaimAsync call on this instance creates the delegate; later ones reuse
            ' it.
            If (Me.lockClaimOperationCompleted Is Nothing) Then
                Me.lockClaimOperationCompleted = AddressOf Me.OnlockClaimOperationCompleted
            End If
            ' As with the other operations, a distinct userState per pending call lets the handler
            ' tell overlapping lockClaim replies apart.
            Me.InvokeAsync("lockClaim", New Object() {lockClaim1}, Me.lockClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnlockClaimOperationCompleted(ByVal arg As Object)
            ' No subscriber means no event args and no notification.
            If (Not (Me.lockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent lockClaimCompleted(Me, New lockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function reassignToAnotherCM(<System.Xml.Serialization.XmlElementAttribute("reassignToAnotherCM", Namespace:="http://wstk.elpl.crif.com/")> ByVal reassignToAnotherCM1 As reassignToAnotherCM) As <System.Xml.Serialization.XmlElementAttribute("reassignToAnotherCMResponse", Namespace:="http://wstk.elpl.crif.com/")> reassignToAnotherCMResponse
            ' Sends the reassignToAnotherCM object as the bare body and waits for a
            ' reassignToAnotherCMResponse element.
            Dim results() As Object = Me.Invoke("reassignToAnotherCM", New Object() {reassignToAnotherCM1})
            Return CType(results(0),reassignToAnotherCMResponse)
        End Function
        
        Public Overloads Sub reassignToAnotherCMAsync(ByVal reassignToAnotherCM1 As reassignToAnotherCM)
            Me.reassignToAnotherCMAsync(reassignToAnotherCM1, Nothing)
        End Sub
        
        Public Overloads Sub reassignToAnotherCMAsync(ByVal reassignToAnotherCM1 As reassignToAnotherCM, ByVal userState As Object)
            ' Lazily cached delegate, shared by every reassignToAnotherCMAsync call on this
            ' instance.
            If (Me.reassignToAnotherCMOperationCompleted Is Nothing) Then
                Me.reassignToAnotherCMOperationCompleted = AddressOf Me.OnreassignToAnotherCMOperationCompleted
            End If
            Me.InvokeAsync("reassignToAnotherCM", New Object() {reassignToAnotherCM1}, Me.reassignToAnotherCMOperationCompleted, userState)
        End Sub
        
        Private Sub OnreassignToAnotherCMOperationCompleted(ByVal arg As Object)
            If (Not (Me.reassignToAnotherCMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender is this client, and UserState is exactly what the caller passed to
                ' reassignToAnotherCMAsync.
                RaiseEvent reassignToAnotherCMCompleted(Me, New reassignToAnotherCMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function rejectClaimToCR(<System.Xml.Serialization.XmlElementAttribute("rejectClaimToCR", Namespace:="http://wstk.elpl.crif.com/")> ByVal rejectClaimToCR1 As rejectClaimToCR) As <System.Xml.Serialization.XmlElementAttribute("rejectClaimToCRResponse", Namespace:="http://wstk.elpl.crif.com/")> rejectClaimToCRResponse
            ' Blocks until the rejectClaimToCR reply arrives. Faults and transport errors
            ' propagate to the caller as exceptions.
            Dim results() As Object = Me.Invoke("rejectClaimToCR", New Object() {rejectClaimToCR1})
            Return CType(results(0),rejectClaimToCRResponse)
        End Function
        
        Public Overloads Sub rejectClaimToCRAsync(ByVal rejectClaimToCR1 As rejectClaimToCR)
            ' Forwards Nothing as userState.
            Me.rejectClaimToCRAsync(rejectClaimToCR1, Nothing)
        End Sub
        
        Public Overloads Sub rejectClaimToCRAsync(ByVal rejectClaimToCR1 As rejectClaimToCR, ByVal userState As Object)
            ' On the first call the field is Nothing, so a delegate to
            ' OnrejectClaimToCROperationCompleted is created and kept for later calls.
            If (Me.rejectClaimToCROperationCompleted Is Nothing) Then
                Me.rejectClaimToCROperationCompleted = AddressOf Me.OnrejectClaimToCROperationCompleted
            End If
            ' Starts the request and returns at once; the outcome is delivered later through that
            ' cached delegate.
            Me.InvokeAsync("rejectClaimToCR", New Object() {rejectClaimToCR1}, Me.rejectClaimToCROperationCompleted, userState)
        End Sub
        
    End Class
    
End Namespace

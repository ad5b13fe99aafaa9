' Calls a SOAP web service over HTTP and defines the XML-serializable request and response types
' those calls exchange. Each operation has a blocking method that hands its request object to
' Invoke and casts the first returned element to the typed response. It also has an Async pair
' that starts InvokeAsync with a completion delegate created on first use; that delegate turns the
' InvokeCompletedEventArgs into typed event args and raises the operation's Completed event only
' when a handler is attached. The userState given to an Async call is the handle CancelAsync uses,
' and it comes back in the completion event. On the data side, baseDTO and response act as
' polymorphic roots whose XmlInclude lists let the serializer read and write derived types tagged
' with xsi:type. Value-type members that have a Specified companion flag are written only when
' that flag is True.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for asynchronous setStage2SPFAgreementDecision calls. InvokeAsync
        ''' passes it an Object that is really an InvokeCompletedEventArgs, and this method turns
        ''' that into the operation's typed Completed event.
        ''' </summary>
        Private Sub OnsetStage2SPFAgreementDecisionOperationCompleted(ByVal arg As Object)
            ' setStage2SPFAgreementDecisionCompletedEvent is the hidden delegate field Visual
            ' Basic creates for the event. It is Nothing while no handler is attached, and in that
            ' case the result is dropped without building event args.
            If (Not (Me.setStage2SPFAgreementDecisionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. A handler must
                ' check Error and Cancelled before relying on the result, and can use UserState to
                ' tell which of several concurrent calls finished.
                RaiseEvent setStage2SPFAgreementDecisionCompleted(Me, New setStage2SPFAgreementDecisionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function setStage2SPFCounterOfferNeeded(<System.Xml.Serialization.XmlElementAttribute("setStage2SPFCounterOfferNeeded", [Namespace]:="http://wstk.pip.crif.com/")> ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded) As <System.Xml.Serialization.XmlElementAttribute("setStage2SPFCounterOfferNeededResponse", [Namespace]:="http://wstk.pip.crif.com/")> setStage2SPFCounterOfferNeededResponse
            ' With the Bare parameter style, the request object itself becomes the SOAP body
            ' element, named and namespaced by the XmlElement attribute on the parameter. Invoke
            ' blocks until the reply arrives and returns the deserialized output parts. A SOAP
            ' fault from the server is thrown as a SoapException rather than returned.
            Dim results() As Object = Me.Invoke("setStage2SPFCounterOfferNeeded", New Object() {setStage2SPFCounterOfferNeeded1})
            ' This operation has one output part, so element 0 is the whole response. If the reply
            ' body held no such element, the cast of Nothing simply returns Nothing.
            Return CType(results(0),setStage2SPFCounterOfferNeededResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub setStage2SPFCounterOfferNeededAsync(ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded)
            ' Starts the call with Nothing as userState. The completion event then reports Nothing
            ' as UserState, and the caller has no token of its own to pass to CancelAsync for this
            ' call.
            Me.setStage2SPFCounterOfferNeededAsync(setStage2SPFCounterOfferNeeded1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub setStage2SPFCounterOfferNeededAsync(ByVal setStage2SPFCounterOfferNeeded1 As setStage2SPFCounterOfferNeeded, ByVal userState As Object)
            ' The completion delegate is created on the first asynchronous call and kept in a
            ' field. Later calls on the same instance reuse that one delegate instead of
            ' allocating a new one each time.
            If (Me.setStage2SPFCounterOfferNeededOperationCompleted Is Nothing) Then
                Me.setStage2SPFCounterOfferNeededOperationCompleted = AddressOf Me.OnsetStage2SPFCounterOfferNeededOperationCompleted
            End If
            ' InvokeAsync returns at once. When the reply, a fault or a cancellation arrives, the
            ' stored callback runs through the SynchronizationContext captured at this point, so
            ' in a Windows Forms or WPF application the Completed event fires on the thread that
            ' started the call.
            Me.InvokeAsync("setStage2SPFCounterOfferNeeded", New Object() {setStage2SPFCounterOfferNeeded1}, Me.setStage2SPFCounterOfferNeededOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Same completion path as the agreement-decision callback, but it raises
        ''' setStage2SPFCounterOfferNeededCompleted. Handlers subscribed to other operations' events
        ''' are therefore not called for this reply.
        ''' </summary>
        Private Sub OnsetStage2SPFCounterOfferNeededOperationCompleted(ByVal arg As Object)
            If (Not (Me.setStage2SPFCounterOfferNeededCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent setStage2SPFCounterOfferNeededCompleted(Me, New setStage2SPFCounterOfferNeededCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function stateFraud(<System.Xml.Serialization.XmlElementAttribute("stateFraud", [Namespace]:="http://wstk.pip.crif.com/")> ByVal stateFraud1 As stateFraud) As <System.Xml.Serialization.XmlElementAttribute("stateFraudResponse", [Namespace]:="http://wstk.pip.crif.com/")> stateFraudResponse
            ' stateFraud makes the same blocking round trip: the stateFraud request becomes the
            ' body element and the stateFraudResponse element is read back. A transport error or
            ' SOAP fault is thrown from Invoke straight to this caller.
            Dim results() As Object = Me.Invoke("stateFraud", New Object() {stateFraud1})
            Return CType(results(0),stateFraudResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub stateFraudAsync(ByVal stateFraud1 As stateFraud)
            Me.stateFraudAsync(stateFraud1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub stateFraudAsync(ByVal stateFraud1 As stateFraud, ByVal userState As Object)
            ' stateFraudOperationCompleted is a delegate field separate from the other operations'
            ' fields, so each operation routes its replies to its own callback and event.
            If (Me.stateFraudOperationCompleted Is Nothing) Then
                Me.stateFraudOperationCompleted = AddressOf Me.OnstateFraudOperationCompleted
            End If
            ' The request goes in a one-element array because InvokeAsync takes the operation's
            ' parameters as an object array in declaration order. Here the single Bare parameter
            ' is the whole body.
            Me.InvokeAsync("stateFraud", New Object() {stateFraud1}, Me.stateFraudOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' stateFraudCompleted is raised only when someone has subscribed. An unobserved
        ''' asynchronous stateFraud call therefore ends silently, even when it failed, because the
        ''' error exists only in the event args.
        ''' </summary>
        Private Sub OnstateFraudOperationCompleted(ByVal arg As Object)
            If (Not (Me.stateFraudCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent stateFraudCompleted(Me, New stateFraudCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function unlockClaim(<System.Xml.Serialization.XmlElementAttribute("unlockClaim", [Namespace]:="http://wstk.pip.crif.com/")> ByVal unlockClaim1 As unlockClaim) As <System.Xml.Serialization.XmlElementAttribute("unlockClaimResponse", [Namespace]:="http://wstk.pip.crif.com/")> unlockClaimResponse
            ' unlockClaim returns an unlockClaimResponse whose single response member carries the
            ' code, message, details and trace that describe the outcome.
            Dim results() As Object = Me.Invoke("unlockClaim", New Object() {unlockClaim1})
            Return CType(results(0),unlockClaimResponse)
        End Function
        
        '''<remarks/>
        Public Overloads Sub unlockClaimAsync(ByVal unlockClaim1 As unlockClaim)
            ' Starts unlockClaim without a userState. Use the two-argument overload when the call
            ' may need to be cancelled or told apart from other pending calls.
            Me.unlockClaimAsync(unlockClaim1, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub unlockClaimAsync(ByVal unlockClaim1 As unlockClaim, ByVal userState As Object)
            If (Me.unlockClaimOperationCompleted Is Nothing) Then
                Me.unlockClaimOperationCompleted = AddressOf Me.OnunlockClaimOperationCompleted
            End If
            Me.InvokeAsync("unlockClaim", New Object() {unlockClaim1}, Me.unlockClaimOperationCompleted, userState)
        End Sub
        
        Private Sub OnunlockClaimOperationCompleted(ByVal arg As Object)
            If (Not (Me.unlockClaimCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Cancelled is True here when CancelAsync was called with this call's userState
                ' before the reply was processed.
                RaiseEvent unlockClaimCompleted(Me, New unlockClaimCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards straight to the base implementation. Shadows only hides the inherited
            ' member, so calling through a SoapHttpClientProtocol reference reaches the same code.
            ' The pending call started with this userState is aborted, and its completion event is
            ' raised with Cancelled set.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing or String.Empty argument returns False before reaching the Uri
            ' constructor, which would throw on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string must be an absolute URI. A relative path or malformed text makes
            ' the constructor throw UriFormatException, and nothing here catches it.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the explicit port when the URL gives one and otherwise the scheme's default.
            ' A localhost URL with no port therefore gets 80 or 443, falls below 1024 and is not
            ' counted as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class acceptClaim
        
        ''' <summary>
        ''' Request body for acceptClaim: the claim identifiers, the insurer's reference and an
        ''' access token. A reference member left as Nothing is omitted from the XML entirely,
        ''' because these elements are not marked nullable.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Strings here tell Nothing apart from empty. Nothing omits the element, while an empty
        ''' string writes an empty element.
        ''' </summary>
        Private insurerClaimReferenceNumberField As String
        
        ''' <summary>
        ''' Sent as an ordinary element of the request body. This class stores whatever value is
        ''' assigned and performs no validation of it.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property insurerClaimReferenceNumber() As String
            Get
                Return Me.insurerClaimReferenceNumberField
            End Get
            Set
                Me.insurerClaimReferenceNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class claimData
        Inherits baseDTO
        
        ''' <summary>
        ''' claimData derives from baseDTO, and baseDTO names it in its XmlInclude list. That lets
        ''' the serializer accept a claimData wherever a baseDTO is declared, tagging it with
        ''' xsi:type.
        ''' </summary>
        Private activityEngineGuidField As String
        
        ''' <summary>
        ''' Both identifiers are free-form strings with no format check, so whatever text is
        ''' assigned is sent as is.
        ''' </summary>
        Private applicationIdField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property activityEngineGuid() As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(userInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(systemProcessVersion)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(insurerInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(searchClaimCriteria)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(notification)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(hospital)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claim)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimData)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(address)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentInput)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment))>  _
    Partial Public Class baseDTO
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class unlockClaimResponse
        
        ''' <summary>
        ''' Declared as the base response type, but response lists its subclasses in XmlInclude. The
        ''' deserializer may therefore create a derived instance when the reply carries an xsi:type,
        ''' and TypeOf checks on this member can succeed for those subclasses.
        ''' </summary>
        Private responseField As response
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property response() As response
            Get
                Return Me.responseField
            End Get
            Set
                Me.responseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(userInfosListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(systemProcessVersionResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(insurerIndexList)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationInfosListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(notificationsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(hospitalsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfo2Response)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfoResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(stringResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tokenResponse))>  _
    Partial Public Class response
        
        ''' <summary>
        ''' code is a value type and cannot be Nothing, so codeFieldSpecified records whether it
        ''' takes part in serialization. When the server omits the element, code keeps the enum's
        ''' zero value and codeSpecified stays False. Check codeSpecified before trusting code.
        ''' </summary>
        Private codeField As responseCode
        
        Private codeFieldSpecified As Boolean
        
        ''' <summary>
        ''' message, details and trace are plain strings that stay Nothing when the reply leaves
        ''' them out.
        ''' </summary>
        Private messageField As String
        
        Private detailsField As String
        
        Private traceField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property code() As responseCode
            Get
                Return Me.codeField
            End Get
            Set
                ' Setting code does not set codeSpecified. When building a response object to
                ' serialize, set both, or the code element is silently dropped.
                Me.codeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codeSpecified() As Boolean
            Get
                ' Marked XmlIgnore, so the flag is never written as an element of its own.
                ' XmlSerializer reads it to decide whether to write code, and sets it to True when
                ' it reads a code element.
                Return Me.codeFieldSpecified
            End Get
            Set
                Me.codeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property details() As String
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property trace() As String
            Get
                Return Me.traceField
            End Get
            Set
                Me.traceField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class userInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' Each array item is written as a repeated userInfosList element directly inside the
        ''' response, with no wrapper element. IsNullable lets a Nothing entry go out as an element
        ''' marked xsi:nil instead of being skipped. Callers should be ready for both a Nothing
        ''' array and an array containing Nothing entries.
        ''' </summary>
        Private userInfosListField() As userInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("userInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property userInfosList() As userInfo()
            Get
                Return Me.userInfosListField
            End Get
            Set
                Me.userInfosListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class userInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' userEnabled is the only value-type member of userInfo, and so it is the only one with a
        ''' Specified companion; the string members simply read as Nothing when absent.
        ''' </summary>
        Private userBranchIdField As String
        
        Private userEnabledField As Boolean
        
        ''' <summary>
        ''' Worked case: a reply without userEnabled leaves userEnabled False and
        ''' userEnabledSpecified False, while a reply with userEnabled false gives False and True.
        ''' Only this flag separates unknown from disabled.
        ''' </summary>
        Private userEnabledFieldSpecified As Boolean
        
        Private userIdField As String
        
        Private userNameField As String
        
        Private userOrganisationIdField As String
        
        Private userProfileField As String
        
        Private userSecondNameField As String
        
        Private userSurnameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userBranchId() As String
            Get
                Return Me.userBranchIdField
            End Get
            Set
                Me.userBranchIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userEnabled() As Boolean
            Get
                Return Me.userEnabledField
            End Get
            Set
                ' When sending, also assign userEnabledSpecified = True; otherwise the value set
                ' here is not written.
                Me.userEnabledField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property userEnabledSpecified() As Boolean
            Get
                Return Me.userEnabledFieldSpecified
            End Get
            Set
                Me.userEnabledFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userOrganisationId() As String
            Get
                Return Me.userOrganisationIdField
            End Get
            Set
                Me.userOrganisationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userProfile() As String
            Get
                Return Me.userProfileField
            End Get
            Set
                Me.userProfileField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userSecondName() As String
            Get
                Return Me.userSecondNameField
            End Get
            Set
                Me.userSecondNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userSurname() As String
            Get
                Return Me.userSurnameField
            End Get
            Set
                Me.userSurnameField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class systemProcessVersionResponse
        Inherits response
        
        ''' <summary>
        ''' Holds a single systemProcessVersion. Like every response subclass, it also inherits
        ''' code, message, details and trace.
        ''' </summary>
        Private systemProcessVersionField As systemProcessVersion
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property systemProcessVersion() As systemProcessVersion
            Get
                Return Me.systemProcessVersionField
            End Get
            Set
                Me.systemProcessVersionField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class systemProcessVersion
        Inherits baseDTO
        
        Private processNameField As String
        
        ''' <summary>
        ''' versionMajor and versionMinor are Integers with no Specified flags. They are therefore
        ''' always written, and a missing element reads back as 0, so a reply lacking versionMinor
        ''' looks the same as one whose minor part is 0.
        ''' </summary>
        Private versionMajorField As Integer
        
        Private versionMinorField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property processName() As String
            Get
                Return Me.processNameField
            End Get
            Set
                Me.processNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property versionMajor() As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set
                Me.versionMajorField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property versionMinor() As Integer
            Get
                Return Me.versionMinorField
            End Get
            Set
                Me.versionMinorField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class insurerIndexList
        Inherits response
        
        ''' <summary>
        ''' insurerIndexList derives from response even though its name suggests a plain list, so it
        ''' carries the status members as well as the insurer entries. Entries arrive as repeated
        ''' insurerInfoList elements and may include nil items.
        ''' </summary>
        Private insurerInfoListField() As insurerInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("insurerInfoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property insurerInfoList() As insurerInfo()
            Get
                Return Me.insurerInfoListField
            End Get
            Set
                Me.insurerInfoListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class insurerInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Every insurerInfo member is a string, so an absent element and an element set to Nothing
        ''' both read as Nothing, and no Specified flags are needed.
        ''' </summary>
        Private contactNameField As String
        
        Private insurerNameField As String
        
        Private rapidInsurerIdField As String
        
        Private rapidInsurerNameField As String
        
        Private rapidInsurerPathField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property contactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property insurerName() As String
            Get
                Return Me.insurerNameField
            End Get
            Set
                Me.insurerNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property rapidInsurerId() As String
            Get
                Return Me.rapidInsurerIdField
            End Get
            Set
                Me.rapidInsurerIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property rapidInsurerName() As String
            Get
                Return Me.rapidInsurerNameField
            End Get
            Set
                Me.rapidInsurerNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property rapidInsurerPath() As String
            Get
                Return Me.rapidInsurerPathField
            End Get
            Set
                Me.rapidInsurerPathField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class organisationInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' Items are typed as organisationInfo, but organisationInfo lists organisation in
        ''' XmlInclude. An entry written with xsi:type organisation therefore deserializes as an
        ''' organisation carrying an address, so use TypeOf before casting.
        ''' </summary>
        Private organisationInfosListField() As organisationInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("organisationInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property organisationInfosList() As organisationInfo()
            Get
                Return Me.organisationInfosListField
            End Get
            Set
                Me.organisationInfosListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation))>  _
    Partial Public Class organisationInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' organisation inherits these three identifying fields unchanged and adds only an address.
        ''' </summary>
        Private organisationIdField As String
        
        Private organisationNameField As String
        
        Private organisationPathField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationId() As String
            Get
                Return Me.organisationIdField
            End Get
            Set
                Me.organisationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationPath() As String
            Get
                Return Me.organisationPathField
            End Get
            Set
                Me.organisationPathField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class organisation
        Inherits organisationInfo
        
        ''' <summary>
        ''' address is itself a baseDTO. Leaving it Nothing omits the address element, and the
        ''' organisation then serializes like a plain organisationInfo apart from its xsi:type.
        ''' </summary>
        Private addressField As address
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property address() As address
            Get
                Return Me.addressField
            End Get
            Set
                Me.addressField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class address
        Inherits baseDTO
        
        ''' <summary>
        ''' Every address member is a string, including houseNumber and postCode. Values such as
        ''' 12A, or postcodes with letters, spaces or leading zeros, pass through unchanged.
        ''' </summary>
        Private addressTypeField As String
        
        Private cityField As String
        
        Private countryField As String
        
        Private countyField As String
        
        Private districtField As String
        
        Private houseNameField As String
        
        ''' <summary>
        ''' houseNumber sits beside houseName, so an address can carry either or both; no rule in
        ''' this class requires either one.
        ''' </summary>
        Private houseNumberField As String
        
        Private postCodeField As String
        
        Private street1Field As String
        
        Private street2Field As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressType() As String
            Get
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property county() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property district() As String
            Get
                Return Me.districtField
            End Get
            Set
                Me.districtField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property houseName() As String
            Get
                Return Me.houseNameField
            End Get
            Set
                Me.houseNameField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property houseNumber() As String
            Get
                Return Me.houseNumberField
            End Get
            Set
                Me.houseNumberField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property postCode() As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property street1() As String
            Get
                Return Me.street1Field
            End Get
            Set
                Me.street1Field = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property street2() As String
            Get
                Return Me.street2Field
            End Get
            Set
                Me.street2Field = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class notificationsListResponse
        Inherits response
        
        ''' <summary>
        ''' notificationsList uses the same flat, nillable array layout as the other list responses,
        ''' so the same checks for Nothing apply.
        ''' </summary>
        Private notificationsListField() As notification
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("notificationsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property notificationsList() As notification()
            Get
                Return Me.notificationsListField
            End Get
            Set
                Me.notificationsListField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class notification
        Inherits baseDTO
        
        ''' <summary>
        ''' notification keeps formattedDate and notificationDateTime as independent fields. Nothing
        ''' here derives one from the other, so they can disagree if set separately.
        ''' </summary>
        Private applicationIdField As String
        
        Private formattedDateField As String
        
        Private notificationDateTimeField As Date
        
        ''' <summary>
        ''' notificationDateTime is a Date value type. This flag is what tells a missing timestamp
        ''' apart from the default Date value the field otherwise holds.
        ''' </summary>
        Private notificationDateTimeFieldSpecified As Boolean
        
        Private notificationGuidField As String
        
        Private notificationMessageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property formattedDate() As String
            Get
                Return Me.formattedDateField
            End Get
            Set
                Me.formattedDateField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationDateTime() As Date
            Get
                ' Read this timestamp only when notificationDateTimeSpecified is True; otherwise
                ' it is just the default Date value.
                Return Me.notificationDateTimeField
            End Get
            Set
                ' When sending, set notificationDateTimeSpecified to True together with the value,
                ' or the element is left out.
                Me.notificationDateTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notificationDateTimeSpecified() As Boolean
            Get
                Return Me.notificationDateTimeFieldSpecified
            End Get
            Set
                Me.notificationDateTimeFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationGuid() As String
            Get
                ' notificationGuid is kept as a string rather than parsed into a Guid, so any text
                ' the service sends is accepted as is.
                Return Me.notificationGuidField
            End Get
            Set
                Me.notificationGuidField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationMessage() As String
            Get
                ' notificationMessage is free text, read and written by this class without any
                ' length or content check.
                Return Me.notificationMessageField
            End Get
            Set
                Me.notificationMessageField = value
            End Set
        End Property
    End Class
End Namespace

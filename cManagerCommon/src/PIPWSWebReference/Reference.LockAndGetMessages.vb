' Defines the XML message bodies for a set of web-service operations. Each request class carries
' its inputs as properties that XmlSerializer writes as child elements. Each matching ...Response
' class wraps the single payload object read back from the reply. XmlSerializer handles both
' directions. It uses the XmlType namespace on each class and the XmlElement settings on each
' property, so class names, property names, namespaces and element forms here decide what goes on
' the wire. The classes share no state and impose no call order. A caller fills a request, the
' serializer writes it, and the reply's one property carries the result. Most requests carry an
' accessToken string; getToken, refreshToken and changePassword instead carry user and client
' identifiers.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class lockClaimResponse
        
        ''' <summary>
        ''' Holds the reply to lockClaim as one response object. The XML element is named response
        ''' after the property. forceUnlockClaimResponse wraps the same response type, so code that
        ''' reads either reply can share its handling.
        ''' </summary>
        Private responseField As response
        
        ''' <summary>
        ''' Form Unqualified makes the serializer write and expect this child element with no
        ''' namespace, even though the enclosing type sits in the service namespace through XmlType.
        ''' Switching to Qualified changes the element's namespace. The serializer skips elements it
        ''' does not recognise, so the reply would silently leave this property Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property response() As response
            Get
                ' Returns Nothing until a value is set or a reply containing the element has been
                ' read, so callers must check for Nothing before reading the payload.
                Return Me.responseField
            End Get
            Set
                ' Stores the reference without any check. XmlSerializer calls this setter when it
                ' reads a reply into the wrapper.
                Me.responseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class lockClaim
        
        ''' <summary>
        ''' lockClaim is a request body holding a structured claimData object plus an accessToken
        ''' string. The serializer writes properties as child elements in their declared order, so
        ''' claimData comes before accessToken; reordering the declarations changes the element
        ''' sequence sent.
        ''' </summary>
        Private claimDataField As claimData
        
        Private accessTokenField As String
        
        ''' <summary>
        ''' claimData is written as a nested element whose own public properties become its
        ''' children. No IsNullable is set, so leaving it Nothing drops the element from the request
        ''' instead of writing a nil marker.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' accessToken is sent as the element's text content, escaped as XML. A Nothing value omits
        ''' the element altogether.
        ''' </summary>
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getSystemProcessVersionResponse
        
        ''' <summary>
        ''' The property is named claimInfoResponse although its type is
        ''' systemProcessVersionResponse. The serializer matches the reply element by the property
        ''' name, so it expects a claimInfoResponse element here. Renaming the property would leave
        ''' the payload unbound and Nothing.
        ''' </summary>
        Private claimInfoResponseField As systemProcessVersionResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As systemProcessVersionResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getSystemProcessVersion
        
        ''' <summary>
        ''' getSystemProcessVersion sends only an accessToken and no other input, so every call with
        ''' the same token builds an identical request body.
        ''' </summary>
        Private accessTokenField As String
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getPrintableDocumentsListResponse
        
        ''' <summary>
        ''' Uses the same attachmentsListResponse payload type as getAttachmentsListResponse. Here
        ''' the expected element name is the plural attachmentsListResponse, while that class
        ''' expects attachmentListResponse. Each wrapper must keep its own property name to bind its
        ''' own operation's reply.
        ''' </summary>
        Private attachmentsListResponseField As attachmentsListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentsListResponse() As attachmentsListResponse
            Get
                Return Me.attachmentsListResponseField
            End Get
            Set
                Me.attachmentsListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getPrintableDocumentsList
        
        ''' <summary>
        ''' getPrintableDocumentsList pairs applicationId with accessToken. Both are plain strings
        ''' that this class does not check or reformat; whatever text is set is written as element
        ''' content.
        ''' </summary>
        Private applicationIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getPrintableDocumentResponse
        
        ''' <summary>
        ''' Wraps the reply to getPrintableDocument. Its attachmentResponse payload type is also the
        ''' one getAttachmentResponse carries, so both replies can go through the same handling once
        ''' unwrapped.
        ''' </summary>
        Private attachmentResponseField As attachmentResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentResponse() As attachmentResponse
            Get
                Return Me.attachmentResponseField
            End Get
            Set
                Me.attachmentResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getPrintableDocument
        
        ''' <summary>
        ''' printableDocumentId is declared first, so it is written ahead of accessToken. It is a
        ''' string, so no numeric or format check happens before sending.
        ''' </summary>
        Private printableDocumentIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property printableDocumentId() As String
            Get
                Return Me.printableDocumentIdField
            End Get
            Set
                Me.printableDocumentIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getOrganisationResponse
        
        ''' <summary>
        ''' Wraps the reply to getOrganisation as a single organisationResponse object.
        ''' getBranchesListResponse uses a different payload type, organisationInfosListResponse, so
        ''' the two replies need separate handling.
        ''' </summary>
        Private organisationResponseField As organisationResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationResponse() As organisationResponse
            Get
                Return Me.organisationResponseField
            End Get
            Set
                Me.organisationResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getOrganisation
        
        ''' <summary>
        ''' organisationPath is sent as one string element. Any separators or structure inside the
        ''' text are passed through untouched; this class does not interpret them.
        ''' </summary>
        Private organisationPathField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationPath() As String
            Get
                Return Me.organisationPathField
            End Get
            Set
                Me.organisationPathField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getNotificationsListResponse
        
        ''' <summary>
        ''' Wraps the reply to getNotificationsList as one notificationsListResponse object, bound
        ''' by the matching element name.
        ''' </summary>
        Private notificationsListResponseField As notificationsListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationsListResponse() As notificationsListResponse
            Get
                Return Me.notificationsListResponseField
            End Get
            Set
                Me.notificationsListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getNotificationsList
        
        Private accessTokenField As String
        
        ''' <summary>
        ''' Boolean is a value type and can never be Nothing. Without the companion Specified flag,
        ''' the serializer would always write this element, defaulting to False.
        ''' </summary>
        Private a2ANotificationField As Boolean
        
        ''' <summary>
        ''' Backing store for A2ANotificationSpecified. It starts False, so a newly created request
        ''' omits A2ANotification until a caller opts in.
        ''' </summary>
        Private a2ANotificationFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                Me.accessTokenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting this property alone does not put it on the wire, because XmlSerializer writes
        ''' the element only when A2ANotificationSpecified is True. For example, A2ANotification =
        ''' True with the flag left False sends no A2ANotification element at all. Element names are
        ''' case-sensitive and follow the property's capitalisation.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property A2ANotification() As Boolean
            Get
                Return Me.a2ANotificationField
            End Get
            Set
                Me.a2ANotificationField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer recognises the
        ''' NameSpecified pattern and reads this value to decide whether to emit A2ANotification.
        ''' When reading XML into this type, it sets the flag to True if the element was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property A2ANotificationSpecified() As Boolean
            Get
                Return Me.a2ANotificationFieldSpecified
            End Get
            Set
                Me.a2ANotificationFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getMyUsersListResponse
        
        ''' <summary>
        ''' Wraps the reply to getMyUsersList as one userInfosListResponse object.
        ''' </summary>
        Private userInfosListResponseField As userInfosListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userInfosListResponse() As userInfosListResponse
            Get
                Return Me.userInfosListResponseField
            End Get
            Set
                Me.userInfosListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getMyUsersList
        
        ''' <summary>
        ''' getMyUsersList sends only the accessToken, so it has the same body shape as
        ''' getClaimsList and getBranchesList but a distinct XML type name.
        ''' </summary>
        Private accessTokenField As String
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getHospitalsListResponse
        
        ''' <summary>
        ''' Wraps the reply to getHospitalsList as one hospitalsListResponse object, keyed by the
        ''' element name hospitalsListResponse.
        ''' </summary>
        Private hospitalsListResponseField As hospitalsListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hospitalsListResponse() As hospitalsListResponse
            Get
                Return Me.hospitalsListResponseField
            End Get
            Set
                Me.hospitalsListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getHospitalsList
        
        ''' <summary>
        ''' hospitalName, postCode and accessToken are written in this declared order. Each one left
        ''' Nothing is omitted, so an unset input produces no element rather than an empty value.
        ''' </summary>
        Private hospitalNameField As String
        
        Private postCodeField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property hospitalName() As String
            Get
                Return Me.hospitalNameField
            End Get
            Set
                Me.hospitalNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property postCode() As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaimsStatusResponse
        
        ''' <summary>
        ''' The payload type is claimInfo2Response, which is separate from the claimInfoResponse
        ''' type used by extendStage2SPFDecisionTimeoutResponse. Code reading the status reply must
        ''' use this type and not assume the other shape.
        ''' </summary>
        Private claimInfo2ResponseField As claimInfo2Response
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfo2Response() As claimInfo2Response
            Get
                Return Me.claimInfo2ResponseField
            End Get
            Set
                Me.claimInfo2ResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaimsStatus
        
        ''' <summary>
        ''' getClaimsStatus has the same two-string shape as getClaim, getAttachmentsList,
        ''' forceUnlockClaim and getPrintableDocumentsList. The classes stay separate because
        ''' XmlType takes each XML type name from the class name.
        ''' </summary>
        Private applicationIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaimsListResponse
        
        ''' <summary>
        ''' Wraps the reply to getClaimsList as one claimsListResponse object.
        ''' </summary>
        Private claimsListResponseField As claimsListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimsListResponse() As claimsListResponse
            Get
                Return Me.claimsListResponseField
            End Get
            Set
                Me.claimsListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaimsList
        
        ''' <summary>
        ''' getClaimsList carries only the accessToken, so it has no per-claim input.
        ''' </summary>
        Private accessTokenField As String
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class changePasswordResponse
        
        ''' <summary>
        ''' Wraps the reply to changePassword in stringResponse, the same payload type
        ''' getClaimResponse uses. Only the enclosing wrapper class tells the two results apart.
        ''' </summary>
        Private stringResponseField As stringResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property stringResponse() As stringResponse
            Get
                Return Me.stringResponseField
            End Get
            Set
                Me.stringResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class changePassword
        
        ''' <summary>
        ''' changePassword carries userID, oldPassword and newPassword but no accessToken. It is one
        ''' of three requests here that identify the caller by identifiers rather than a token. Both
        ''' passwords are held in ordinary String fields and written as element text.
        ''' </summary>
        Private userIDField As String
        
        Private oldPasswordField As String
        
        Private newPasswordField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userID() As String
            Get
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' oldPassword is written second, after userID and before newPassword, following the
        ''' declaration order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property oldPassword() As String
            Get
                Return Me.oldPasswordField
            End Get
            Set
                Me.oldPasswordField = value
            End Set
        End Property
        
        ''' <summary>
        ''' newPassword is the last child element. Leaving it Nothing omits it from the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property newPassword() As String
            Get
                Return Me.newPasswordField
            End Get
            Set
                Me.newPasswordField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class refreshTokenResponse
        
        ''' <summary>
        ''' Wraps the refreshToken reply in tokenResponse, the same payload type getTokenResponse
        ''' carries, so both operations return results of one shape.
        ''' </summary>
        Private tokenResponseField As tokenResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property tokenResponse() As tokenResponse
            Get
                Return Me.tokenResponseField
            End Get
            Set
                Me.tokenResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class refreshToken
        
        ''' <summary>
        ''' refreshToken sends userID, userAsID, clientID and the refresh token string. Unlike
        ''' getToken, it has no password and puts clientID before the token value.
        ''' </summary>
        Private userIDField As String
        
        Private userAsIDField As String
        
        Private clientIDField As String
        
        ''' <summary>
        ''' The field and property carry a 1 suffix, so the member names differ from the enclosing
        ''' class name refreshToken.
        ''' </summary>
        Private refreshToken1Field As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userID() As String
            Get
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userAsID() As String
            Get
                Return Me.userAsIDField
            End Get
            Set
                Me.userAsIDField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property clientID() As String
            Get
                Return Me.clientIDField
            End Get
            Set
                Me.clientIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The explicit "refreshToken" name argument maps this property onto a refreshToken
        ''' element. Without it, the serializer would derive the element name refreshToken1 from the
        ''' property and change what is sent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("refreshToken", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property refreshToken1() As String
            Get
                Return Me.refreshToken1Field
            End Get
            Set
                ' Stores the token string as given; it is sent unchanged as element text.
                Me.refreshToken1Field = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getTokenResponse
        
        ''' <summary>
        ''' Wraps the getToken reply as one tokenResponse object, bound by the element name
        ''' tokenResponse.
        ''' </summary>
        Private tokenResponseField As tokenResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property tokenResponse() As tokenResponse
            Get
                Return Me.tokenResponseField
            End Get
            Set
                Me.tokenResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getToken
        
        ''' <summary>
        ''' getToken sends userID, userAsID, password and clientID, in that declared order. It
        ''' carries no accessToken, because this request is one of those that identify the caller by
        ''' identifiers.
        ''' </summary>
        Private userIDField As String
        
        Private userAsIDField As String
        
        Private passwordField As String
        
        Private clientIDField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userID() As String
            Get
                Return Me.userIDField
            End Get
            Set
                Me.userIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' userAsID is sent alongside userID as its own element. Each of the two is omitted
        ''' independently if left Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userAsID() As String
            Get
                Return Me.userAsIDField
            End Get
            Set
                Me.userAsIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' password is held as a plain String and written as element text between userAsID and
        ''' clientID.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property clientID() As String
            Get
                Return Me.clientIDField
            End Get
            Set
                Me.clientIDField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaimResponse
        
        ''' <summary>
        ''' Wraps the getClaim reply in a stringResponse rather than a structured claim type, so
        ''' callers receive the claim through that string payload.
        ''' </summary>
        Private stringResponseField As stringResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property stringResponse() As stringResponse
            Get
                Return Me.stringResponseField
            End Get
            Set
                Me.stringResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getClaim
        
        ''' <summary>
        ''' getClaim identifies its target by applicationId, written before accessToken.
        ''' </summary>
        Private applicationIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getBranchesListResponse
        
        ''' <summary>
        ''' Wraps the getBranchesList reply as one organisationInfosListResponse object.
        ''' </summary>
        Private organisationInfosListResponseField As organisationInfosListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationInfosListResponse() As organisationInfosListResponse
            Get
                Return Me.organisationInfosListResponseField
            End Get
            Set
                Me.organisationInfosListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getBranchesList
        
        ''' <summary>
        ''' getBranchesList carries only the accessToken.
        ''' </summary>
        Private accessTokenField As String
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getAttachmentsListResponse
        
        ''' <summary>
        ''' The element name here is the singular attachmentListResponse, taken from the property
        ''' name, while the type is the plural attachmentsListResponse. Keep the property name as is
        ''' so the reply still binds.
        ''' </summary>
        Private attachmentListResponseField As attachmentsListResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentListResponse() As attachmentsListResponse
            Get
                Return Me.attachmentListResponseField
            End Get
            Set
                Me.attachmentListResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getAttachmentsList
        
        ''' <summary>
        ''' getAttachmentsList sends applicationId followed by accessToken, both as unchecked
        ''' strings.
        ''' </summary>
        Private applicationIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getAttachmentResponse
        
        ''' <summary>
        ''' Wraps the getAttachment reply as one attachmentResponse object, the same type
        ''' getPrintableDocumentResponse carries.
        ''' </summary>
        Private attachmentResponseField As attachmentResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentResponse() As attachmentResponse
            Get
                Return Me.attachmentResponseField
            End Get
            Set
                Me.attachmentResponseField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class getAttachment
        
        ''' <summary>
        ''' attachmentGuid is typed as String, not System.Guid, so nothing parses or checks its
        ''' format. Any text set here is sent as is.
        ''' </summary>
        Private attachmentGuidField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentGuid() As String
            Get
                Return Me.attachmentGuidField
            End Get
            Set
                Me.attachmentGuidField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class forceUnlockClaimResponse
        
        ''' <summary>
        ''' Wraps the forceUnlockClaim reply in the same response type that lockClaimResponse uses.
        ''' </summary>
        Private responseField As response
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class forceUnlockClaim
        
        ''' <summary>
        ''' forceUnlockClaim names its target by applicationId alone, whereas lockClaim sends a full
        ''' claimData object; the two requests are not interchangeable.
        ''' </summary>
        Private applicationIdField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property
        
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Partial Public Class extendStage2SPFDecisionTimeoutResponse
        
        ''' <summary>
        ''' The element is named claimInfoResponse, the same element name
        ''' getSystemProcessVersionResponse expects, but the type here is claimInfoResponse. Which
        ''' payload type is built depends on the wrapper class being deserialized, not on the
        ''' element name.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing if the reply lacked a claimInfoResponse element, so callers must
                ' check before reading the claim data.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' XmlSerializer assigns the deserialized claimInfoResponse object through this
                ' setter when reading the reply.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
End Namespace

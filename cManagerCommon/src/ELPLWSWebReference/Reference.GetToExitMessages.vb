' Declares the XML message classes a SOAP client exchanges with a remote service. Most request
' classes, such as getClaim or exitRejectedClaim, hold one operation's input elements, and a class
' with the same name plus Response holds that operation's reply payload. The classes hold no
' logic. XmlSerializer writes their public properties as unqualified child elements of a type in
' the namespace set by XmlType, and fills them back in from the reply XML. Most requests carry an
' accessToken string; getToken, refreshToken and changePassword do not, and the two token calls
' both reply with tokenResponse. Value-type elements that may be left out are paired with a
' Specified flag that must be True for them to be sent.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getNotificationsList
		
		''' <summary>
		''' Backing store for accessToken. Left as Nothing, the serializer writes no accessToken
		''' element at all, because the XmlElement attribute below does not set IsNullable; an empty
		''' string is still written as an empty element.
		''' </summary>
		Private accessTokenField As String
		
		''' <summary>
		''' A Boolean defaults to False, so this field alone cannot tell an explicit False from a
		''' value that was never set. The Specified field below keeps that apart.
		''' </summary>
		Private a2ANotificationField As Boolean
		
		''' <summary>
		''' When serializing, this must be True for the A2ANotification element to be written. When
		''' deserializing, the serializer sets it True only if the reply XML contained that element.
		''' </summary>
		Private a2ANotificationFieldSpecified As Boolean
		
		''' <summary>
		''' Form Unqualified writes this child element without the namespace given in the class's
		''' XmlType attribute, so it appears as a bare accessToken element inside the namespaced
		''' request type.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property accessToken() As String
			Get
				' Getters and setters here only read and write the backing field, with no
				' validation, trimming or change notification, so whatever value is assigned is
				' what gets serialized.
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = value
			End Set
		End Property
		
		''' <summary>
		''' The element name is taken from the property name, so renaming this property renames the
		''' XML element unless an explicit name is added to this attribute.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property A2ANotification() As Boolean
			Get
				Return Me.a2ANotificationField
			End Get
			Set
				' Assigning here alone sends nothing. For example, setting A2ANotification = True
				' while A2ANotificationSpecified stays False produces request XML with no
				' A2ANotification element.
				Me.a2ANotificationField = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
		''' A2ANotification through the naming pattern of property name plus Specified, so the two
		''' names must change together or the link is lost.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property A2ANotificationSpecified() As Boolean
			Get
				Return Me.a2ANotificationFieldSpecified
			End Get
			Set
				' If the flag is set to True without assigning A2ANotification, the default False
				' is written as an explicit value.
				Me.a2ANotificationFieldSpecified = value
			End Set
		End Property
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getMyUsersListResponse
		
		''' <summary>
		''' The whole reply body sits in this one object. It stays Nothing after deserialization
		''' when the reply has no userInfosListResponse element, so callers should check it before
		''' reading its members.
		''' </summary>
		Private userInfosListResponseField As userInfosListResponse
		
		''' <summary>
		''' The property, its element and its type share one name, so the element written and read
		''' is userInfosListResponse.
		''' </summary>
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getMyUsersList
		
		''' <summary>
		''' The access token is the only input of this request; nothing else narrows which users are
		''' returned.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getHospitalsListResponse
		
		''' <summary>
		''' Holds the parsed hospital-list reply. As with the other reply wrappers, it is Nothing if
		''' the element is absent.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getHospitalsList
		
		''' <summary>
		''' An optional filter. Nothing is left out of the request XML, while an empty string is
		''' written as an empty hospitalName element, which the service may treat differently.
		''' </summary>
		Private hospitalNameField As String
		
		''' <summary>
		''' The same rule of omitting Nothing and writing empty strings applies to postCode.
		''' </summary>
		Private postCodeField As String
		
		Private accessTokenField As String
		
		''' <summary>
		''' XmlSerializer writes elements in property declaration order, here hospitalName,
		''' postCode, then accessToken. Moving a property block changes the element order of the
		''' request.
		''' </summary>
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
		
		''' <summary>
		''' The token goes last in this request, while in getNotificationsList it comes first; each
		''' class keeps its own element order.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaimsStatusResponse
		
		''' <summary>
		''' This reply wraps claimInfo2Response, a different type from the claimInfoResponse used by
		''' the timeout-extension and exit replies further down, so the two cannot be handled
		''' interchangeably.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaimsStatus
		
		''' <summary>
		''' Identifies the claim whose status is requested. It is held as a String, so no format
		''' check happens on the client side.
		''' </summary>
		Private applicationIdField As String
		
		Private accessTokenField As String
		
		''' <summary>
		''' applicationId is declared before accessToken, and that is the element order sent.
		''' </summary>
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaimsListResponse
		
		''' <summary>
		''' Holds the claims-list reply; it stays Nothing if the reply lacks a claimsListResponse
		''' element.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaimsList
		
		''' <summary>
		''' The token is the only input, so the request carries no filter on which claims are
		''' listed.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class changePasswordResponse
		
		''' <summary>
		''' The stringResponse payload type is also returned by getClaimResponse, so code that reads
		''' either reply can share its handling of that type.
		''' </summary>
		Private stringResponseField As stringResponse
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property stringResponse() As stringResponse
			Get
				Return Me.stringResponseField
			End Get
			Set
				' The setter is used by the serializer during deserialization, so it must stay
				' public and writable for replies to populate this property.
				Me.stringResponseField = value
			End Set
		End Property
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class changePassword
		
		''' <summary>
		''' changePassword identifies the user by userID and sends both old and new password, but
		''' carries no accessToken.
		''' </summary>
		Private userIDField As String
		
		Private oldPasswordField As String
		
		Private newPasswordField As String
		
		''' <summary>
		''' The elements go out in the order userID, oldPassword, newPassword, following the
		''' declaration order of the properties.
		''' </summary>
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
		Public Property oldPassword() As String
			Get
				Return Me.oldPasswordField
			End Get
			Set
				Me.oldPasswordField = value
			End Set
		End Property
		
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class refreshTokenResponse
		
		''' <summary>
		''' refreshTokenResponse and getTokenResponse both wrap tokenResponse, so a first login and
		''' a refresh yield replies of the same shape.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class refreshToken
		
		''' <summary>
		''' refreshToken identifies the caller with the same userID, userAsID and clientID fields as
		''' getToken, with a refresh token in place of the password.
		''' </summary>
		Private userIDField As String
		
		Private userAsIDField As String
		
		Private clientIDField As String
		
		''' <summary>
		''' Field and property are named refreshToken1, but the XmlElement attribute on the property
		''' maps them to an element named refreshToken, the same name as the class.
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
		''' The explicit name in this attribute decides the element the service sees. Renaming the
		''' refreshToken1 property leaves the XML unchanged, but editing this string changes the
		''' element sent.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("refreshToken", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property refreshToken1() As String
			Get
				Return Me.refreshToken1Field
			End Get
			Set
				' Assigning refreshToken1 is the only way to fill the refreshToken element of this
				' request.
				Me.refreshToken1Field = value
			End Set
		End Property
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getTokenResponse
		
		''' <summary>
		''' Holds the token reply of getToken; it is Nothing when the reply has no tokenResponse
		''' element.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getToken
		
		''' <summary>
		''' getToken has no accessToken field. Together with refreshToken and changePassword it is
		''' one of the three request classes here that lack one, while every other request class
		''' includes it.
		''' </summary>
		Private userIDField As String
		
		Private userAsIDField As String
		
		''' <summary>
		''' The password is sent as a plain String element in the request body, placed after
		''' userAsID and before clientID.
		''' </summary>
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
		Public Property password() As String
			Get
				Return Me.passwordField
			End Get
			Set
				Me.passwordField = value
			End Set
		End Property
		
		''' <summary>
		''' clientID goes last in getToken but third in refreshToken, so the two requests differ in
		''' element order as well as in their credential field.
		''' </summary>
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaimResponse
		
		''' <summary>
		''' Wraps the getClaim reply in the shared stringResponse type, the same payload type as
		''' changePasswordResponse.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getClaim
		
		''' <summary>
		''' applicationId selects the claim in getClaim, and the same field name is used by
		''' getClaimsStatus, getAttachmentsList and forceUnlockClaim.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getBranchesListResponse
		
		''' <summary>
		''' The branch-list reply comes back as organisationInfosListResponse, and its element name
		''' matches the property name.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getBranchesList
		
		''' <summary>
		''' The token is the only input of the branch-list request.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getAttachmentsListResponse
		
		''' <summary>
		''' The property and its element are named attachmentListResponse, while the type is
		''' attachmentsListResponse. The serializer matches reply elements by the property name, so
		''' renaming this property without an explicit element name would stop replies from filling
		''' it.
		''' </summary>
		Private attachmentListResponseField As attachmentsListResponse
		
		''' <summary>
		''' No element name is given in this attribute, which is why the singular property name is
		''' what appears on the wire.
		''' </summary>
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getAttachmentsList
		
		''' <summary>
		''' Attachments are listed for one claim, identified by applicationId.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getAttachmentResponse
		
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class getAttachment
		
		''' <summary>
		''' Single attachments are selected by attachmentGuid rather than by claim. The value is a
		''' String, so no GUID format is checked before sending.
		''' </summary>
		Private attachmentGuidField As String
		
		Private accessTokenField As String
		
		''' <summary>
		''' attachmentGuid is declared first and so precedes accessToken in the request XML.
		''' </summary>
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class forceUnlockClaimResponse
		
		''' <summary>
		''' forceUnlockClaimResponse is the only reply here whose payload type is named plain
		''' response.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class forceUnlockClaim
		
		''' <summary>
		''' The claim to unlock is named by applicationId alone; no claimData object is sent.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendStage2SPFDecisionTimeoutResponse
		
		''' <summary>
		''' claimInfoResponse is the payload of all three timeout-extension replies,
		''' exitRejectedClaimResponse and exitProcessResponse, so one handler can read each of them.
		''' </summary>
		Private claimInfoResponseField As claimInfoResponse
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimInfoResponse() As claimInfoResponse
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendStage2SPFDecisionTimeout
		
		''' <summary>
		''' claimData is a nested object, serialized as a child element with its own sub-elements.
		''' If it is left as Nothing, the element is dropped entirely.
		''' </summary>
		Private claimDataField As claimData
		
		''' <summary>
		''' A Date defaults to Date.MinValue. Without the Specified flag below, that default would
		''' be sent as if it were a chosen timeout.
		''' </summary>
		Private newTimeOutField As Date
		
		''' <summary>
		''' Set True once newTimeOut holds a real value. For example, a request with newTimeOut
		''' assigned but newTimeOutSpecified still False is sent with no newTimeOut element.
		''' </summary>
		Private newTimeOutFieldSpecified As Boolean
		
		Private reasonForExtensionField As String
		
		Private accessTokenField As String
		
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
		''' The serializer writes the Date as an xs:dateTime string. The value's Kind decides
		''' whether a time-zone offset is written: Utc gives a Z suffix, Local gives the local
		''' offset, and Unspecified gives no offset.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property newTimeOut() As Date
			Get
				Return Me.newTimeOutField
			End Get
			Set
				Me.newTimeOutField = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps this flag out of the XML. It is tied to newTimeOut only by its name, so
		''' renaming either property breaks the pairing.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property newTimeOutSpecified() As Boolean
			Get
				Return Me.newTimeOutFieldSpecified
			End Get
			Set
				Me.newTimeOutFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' The reason is free text; Nothing omits the element and an empty string sends an empty
		''' one.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property reasonForExtension() As String
			Get
				Return Me.reasonForExtensionField
			End Get
			Set
				Me.reasonForExtensionField = value
			End Set
		End Property
		
		''' <summary>
		''' In the extension requests the token comes last, after claimData, newTimeOut and
		''' reasonForExtension.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendStage2SPFCounterOfferTimeoutResponse
		
		''' <summary>
		''' This reply has the same shape as the decision-timeout extension reply, but it is a
		''' separate class, so the two are not assignable to each other.
		''' </summary>
		Private claimInfoResponseField As claimInfoResponse
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimInfoResponse() As claimInfoResponse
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendStage2SPFCounterOfferTimeout
		
		''' <summary>
		''' The fields mirror extendStage2SPFDecisionTimeout one for one. Being a distinct type, a
		''' value of one class cannot be passed where the other is expected.
		''' </summary>
		Private claimDataField As claimData
		
		''' <summary>
		''' The same Date.MinValue default applies here; the element is sent only when
		''' newTimeOutSpecified is True.
		''' </summary>
		Private newTimeOutField As Date
		
		''' <summary>
		''' When deserializing, this flag is True only if the XML carried a newTimeOut element.
		''' </summary>
		Private newTimeOutFieldSpecified As Boolean
		
		Private reasonForExtensionField As String
		
		Private accessTokenField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property newTimeOut() As Date
			Get
				Return Me.newTimeOutField
			End Get
			Set
				Me.newTimeOutField = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps the flag out of the XML, and the Specified suffix pairs it with
		''' newTimeOut.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property newTimeOutSpecified() As Boolean
			Get
				Return Me.newTimeOutFieldSpecified
			End Get
			Set
				Me.newTimeOutFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Free-text reason, with the same rule of omitting Nothing and writing empty strings.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property reasonForExtension() As String
			Get
				Return Me.reasonForExtensionField
			End Get
			Set
				Me.reasonForExtensionField = value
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendInterimPaymentDecisionTimeoutResponse
		
		''' <summary>
		''' Holds the claimInfoResponse payload of the interim-payment extension reply; it is
		''' Nothing if the element is absent.
		''' </summary>
		Private claimInfoResponseField As claimInfoResponse
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimInfoResponse() As claimInfoResponse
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class extendInterimPaymentDecisionTimeout
		
		''' <summary>
		''' The interim-payment extension sends only claimData and accessToken. Unlike the two
		''' stage-2 extension requests above, it has no new timeout and no reason.
		''' </summary>
		Private claimDataField As claimData
		
		Private accessTokenField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = value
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class exitRejectedClaimResponse
		
		''' <summary>
		''' The rejected-claim exit reply shares claimInfoResponse with the extension replies.
		''' </summary>
		Private claimInfoResponseField As claimInfoResponse
		
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimInfoResponse() As claimInfoResponse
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class exitRejectedClaim
		
		''' <summary>
		''' The claim is sent as a full claimData object here, not as an applicationId string as in
		''' getClaim or forceUnlockClaim.
		''' </summary>
		Private claimDataField As claimData
		
		Private accessTokenField As String
		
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
		''' accessToken follows claimData in the request XML, matching declaration order.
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
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
	Partial Public Class exitProcessResponse
		
		''' <summary>
		''' Wraps the same claimInfoResponse payload as exitRejectedClaimResponse, so both exit
		''' replies can be read the same way.
		''' </summary>
		Private claimInfoResponseField As claimInfoResponse
		
		''' <summary>
		''' As with every reply wrapper here, the property stays Nothing if the reply XML has no
		''' claimInfoResponse element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = value
			End Set
		End Property
	End Class
	
End Namespace

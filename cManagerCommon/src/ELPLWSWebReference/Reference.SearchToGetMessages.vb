' Defines the XML-serializable request and response objects that a web-service client exchanges
' with a remote claims service, one pair per operation, from searchCompensators through
' getNotificationsListResponse. Each request class carries the operation's inputs plus an
' accessToken string. Each response class wraps exactly one result object whose type is declared
' elsewhere in this namespace. XmlSerializer turns every public property into an unqualified child
' element inside the namespace named by XmlTypeAttribute. Optional value-type inputs are paired
' with an XmlIgnore'd xxxSpecified flag, and the caller must set that flag to True or the
' serializer leaves the element out entirely.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference

	''' <summary>
	''' Reply to a compensator search: the whole payload is the single organisationInfosListResponse
	''' element. Serializable allows the fields to be binary-serialized, DebuggerStepThrough makes
	''' the debugger step over these accessors, and DesignerCategory("code") opens the class in code
	''' view rather than a designer; the same three attributes recur on every class in this file.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class searchCompensatorsResponse

		''' <summary>
		''' Backing store only; the property getter and setter read and write it directly with no
		''' validation or copying, so callers share the same object reference.
		''' </summary>
		Private organisationInfosListResponseField As organisationInfosListResponse

		''' <summary>
		''' Form Unqualified means the child element is written without a namespace prefix even
		''' though the enclosing type sits in the service namespace; changing this would make the
		''' service fail to match the element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property organisationInfosListResponse() As organisationInfosListResponse
			Get
				Return Me.organisationInfosListResponseField
			End Get
			Set
				Me.organisationInfosListResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for searchCompensators, made of three string inputs. A string property left as
	''' Nothing produces no element at all, because XmlElementAttribute defaults to IsNullable
	''' False, so the service sees the field as absent rather than empty.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class searchCompensators

		''' <summary>
		''' Sent as the compensatorType element; any string passes, since nothing on this side
		''' restricts it to a set of values.
		''' </summary>
		Private compensatorTypeField As String

		Private organisationNameField As String

		''' <summary>
		''' Credential string sent with the call; each request class in this file has its own
		''' accessToken property, so it must be copied into every request object before sending.
		''' </summary>
		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property compensatorType() As String
			Get
				Return Me.compensatorTypeField
			End Get
			Set
				Me.compensatorTypeField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property organisationName() As String
			Get
				Return Me.organisationNameField
			End Get
			Set
				Me.organisationNameField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to searchClaims. The element is named claimInfosListResponse after the property,
	''' although its type is claimsListResponse, so renaming the property would change the expected
	''' XML element name and break deserialization.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class searchClaimsResponse

		Private claimInfosListResponseField As claimsListResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfosListResponse() As claimsListResponse
			Get
				Return Me.claimInfosListResponseField
			End Get
			Set
				Me.claimInfosListResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for searchClaims: a nested criteria object plus the access token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class searchClaims

		''' <summary>
		''' When this is Nothing the criteria element is omitted; when set, all of the criteria's
		''' populated properties are written as children of it.
		''' </summary>
		Private searchClaimCriteriaField As searchClaimCriteria

		Private accessTokenField As String

		''' <summary>
		''' The property name matches its class name; inside this class VB resolves the As clause to
		''' the type, so this compiles without qualification.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property searchClaimCriteria() As searchClaimCriteria
			Get
				Return Me.searchClaimCriteriaField
			End Get
			Set
				Me.searchClaimCriteriaField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Filter and sort settings for searchClaims, extending baseDTO. String filters are sent only
	''' when non-Nothing, while each enum and Date filter is sent only when its matching
	''' xxxSpecified flag is True. Example: a search for claims dispatched from a given day needs
	''' dispatchDateFrom set and dispatchDateFromSpecified = True; setting only the date sends
	''' nothing for it.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class searchClaimCriteria
		Inherits baseDTO

		Private applicationIdField As String

		Private branchPathField As String

		Private cMReferenceNumberField As String

		Private cRReferenceNumberField As String

		''' <summary>
		''' Enum value type, so it can never be Nothing; its default is whichever member has value
		''' zero, which would be sent only if claimTypeSpecified were True.
		''' </summary>
		Private claimTypeField As claimType

		''' <summary>
		''' Gate for claimType: False (the default) omits the element; True writes claimTypeField
		''' even if it was never assigned.
		''' </summary>
		Private claimTypeFieldSpecified As Boolean

		''' <summary>
		''' Lower bound of a dispatch-date range; until assigned it holds Date's default, 1 January
		''' of year 1, which would be sent as that literal value if the flag were set.
		''' </summary>
		Private dispatchDateFromField As Date

		''' <summary>
		''' Gate for dispatchDateFrom; the from and to flags are independent, so an open-ended range
		''' is expressed by setting only one of them.
		''' </summary>
		Private dispatchDateFromFieldSpecified As Boolean

		Private dispatchDateToField As Date

		Private dispatchDateToFieldSpecified As Boolean

		''' <summary>
		''' Plain string sent as phaseCacheId when not Nothing; no Specified flag is needed because
		''' reference types are omitted by being Nothing.
		''' </summary>
		Private phaseCacheIdField As String

		Private sentDateFromField As Date

		Private sentDateFromFieldSpecified As Boolean

		Private sentDateToField As Date

		Private sentDateToFieldSpecified As Boolean

		''' <summary>
		''' Named sortFieldField because the property itself is called sortField and the usual
		''' suffix is appended to it.
		''' </summary>
		Private sortFieldField As sortField

		''' <summary>
		''' Gate for sortField; when False the element is left out, so any ordering comes from the
		''' service's own default.
		''' </summary>
		Private sortFieldFieldSpecified As Boolean

		''' <summary>
		''' Sort direction, gated by sortOrderFieldSpecified exactly like sortField; the two flags
		''' are separate, so either can be sent without the other.
		''' </summary>
		Private sortOrderField As sortOrder

		Private sortOrderFieldSpecified As Boolean

		Private startDateFromField As Date

		Private startDateFromFieldSpecified As Boolean

		Private startDateToField As Date

		Private startDateToFieldSpecified As Boolean

		''' <summary>
		''' Optional string filter; Nothing omits it, while an empty string would still produce an
		''' empty element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property applicationId() As String
			Get
				Return Me.applicationIdField
			End Get
			Set
				Me.applicationIdField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property branchPath() As String
			Get
				Return Me.branchPathField
			End Get
			Set
				Me.branchPathField = Value
			End Set
		End Property

		''' <summary>
		''' Property name is CMReferenceNumber while its field starts lower-case; the XML element
		''' uses the property spelling, so the case here is part of the wire format.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property CMReferenceNumber() As String
			Get
				Return Me.cMReferenceNumberField
			End Get
			Set
				Me.cMReferenceNumberField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property CRReferenceNumber() As String
			Get
				Return Me.cRReferenceNumberField
			End Get
			Set
				Me.cRReferenceNumberField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimType() As claimType
			Get
				Return Me.claimTypeField
			End Get
			Set
				Me.claimTypeField = Value
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps this flag itself out of the XML. On serialization XmlSerializer reads it
		''' to decide whether to emit claimType, and on deserialization it sets it to True when the
		''' element is present.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property claimTypeSpecified() As Boolean
			Get
				Return Me.claimTypeFieldSpecified
			End Get
			Set
				Me.claimTypeFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' Written as an xs:dateTime element only when dispatchDateFromSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property dispatchDateFrom() As Date
			Get
				Return Me.dispatchDateFromField
			End Get
			Set
				Me.dispatchDateFromField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property dispatchDateFromSpecified() As Boolean
			Get
				Return Me.dispatchDateFromFieldSpecified
			End Get
			Set
				Me.dispatchDateFromFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' Upper bound of the dispatch-date range; nothing here checks that it falls after
		''' dispatchDateFrom.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property dispatchDateTo() As Date
			Get
				Return Me.dispatchDateToField
			End Get
			Set
				Me.dispatchDateToField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property dispatchDateToSpecified() As Boolean
			Get
				Return Me.dispatchDateToFieldSpecified
			End Get
			Set
				Me.dispatchDateToFieldSpecified = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property phaseCacheId() As String
			Get
				Return Me.phaseCacheIdField
			End Get
			Set
				Me.phaseCacheIdField = Value
			End Set
		End Property

		''' <summary>
		''' Sent-date range start, gated by sentDateFromSpecified under the same rule as the
		''' dispatch dates.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property sentDateFrom() As Date
			Get
				Return Me.sentDateFromField
			End Get
			Set
				Me.sentDateFromField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property sentDateFromSpecified() As Boolean
			Get
				Return Me.sentDateFromFieldSpecified
			End Get
			Set
				Me.sentDateFromFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' Sent-date range end, gated by sentDateToSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property sentDateTo() As Date
			Get
				Return Me.sentDateToField
			End Get
			Set
				Me.sentDateToField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property sentDateToSpecified() As Boolean
			Get
				Return Me.sentDateToFieldSpecified
			End Get
			Set
				Me.sentDateToFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' The enum property shares its type's name, which is why the backing field carries the
		''' doubled Field suffix.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property sortField() As sortField
			Get
				Return Me.sortFieldField
			End Get
			Set
				Me.sortFieldField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property sortFieldSpecified() As Boolean
			Get
				Return Me.sortFieldFieldSpecified
			End Get
			Set
				Me.sortFieldFieldSpecified = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property sortOrder() As sortOrder
			Get
				Return Me.sortOrderField
			End Get
			Set
				Me.sortOrderField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property sortOrderSpecified() As Boolean
			Get
				Return Me.sortOrderFieldSpecified
			End Get
			Set
				Me.sortOrderFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' Start-date range start, gated by startDateFromSpecified; like the other ranges, each
		''' bound can be sent on its own.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property startDateFrom() As Date
			Get
				Return Me.startDateFromField
			End Get
			Set
				Me.startDateFromField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property startDateFromSpecified() As Boolean
			Get
				Return Me.startDateFromFieldSpecified
			End Get
			Set
				Me.startDateFromFieldSpecified = Value
			End Set
		End Property

		''' <summary>
		''' Start-date range end, gated by startDateToSpecified; leaving the flag False drops the
		''' bound even if a date was assigned.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property startDateTo() As Date
			Get
				Return Me.startDateToField
			End Get
			Set
				Me.startDateToField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property startDateToSpecified() As Boolean
			Get
				Return Me.startDateToFieldSpecified
			End Get
			Set
				Me.startDateToFieldSpecified = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to returnToStartOfStage21, wrapping a single claimInfoResponse element; several other
	''' operations in this file return the same wrapper shape.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class returnToStartOfStage21Response

		Private claimInfoResponseField As claimInfoResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for returnToStartOfStage21: the claim to act on plus the access token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class returnToStartOfStage21

		''' <summary>
		''' Claim identification object shared by the claim-action requests here; if Nothing the
		''' element is omitted, so the service receives no claim.
		''' </summary>
		Private claimDataField As claimData

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to resendRejectedClaim, again a single claimInfoResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class resendRejectedClaimResponse

		Private claimInfoResponseField As claimInfoResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for resendRejectedClaim, carrying the claim, a claim XML string and the access
	''' token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class resendRejectedClaim

		Private claimDataField As claimData

		''' <summary>
		''' Sent as text content: XmlSerializer escapes characters such as angle brackets, so the
		''' XML travels as an escaped string rather than as nested elements, and it is not parsed or
		''' checked here.
		''' </summary>
		Private claimXMLField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimXML() As String
			Get
				Return Me.claimXMLField
			End Get
			Set
				Me.claimXMLField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to removeNotification, wrapping a generic response object rather than claim details.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class removeNotificationResponse

		Private responseField As response

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property response() As response
			Get
				Return Me.responseField
			End Get
			Set
				Me.responseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for removeNotification, identifying the notification by a GUID string.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class removeNotification

		''' <summary>
		''' Held as a String, not a Guid, so no format check happens before sending.
		''' </summary>
		Private notificationGuidField As String

		Private accessTokenField As String

		''' <summary>
		''' Boolean defaults to False, but that value reaches the service only when
		''' A2ANotificationSpecified is True.
		''' </summary>
		Private a2ANotificationField As Boolean

		''' <summary>
		''' Gate for A2ANotification; with it False the element is absent, which the service may
		''' treat differently from an explicit false.
		''' </summary>
		Private a2ANotificationFieldSpecified As Boolean

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property notificationGuid() As String
			Get
				Return Me.notificationGuidField
			End Get
			Set
				Me.notificationGuidField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property A2ANotification() As Boolean
			Get
				Return Me.a2ANotificationField
			End Get
			Set
				Me.a2ANotificationField = Value
			End Set
		End Property

		''' <summary>
		''' Excluded from the XML by XmlIgnore; the serializer sets it to True when A2ANotification
		''' is present in incoming XML.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property A2ANotificationSpecified() As Boolean
			Get
				Return Me.a2ANotificationFieldSpecified
			End Get
			Set
				Me.a2ANotificationFieldSpecified = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to rejectInterimSettlementPack, a single claimInfoResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class rejectInterimSettlementPackResponse

		Private claimInfoResponseField As claimInfoResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for rejectInterimSettlementPack: claim, free-text comment and access token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class rejectInterimSettlementPack

		Private claimDataField As claimData

		''' <summary>
		''' Free text; Nothing omits the element, while characters with XML meaning are escaped
		''' automatically.
		''' </summary>
		Private rejectionCommentField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property rejectionComment() As String
			Get
				Return Me.rejectionCommentField
			End Get
			Set
				Me.rejectionCommentField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to rejectClaimToCR, a single claimInfoResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class rejectClaimToCRResponse

		Private claimInfoResponseField As claimInfoResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for rejectClaimToCR, where the rejection is given as a code string rather than free
	''' text.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class rejectClaimToCR

		Private claimDataField As claimData

		''' <summary>
		''' Any string is accepted here; nothing on this side checks the code against a list.
		''' </summary>
		Private rejectionReasonCodeField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property rejectionReasonCode() As String
			Get
				Return Me.rejectionReasonCodeField
			End Get
			Set
				Me.rejectionReasonCodeField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to reassignToAnotherCM, a single claimInfoResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class reassignToAnotherCMResponse

		Private claimInfoResponseField As claimInfoResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As claimInfoResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for reassignToAnotherCM, naming the target organisation by path string.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class reassignToAnotherCM

		Private claimDataField As claimData

		''' <summary>
		''' Target organisation path; getOrganisation takes the same kind of string input.
		''' </summary>
		Private organisationPathField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property organisationPath() As String
			Get
				Return Me.organisationPathField
			End Get
			Set
				Me.organisationPathField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to lockClaim, wrapping the generic response object as removeNotificationResponse does.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class lockClaimResponse

		Private responseField As response

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property response() As response
			Get
				Return Me.responseField
			End Get
			Set
				Me.responseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for lockClaim: just the claim and the access token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class lockClaim

		Private claimDataField As claimData

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimData() As claimData
			Get
				Return Me.claimDataField
			End Get
			Set
				Me.claimDataField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to getSystemProcessVersion. The property is named claimInfoResponse although its type
	''' is systemProcessVersionResponse, so the expected element name is claimInfoResponse; keep the
	''' name as it stands.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getSystemProcessVersionResponse

		Private claimInfoResponseField As systemProcessVersionResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property claimInfoResponse() As systemProcessVersionResponse
			Get
				Return Me.claimInfoResponseField
			End Get
			Set
				Me.claimInfoResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for getSystemProcessVersion; the access token is its only input.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getSystemProcessVersion

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to getPrintableDocumentsList, wrapping an attachmentsListResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getPrintableDocumentsListResponse

		Private attachmentsListResponseField As attachmentsListResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property attachmentsListResponse() As attachmentsListResponse
			Get
				Return Me.attachmentsListResponseField
			End Get
			Set
				Me.attachmentsListResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for getPrintableDocumentsList, keyed by application id string.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getPrintableDocumentsList

		Private applicationIdField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property applicationId() As String
			Get
				Return Me.applicationIdField
			End Get
			Set
				Me.applicationIdField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to getPrintableDocument, wrapping a single attachmentResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getPrintableDocumentResponse

		Private attachmentResponseField As attachmentResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property attachmentResponse() As attachmentResponse
			Get
				Return Me.attachmentResponseField
			End Get
			Set
				Me.attachmentResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for getPrintableDocument; the id is an opaque string sent as given.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getPrintableDocument

		Private printableDocumentIdField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property printableDocumentId() As String
			Get
				Return Me.printableDocumentIdField
			End Get
			Set
				Me.printableDocumentIdField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to getOrganisation, wrapping an organisationResponse.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getOrganisationResponse

		Private organisationResponseField As organisationResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property organisationResponse() As organisationResponse
			Get
				Return Me.organisationResponseField
			End Get
			Set
				Me.organisationResponseField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Request for getOrganisation, addressed by organisation path plus access token.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getOrganisation

		Private organisationPathField As String

		Private accessTokenField As String

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property organisationPath() As String
			Get
				Return Me.organisationPathField
			End Get
			Set
				Me.organisationPathField = Value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property accessToken() As String
			Get
				Return Me.accessTokenField
			End Get
			Set
				Me.accessTokenField = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Reply to the notifications-list operation, wrapping a notificationsListResponse; a missing
	''' element deserializes as Nothing, so readers should check it before use.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")> _
	Public Class getNotificationsListResponse

		Private notificationsListResponseField As notificationsListResponse

		<System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
		Public Property notificationsListResponse() As notificationsListResponse
			Get
				Return Me.notificationsListResponseField
			End Get
			Set
				Me.notificationsListResponseField = Value
			End Set
		End Property
	End Class

End Namespace

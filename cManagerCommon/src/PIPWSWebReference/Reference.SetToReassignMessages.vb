' Defines the XML message bodies for a claims web service: each class without a Response suffix
' bundles the inputs of one operation, and its ...Response partner wraps the single object that
' comes back. Most inputs are a claimData plus an accessToken; the search classes and
' removeNotification carry their own keys instead. XmlSerializer turns each public property into a
' child element named after the property, and reads replies back by matching those same names.
' Optional Boolean, Date and sort values are written only when their paired ...Specified flag is
' True, so a caller must set a value and its flag together. The classes share no state and hold no
' logic, since every accessor only reads or writes its backing field.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    ''' <summary>
    ''' Request for the additional-damages decision on one claim. XmlType places the type in the
    ''' service's namespace, while the Unqualified form on each property leaves the child elements
    ''' without a namespace; changing either setting changes the XML on the wire.
    ''' DebuggerStepThrough makes the debugger step over these accessors, and Serializable also lets
    ''' instances go through runtime serialization, not only XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setS2SPFAdditionalDamagesDecision
        
        ''' <summary>
        ''' If this is left Nothing, the serializer leaves out the claimData element entirely rather
        ''' than writing an empty one, so the request then names no claim.
        ''' </summary>
        Private claimDataField As claimData
        
        Private isAgreedField As Boolean
        
        ''' <summary>
        ''' Starts False, so isAgreed is left out of the request until a caller sets
        ''' isAgreedSpecified, even if isAgreed was already set to True.
        ''' </summary>
        Private isAgreedFieldSpecified As Boolean
        
        Private accessTokenField As String
        
        ''' <summary>
        ''' No ElementName is given, so the element is named after the property; renaming the
        ''' property renames the element the service receives.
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property isAgreed() As Boolean
            Get
                Return Me.isAgreedField
            End Get
            Set
                Me.isAgreedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag from becoming an element of its own. XmlSerializer finds it by
        ''' the member-plus-Specified naming pattern and uses it to decide whether to write
        ''' isAgreed. For example, isAgreed True with this flag False sends nothing, and both True
        ''' sends true. On reading, the serializer sets the flag to True when the element is
        ''' present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property isAgreedSpecified() As Boolean
            Get
                Return Me.isAgreedFieldSpecified
            End Get
            Set
                ' Setting this back to False drops isAgreed from the next serialization without
                ' clearing the stored Boolean, so a later True resends the old value.
                Me.isAgreedFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string has no Specified partner: a Nothing token is left out of the request, and any
        ''' other value is written as element text.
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
    
    ''' <summary>
    ''' Reply for the interim-payment call. Deserialization fills claimInfoResponse from the one
    ''' child element; if the reply lacks that element, the property stays Nothing, so check it
    ''' before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setInterimPaymentNeededResponse
        
        ''' <summary>
        ''' Bound by element name only, so a reply whose child is named differently leaves this
        ''' Nothing and raises no exception.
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
    
    ''' <summary>
    ''' Request that reports whether an interim payment is needed for the claim in claimData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setInterimPaymentNeeded
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Unlike the other Boolean inputs in these classes, this one has no Specified partner, so
        ''' the element is written on every serialization. A caller that never sets it sends false.
        ''' </summary>
        Private isInterimPaymentNeededField As Boolean
        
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
        Public Property isInterimPaymentNeeded() As Boolean
            Get
                Return Me.isInterimPaymentNeededField
            End Get
            Set
                Me.isInterimPaymentNeededField = value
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
    
    ''' <summary>
    ''' Reply for the additional-damages-existence call, with the same single-child shape as the
    ''' other claim replies. Unknown elements in the reply are skipped rather than treated as
    ''' errors, so a renamed element shows up only as a Nothing property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setAdditionalDamagesExistenceResponse
        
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
    
    ''' <summary>
    ''' Request that states whether additional damages exist for the claim. Its Boolean is optional
    ''' on the wire, unlike the interim-payment flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setAdditionalDamagesExistence
        
        Private claimDataField As claimData
        
        Private additionalDamagesExistField As Boolean
        
        ''' <summary>
        ''' To report that no additional damages exist, additionalDamagesExist stays False and this
        ''' flag must be True; leaving both False sends no element at all, which the message
        ''' distinguishes from sending false.
        ''' </summary>
        Private additionalDamagesExistFieldSpecified As Boolean
        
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
        ''' The stored value is ignored by the serializer unless additionalDamagesExistSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property additionalDamagesExist() As Boolean
            Get
                Return Me.additionalDamagesExistField
            End Get
            Set
                Me.additionalDamagesExistField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Hidden from the XML by XmlIgnore; after a reply is read, a True here means the element
        ''' was present, not that its value was true.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property additionalDamagesExistSpecified() As Boolean
            Get
                Return Me.additionalDamagesExistFieldSpecified
            End Get
            Set
                Me.additionalDamagesExistFieldSpecified = value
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
    
    ''' <summary>
    ''' Reply for the liability-decision call; claimInfoResponse is the only member filled when the
    ''' reply is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class sendLiabilityDecisionResponse
        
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
    
    ''' <summary>
    ''' Request that passes a liability decision for the claim, with the decision itself held as a
    ''' string of XML.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class sendLiabilityDecision
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Because this is a string, any XML placed here is escaped as text inside the
        ''' insurerResponseXml element, with angle brackets written as entities, not embedded as
        ''' child elements; the receiver must parse the text itself.
        ''' </summary>
        Private insurerResponseXmlField As String
        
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
        ''' A Nothing value leaves the element out, so the request then carries the claim without
        ''' any decision text.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property insurerResponseXml() As String
            Get
                Return Me.insurerResponseXmlField
            End Get
            Set
                Me.insurerResponseXmlField = value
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
    
    ''' <summary>
    ''' Reply for the insurer-index search; it holds an insurerIndexList instead of the organisation
    ''' list that searchCompensatorsResponse holds.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndexResponse
        
        Private insurerIndexListField As insurerIndexList
        
        ''' <summary>
        ''' The property is capitalised while its field is not, and the element name follows the
        ''' property, so replies bind only when the element is named InsurerIndexList; a lower-case
        ''' element would leave this Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property InsurerIndexList() As insurerIndexList
            Get
                Return Me.insurerIndexListField
            End Get
            Set
                Me.insurerIndexListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Takes the same three inputs as searchCompensators but pairs with a reply holding an
    ''' insurerIndexList; the class chosen decides which reply type the caller gets.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndex
        
        ''' <summary>
        ''' A free-form string; no value is checked here, so any spelling mismatch only surfaces in
        ''' what the service returns.
        ''' </summary>
        Private compensatorTypeField As String
        
        ''' <summary>
        ''' Left out of the request when Nothing, so a search can be sent with only the type and the
        ''' token.
        ''' </summary>
        Private organisationNameField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                Me.compensatorTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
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
    
    ''' <summary>
    ''' Reply for the compensator search; it carries an organisationInfosListResponse and stays
    ''' Nothing if the reply lacks that element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchCompensatorsResponse
        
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
    
    ''' <summary>
    ''' Request for a compensator search by type and organisation name; it names no claim, so it
    ''' carries no claimData.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchCompensators
        
        Private compensatorTypeField As String
        
        Private organisationNameField As String
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                Me.compensatorTypeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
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
    
    ''' <summary>
    ''' Reply for the claim search, holding the list of matching claims.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchClaimsResponse
        
        Private claimInfosListResponseField As claimsListResponse
        
        ''' <summary>
        ''' The element name is claimInfosListResponse while the type is claimsListResponse; binding
        ''' follows the property name, so renaming the type alone does not change the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfosListResponse() As claimsListResponse
            Get
                Return Me.claimInfosListResponseField
            End Get
            Set
                Me.claimInfosListResponseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Claim-search request: instead of claimData it carries a searchClaimCriteria whose optional
    ''' filters each depend on their own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchClaims
        
        ''' <summary>
        ''' Left out when Nothing, in which case the request carries only the token and no filters.
        ''' </summary>
        Private searchClaimCriteriaField As searchClaimCriteria
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property searchClaimCriteria() As searchClaimCriteria
            Get
                Return Me.searchClaimCriteriaField
            End Get
            Set
                Me.searchClaimCriteriaField = value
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
    
    ''' <summary>
    ''' Filter set for claim searches. It inherits baseDTO, so the public members of that base are
    ''' serialized along with the ones here. Each Date, the sort field and the sort order have their
    ''' own Specified flag, and strings are sent only when not Nothing, so a fresh instance sends no
    ''' filter of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class searchClaimCriteria
        Inherits baseDTO
        
        Private applicationIdField As String
        
        Private branchPathField As String
        
        ''' <summary>
        ''' The property over this field is named CMReferenceNumber with capitals, and that
        ''' spelling, not the field's, becomes the element name.
        ''' </summary>
        Private cMReferenceNumberField As String
        
        Private cRReferenceNumberField As String
        
        ''' <summary>
        ''' Defaults to Date.MinValue. That default is not transmitted unless
        ''' dispatchDateFromSpecified is True, which lets a range stay open at either end.
        ''' </summary>
        Private dispatchDateFromField As Date
        
        ''' <summary>
        ''' One of five flag pairs here; each date bound and each sort setting is switched on
        ''' independently.
        ''' </summary>
        Private dispatchDateFromFieldSpecified As Boolean
        
        Private dispatchDateToField As Date
        
        Private dispatchDateToFieldSpecified As Boolean
        
        Private phaseCacheIdField As String
        
        Private sentDateFromField As Date
        
        Private sentDateFromFieldSpecified As Boolean
        
        Private sentDateToField As Date
        
        Private sentDateToFieldSpecified As Boolean
        
        ''' <summary>
        ''' Held with its own Specified flag, so leaving sortFieldSpecified False sends no sort
        ''' field even though this field holds its type's default.
        ''' </summary>
        Private sortFieldField As sortField
        
        Private sortFieldFieldSpecified As Boolean
        
        ''' <summary>
        ''' Same pattern as sortFieldField: the value is only sent once sortOrderSpecified is True.
        ''' </summary>
        Private sortOrderField As sortOrder
        
        Private sortOrderFieldSpecified As Boolean
        
        ''' <summary>
        ''' The start-date range works like the dispatch and sent ranges: two bounds, each with a
        ''' separate flag.
        ''' </summary>
        Private startDateFromField As Date
        
        Private startDateFromFieldSpecified As Boolean
        
        Private startDateToField As Date
        
        Private startDateToFieldSpecified As Boolean
        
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
        Public Property branchPath() As String
            Get
                Return Me.branchPathField
            End Get
            Set
                Me.branchPathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element names for the two reference-number filters follow these capitalised property
        ''' names, CMReferenceNumber and CRReferenceNumber, so the reply and request spellings must
        ''' match them exactly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CMReferenceNumber() As String
            Get
                Return Me.cMReferenceNumberField
            End Get
            Set
                Me.cMReferenceNumberField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CRReferenceNumber() As String
            Get
                Return Me.cRReferenceNumberField
            End Get
            Set
                Me.cRReferenceNumberField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as xs:dateTime text. The Kind of the Date decides the suffix: Utc gets a Z,
        ''' Local gets an offset and Unspecified gets none, so the same clock time can reach the
        ''' service as different instants.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dispatchDateFrom() As Date
            Get
                Return Me.dispatchDateFromField
            End Get
            Set
                Me.dispatchDateFromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Example: with dispatchDateFrom set to a chosen day and dispatchDateTo left alone, only
        ''' this flag is True, so the request holds a lower bound and no upper bound.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateFromSpecified() As Boolean
            Get
                Return Me.dispatchDateFromFieldSpecified
            End Get
            Set
                Me.dispatchDateFromFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dispatchDateTo() As Date
            Get
                Return Me.dispatchDateToField
            End Get
            Set
                Me.dispatchDateToField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateToSpecified() As Boolean
            Get
                Return Me.dispatchDateToFieldSpecified
            End Get
            Set
                Me.dispatchDateToFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A string filter with no flag; it is sent whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property phaseCacheId() As String
            Get
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sentDateFrom() As Date
            Get
                Return Me.sentDateFromField
            End Get
            Set
                Me.sentDateFromField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Must be set True alongside sentDateFrom, or the lower sent-date bound is silently
        ''' dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sentDateFromSpecified() As Boolean
            Get
                Return Me.sentDateFromFieldSpecified
            End Get
            Set
                Me.sentDateFromFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sentDateTo() As Date
            Get
                Return Me.sentDateToField
            End Get
            Set
                Me.sentDateToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set alone without a sentDateTo value, it sends Date.MinValue as the upper bound, because
        ''' the flag, not the value, decides what is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sentDateToSpecified() As Boolean
            Get
                Return Me.sentDateToFieldSpecified
            End Get
            Set
                Me.sentDateToFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element carries the value's serialized name, so setting this without
        ''' sortFieldSpecified has no effect on the request.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sortField() As sortField
            Get
                Return Me.sortFieldField
            End Get
            Set
                Me.sortFieldField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortFieldSpecified() As Boolean
            Get
                Return Me.sortFieldFieldSpecified
            End Get
            Set
                Me.sortFieldFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property sortOrder() As sortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
            End Set
        End Property
        
        ''' <summary>
        ''' When this is False, no sortOrder element is sent and the request carries no ordering
        ''' preference.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortOrderSpecified() As Boolean
            Get
                Return Me.sortOrderFieldSpecified
            End Get
            Set
                Me.sortOrderFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Lower bound of the start-date range; it takes effect only when startDateFromSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property startDateFrom() As Date
            Get
                Return Me.startDateFromField
            End Get
            Set
                Me.startDateFromField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateFromSpecified() As Boolean
            Get
                Return Me.startDateFromFieldSpecified
            End Get
            Set
                Me.startDateFromFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property startDateTo() As Date
            Get
                Return Me.startDateToField
            End Get
            Set
                Me.startDateToField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last of the flags; the criteria object has no rule that a From bound must precede its To
        ''' bound, so inverted ranges are sent as given.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateToSpecified() As Boolean
            Get
                Return Me.startDateToFieldSpecified
            End Get
            Set
                Me.startDateToFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Reply for the return-to-start call; like the other claim replies, it carries one
    ''' claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class returnToStartOfStage21Response
        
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
    
    ''' <summary>
    ''' Request that needs only the claim and the token, with no operation-specific inputs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class returnToStartOfStage21
        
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
    
    ''' <summary>
    ''' Reply for the resend call; claimInfoResponse stays Nothing if the reply omits it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class resendRejectedClaimResponse
        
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
    
    ''' <summary>
    ''' Request that resends a rejected claim together with the claim's content as an XML string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class resendRejectedClaim
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' As with insurerResponseXml, the XML text here is escaped and sent as the element's
        ''' string content, and it is left out entirely when Nothing.
        ''' </summary>
        Private claimXMLField As String
        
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
        Public Property claimXML() As String
            Get
                Return Me.claimXMLField
            End Get
            Set
                Me.claimXMLField = value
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
    
    ''' <summary>
    ''' Unlike the claim replies, this wraps a response object instead of a claimInfoResponse, so
    ''' code that handles the other replies cannot read this one the same way.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class removeNotificationResponse
        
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
    
    ''' <summary>
    ''' Removes a notification identified by notificationGuid rather than by claimData; the
    ''' A2ANotification Boolean is optional.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class removeNotification
        
        ''' <summary>
        ''' Held as a string, and nothing here checks that it is a well-formed GUID before it is
        ''' sent.
        ''' </summary>
        Private notificationGuidField As String
        
        Private accessTokenField As String
        
        Private a2ANotificationField As Boolean
        
        ''' <summary>
        ''' Starts False, so A2ANotification is not sent until this flag is set, whatever the
        ''' Boolean holds.
        ''' </summary>
        Private a2ANotificationFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationGuid() As String
            Get
                Return Me.notificationGuidField
            End Get
            Set
                Me.notificationGuidField = value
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
        
        ''' <summary>
        ''' Capitalised property name, so the element is written as A2ANotification even though the
        ''' field starts in lower case.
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
        ''' Hidden from the XML; it only controls whether A2ANotification is written, and after a
        ''' read it shows whether that element appeared.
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
    
    ''' <summary>
    ''' Reply for rejecting an interim settlement pack, with one claimInfoResponse child.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class rejectInterimSettlementPackResponse
        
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
    
    ''' <summary>
    ''' Request that rejects an interim settlement pack for the claim, with a free-text comment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class rejectInterimSettlementPack
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Free text that is left out when Nothing, so a rejection can be sent without a comment.
        ''' </summary>
        Private rejectionCommentField As String
        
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
        Public Property rejectionComment() As String
            Get
                Return Me.rejectionCommentField
            End Get
            Set
                Me.rejectionCommentField = value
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
    
    ''' <summary>
    ''' Reply for rejecting a claim back, carrying the updated claim information.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class rejectClaimToCRResponse
        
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
    
    ''' <summary>
    ''' Request that rejects the claim, identified by a reason code and not by free text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class rejectClaimToCR
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A string, so the code is sent as text; no list of allowed codes is enforced here.
        ''' </summary>
        Private rejectionReasonCodeField As String
        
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
        Public Property rejectionReasonCode() As String
            Get
                Return Me.rejectionReasonCodeField
            End Get
            Set
                Me.rejectionReasonCodeField = value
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
    
    ''' <summary>
    ''' Reply for the reassignment call; it carries one claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class reassignToAnotherCMResponse
        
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
    
    ''' <summary>
    ''' Request that moves the claim in claimData to the organisation named by organisationPath.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class reassignToAnotherCM
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A plain string path; its format is not checked here, and a Nothing value leaves the
        ''' target out of the request.
        ''' </summary>
        Private organisationPathField As String
        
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
        Public Property organisationPath() As String
            Get
                Return Me.organisationPathField
            End Get
            Set
                Me.organisationPathField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like every accessToken in these requests, it is written as an element beside the other
        ''' inputs rather than as a header, so each call object must have its token set before
        ''' serialization.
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
    
End Namespace

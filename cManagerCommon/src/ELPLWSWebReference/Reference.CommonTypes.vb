Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference

    ''' <summary>
    ''' A message holding one nested claimData and two strings. It does not derive from baseDTO, so
    ''' it cannot be stored in a member declared as baseDTO. XmlTypeAttribute puts the type itself
    ''' in the service namespace, while Form Unqualified makes its child elements carry no
    ''' namespace. Serializable also lets runtime formatters copy it, and DebuggerStepThrough makes
    ''' the debugger step over every accessor in the class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acceptClaim

        ''' <summary>
        ''' The nested object is held by reference. When it is Nothing, the whole &lt;claimData&gt;
        ''' element is left out, but the two string elements can still be sent.
        ''' </summary>
        Private claimDataField As claimData

        ''' <summary>
        ''' A reference-type member with the default IsNullable False is omitted when Nothing. An
        ''' empty string is still written, as an empty element, so the two cases look different on
        ''' the wire.
        ''' </summary>
        Private insurerClaimReferenceNumberField As String

        ''' <summary>
        ''' The serializer writes the token as element text, applying only XML escaping. Nothing in
        ''' this class checks its format, length or expiry.
        ''' </summary>
        Private accessTokenField As String

        ''' <summary>
        ''' Form Unqualified writes &lt;claimData&gt; without a namespace prefix, even though the
        ''' enclosing type is namespaced. Changing Form on any member changes the element names the
        ''' service receives.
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
        Public Property insurerClaimReferenceNumber() As String
            Get
                Return Me.insurerClaimReferenceNumberField
            End Get
            Set
                Me.insurerClaimReferenceNumberField = value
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
    ''' Derives from baseDTO and appears in baseDTO's XmlInclude list. An instance stored in a
    ''' baseDTO-typed member is therefore written with xsi:type naming this class, and it is rebuilt
    ''' as this class on reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claimData
        Inherits baseDTO

        ''' <summary>
        ''' Held as String rather than Guid, so any text is passed through unchanged. No parsing
        ''' happens on read or write, so an empty or malformed value raises no error here.
        ''' </summary>
        Private activityEngineGuidField As String

        ''' <summary>
        ''' The same identifier name appears on notification. The two are separate fields on
        ''' separate classes, and nothing links or compares them.
        ''' </summary>
        Private applicationIdField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property activityEngineGuid() As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = value
            End Set
        End Property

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

    ''' <summary>
    ''' The class has no members; its only job is the XmlInclude list. XmlSerializer must know every
    ''' concrete subclass in advance to write or read xsi:type for a member declared as baseDTO. If
    ''' a new subclass is not added here, serializing an instance of it through such a member throws
    ''' InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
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
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class baseDTO

    End Class

    ''' <summary>
    ''' Wraps a response object instead of inheriting from it. The status fields therefore sit one
    ''' level deeper, inside a nested &lt;response&gt; element, not directly under this element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class unlockClaimResponse

        ''' <summary>
        ''' When this is Nothing, the nested element is omitted. A reader then has no code, message
        ''' or trace at all, as distinct from a response whose fields are simply empty.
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

    ''' <summary>
    ''' Base for every reply type. The XmlInclude list names each derived reply, so a member typed
    ''' as response can hold any of them and be written with the matching xsi:type. In XmlSerializer
    ''' output, inherited members come before a subclass's own list or object.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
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
     System.Xml.Serialization.XmlIncludeAttribute(GetType(tokenResponse)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class response

        ''' <summary>
        ''' When nothing has been received or assigned, this holds the default value of its type.
        ''' Only codeSpecified tells a real code apart from that default.
        ''' </summary>
        Private codeField As responseCode

        ''' <summary>
        ''' Follows XmlSerializer's Specified convention. On write, &lt;code&gt; is emitted only
        ''' when this is True; on read, it becomes True only if &lt;code&gt; was present. For
        ''' example, a reply without &lt;code&gt; leaves code at its default and codeSpecified
        ''' False.
        ''' </summary>
        Private codeFieldSpecified As Boolean

        Private messageField As String

        Private detailsField As String

        Private traceField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property code() As responseCode
            Get
                Return Me.codeField
            End Get
            Set
                Me.codeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs the flag with its
        ''' value by the name pattern "code" + "Specified", so renaming either property silently
        ''' breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codeSpecified() As Boolean
            Get
                Return Me.codeFieldSpecified
            End Get
            Set
                Me.codeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The three free-text fields are independent and none is required by the class. After
        ''' reading a reply, any of them may be Nothing if the service left that element out.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property details() As String
            Get
                Return Me.detailsField
            End Get
            Set
                Me.detailsField = value
            End Set
        End Property

        ''' <summary>
        ''' Carried as an ordinary string element like message and details. Any line breaks inside
        ''' it are preserved as element text, subject to normal XML whitespace handling.
        ''' </summary>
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

    ''' <summary>
    ''' A reply whose payload is a flat sequence of &lt;userInfosList&gt; elements placed directly
    ''' after the inherited status elements. The XmlElementAttribute on the array means there is no
    ''' wrapper element around the items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class userInfosListResponse
        Inherits response

        ''' <summary>
        ''' When the array is Nothing, no &lt;userInfosList&gt; elements are written. A non-empty
        ''' array writes one element per entry, in array order.
        ''' </summary>
        Private userInfosListField() As userInfo

        ''' <summary>
        ''' IsNullable true writes a Nothing entry as an element with xsi:nil="true", and reads such
        ''' an element back as a Nothing entry. For example, {u1, Nothing, u2} produces three
        ''' elements, the second nil, so code iterating the array must allow null items.
        ''' </summary>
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

    ''' <summary>
    ''' Describes one user. Every member is a string except userEnabled, and nothing here checks
    ''' that the IDs refer to existing branches or organisations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class userInfo
        Inherits baseDTO

        Private userBranchIdField As String

        ''' <summary>
        ''' A Boolean defaults to False, so a missing element cannot be told from an explicit False
        ''' by this field alone.
        ''' </summary>
        Private userEnabledField As Boolean

        ''' <summary>
        ''' When False, the &lt;userEnabled&gt; element is not written even if userEnabled is True.
        ''' To send True, a caller must set both properties, for example userEnabled = True and
        ''' userEnabledSpecified = True.
        ''' </summary>
        Private userEnabledFieldSpecified As Boolean

        Private userIdField As String

        Private userNameField As String

        Private userOrganisationIdField As String

        Private userProfileField As String

        ''' <summary>
        ''' The second name and surname are separate elements. The class never joins or splits
        ''' names, so whatever the service sends in each arrives unchanged.
        ''' </summary>
        Private userSecondNameField As String

        Private userSurnameField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userBranchId() As String
            Get
                Return Me.userBranchIdField
            End Get
            Set
                Me.userBranchIdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userEnabled() As Boolean
            Get
                Return Me.userEnabledField
            End Get
            Set
                Me.userEnabledField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property userEnabledSpecified() As Boolean
            Get
                Return Me.userEnabledFieldSpecified
            End Get
            Set
                Me.userEnabledFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userOrganisationId() As String
            Get
                Return Me.userOrganisationIdField
            End Get
            Set
                Me.userOrganisationIdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userProfile() As String
            Get
                Return Me.userProfileField
            End Get
            Set
                Me.userProfileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property userSecondName() As String
            Get
                Return Me.userSecondNameField
            End Get
            Set
                Me.userSecondNameField = value
            End Set
        End Property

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

    ''' <summary>
    ''' A reply carrying one nested systemProcessVersion object after the inherited status elements.
    ''' A Nothing object omits the nested element entirely.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class systemProcessVersionResponse
        Inherits response

        Private systemProcessVersionField As systemProcessVersion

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

    ''' <summary>
    ''' Both version numbers are Integer with no Specified partner, so they are always written,
    ''' including default zeros. For example, a new object with only processName set writes
    ''' versionMajor 0 and versionMinor 0, and a reply missing either element reads back as 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class systemProcessVersion
        Inherits baseDTO

        Private processNameField As String

        ''' <summary>
        ''' Maps to xs:int. On read, text outside the Int32 range or not numeric makes
        ''' deserialization fail instead of producing a value.
        ''' </summary>
        Private versionMajorField As Integer

        Private versionMinorField As Integer

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property processName() As String
            Get
                Return Me.processNameField
            End Get
            Set
                Me.processNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property versionMajor() As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set
                Me.versionMajorField = value
            End Set
        End Property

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

    ''' <summary>
    ''' Derives from response, so it carries the shared status fields as well as the repeated
    ''' &lt;insurerInfoList&gt; elements that follow them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class insurerIndexList
        Inherits response

        Private insurerInfoListField() As insurerInfo

        ''' <summary>
        ''' Uses the same unwrapped, nillable array mapping as the other list replies. Entries may
        ''' be Nothing when the service sends nil elements.
        ''' </summary>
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

    ''' <summary>
    ''' Five independent strings describing an insurer, none of them required. No member ties the
    ''' two name fields together or checks the path format.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class insurerInfo
        Inherits baseDTO

        Private contactNameField As String

        Private insurerNameField As String

        Private rapidInsurerIdField As String

        Private rapidInsurerNameField As String

        ''' <summary>
        ''' Stored and sent as plain text. Any separators or structure within it are not interpreted
        ''' by this class.
        ''' </summary>
        Private rapidInsurerPathField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property contactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property insurerName() As String
            Get
                Return Me.insurerNameField
            End Get
            Set
                Me.insurerNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property rapidInsurerId() As String
            Get
                Return Me.rapidInsurerIdField
            End Get
            Set
                Me.rapidInsurerIdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property rapidInsurerName() As String
            Get
                Return Me.rapidInsurerNameField
            End Get
            Set
                Me.rapidInsurerNameField = value
            End Set
        End Property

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

    ''' <summary>
    ''' Entries are declared as organisationInfo. Because that class includes organisation, an entry
    ''' may be an organisation written with xsi:type, and it is read back as that subclass. Code
    ''' needing the address must check each entry's runtime type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class organisationInfosListResponse
        Inherits response

        Private organisationInfosListField() As organisationInfo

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

    ''' <summary>
    ''' XmlInclude(organisation) appears on this class as well as on baseDTO. The serializer can
    ''' therefore handle the subclass wherever a member is declared as organisationInfo, not only
    ''' where it is declared as baseDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class organisationInfo
        Inherits baseDTO

        ''' <summary>
        ''' The ID, name and path are unrelated strings. Nothing derives one from another or checks
        ''' that the path matches the ID.
        ''' </summary>
        Private organisationIdField As String

        Private organisationNameField As String

        Private organisationPathField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisationId() As String
            Get
                Return Me.organisationIdField
            End Get
            Set
                Me.organisationIdField = value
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
        Public Property organisationPath() As String
            Get
                Return Me.organisationPathField
            End Get
            Set
                Me.organisationPathField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends organisationInfo with one nested address. On write, the three inherited elements
    ''' come first, followed by &lt;address&gt;.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class organisation
        Inherits organisationInfo

        ''' <summary>
        ''' When Nothing, the &lt;address&gt; element is omitted. Such an organisation serializes
        ''' the same way as its base class apart from the xsi:type attribute.
        ''' </summary>
        Private addressField As address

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

    ''' <summary>
    ''' Ten optional string parts of a postal address. The class does no formatting, so assembling a
    ''' printable address is left to callers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class address
        Inherits baseDTO

        Private addressTypeField As String

        Private cityField As String

        Private countryField As String

        Private countyField As String

        Private districtField As String

        ''' <summary>
        ''' houseName and houseNumber are both strings and are not exclusive. Either, both or
        ''' neither may be present.
        ''' </summary>
        Private houseNameField As String

        Private houseNumberField As String

        Private postCodeField As String

        ''' <summary>
        ''' street1 and street2 are separate elements in that order. Neither is copied into the
        ''' other when empty.
        ''' </summary>
        Private street1Field As String

        Private street2Field As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressType() As String
            Get
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property county() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property district() As String
            Get
                Return Me.districtField
            End Get
            Set
                Me.districtField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property houseName() As String
            Get
                Return Me.houseNameField
            End Get
            Set
                Me.houseNameField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property houseNumber() As String
            Get
                Return Me.houseNumberField
            End Get
            Set
                Me.houseNumberField = value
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
        Public Property street1() As String
            Get
                Return Me.street1Field
            End Get
            Set
                Me.street1Field = value
            End Set
        End Property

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

    ''' <summary>
    ''' A reply whose payload is a flat run of &lt;notificationsList&gt; elements following the
    ''' status fields. Null entries use the same nil rule as the other lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class notificationsListResponse
        Inherits response

        Private notificationsListField() As notification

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

    ''' <summary>
    ''' Holds both a formattedDate string and a notificationDateTime value. These are separate
    ''' fields, and nothing here keeps them consistent or derives one from the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class notification
        Inherits baseDTO

        Private applicationIdField As String

        Private formattedDateField As String

        ''' <summary>
        ''' Maps to xs:dateTime. Without its Specified flag, this field keeps the Date default after
        ''' reading a reply that omits it.
        ''' </summary>
        Private notificationDateTimeField As Date

        ''' <summary>
        ''' Same Specified convention as response.code. A caller assigning notificationDateTime must
        ''' also set this to True, or the time is not sent.
        ''' </summary>
        Private notificationDateTimeFieldSpecified As Boolean

        Private notificationGuidField As String

        Private notificationMessageField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
            End Set
        End Property

        ''' <summary>
        ''' Free text with no parsing. A value that disagrees with notificationDateTime is accepted
        ''' on both read and write.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property formattedDate() As String
            Get
                Return Me.formattedDateField
            End Get
            Set
                Me.formattedDateField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property notificationDateTime() As Date
            Get
                Return Me.notificationDateTimeField
            End Get
            Set
                Me.notificationDateTimeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notificationDateTimeSpecified() As Boolean
            Get
                Return Me.notificationDateTimeFieldSpecified
            End Get
            Set
                Me.notificationDateTimeFieldSpecified = value
            End Set
        End Property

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
        Public Property notificationMessage() As String
            Get
                Return Me.notificationMessageField
            End Get
            Set
                Me.notificationMessageField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A reply listing hospitals as unwrapped &lt;hospitalsList&gt; elements after the status
    ''' fields. Nil elements become Nothing entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class hospitalsListResponse
        Inherits response

        Private hospitalsListField() As hospital

        <System.Xml.Serialization.XmlElementAttribute("hospitalsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property hospitalsList() As hospital()
            Get
                Return Me.hospitalsListField
            End Get
            Set
                Me.hospitalsListField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Stores its address as four free lines plus a post code, not as the address class. Code
    ''' written for address cannot be reused on hospitals without mapping between the two shapes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class hospital
        Inherits baseDTO

        Private addressLine1Field As String

        Private addressLine2Field As String

        Private addressLine3Field As String

        Private addressLine4Field As String

        ''' <summary>
        ''' Like every string member here, the name element is omitted when Nothing and written
        ''' empty when it is an empty string.
        ''' </summary>
        Private nameField As String

        Private postCodeField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressLine1() As String
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressLine2() As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressLine3() As String
            Get
                Return Me.addressLine3Field
            End Get
            Set
                Me.addressLine3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressLine4() As String
            Get
                Return Me.addressLine4Field
            End Get
            Set
                Me.addressLine4Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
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
    End Class

    ''' <summary>
    ''' A reply listing claim objects as unwrapped &lt;claimsList&gt; elements after the status
    ''' fields. A Nothing array writes no elements, and nil elements become Nothing entries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claimsListResponse
        Inherits response

        Private claimsListField() As claim

        ''' <summary>
        ''' The element name given here fixes the repeated tag as claimsList. Changing the string
        ''' changes the XML the serializer expects when reading replies.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("claimsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property claimsList() As claim()
            Get
                Return Me.claimsListField
            End Get
            Set
                Me.claimsListField = value
            End Set
        End Property
    End Class

End Namespace

' Defines the XML data shapes for a claims web service. Reply types extend response and carry a
' list, a single record or a text value. Record types extend baseDTO. Request-shaped classes pair
' a claimData payload or an application id with an access token. XmlSerializer turns each property
' not marked XmlIgnore into an unqualified child element under the namespace set on every class,
' so property names, element-name strings and member types fix the wire format. Every class only
' stores values in backing fields through plain accessors, so no call order is needed. Option
' Strict Off permits implicit narrowing and late binding in this file.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference

    ''' <summary>
    ''' A reply that adds a hospital list to the members of response. XmlSerializer writes inherited
    ''' members before a derived class's own, so the list elements come after response's elements.
    ''' SerializableAttribute also allows runtime field serialization, and
    ''' DebuggerStepThroughAttribute makes the debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class hospitalsListResponse
        Inherits response
        
        ''' <summary>
        ''' Starts as Nothing until a caller or the serializer assigns it, so code reading a reply
        ''' should test it before looping over it.
        ''' </summary>
        Private hospitalsListField() As hospital
        
        ''' <summary>
        ''' Because XmlElementAttribute sits on an array, each hospital becomes its own sibling
        ''' hospitalsList element with no wrapping element. IsNullable lets a Nothing entry be
        ''' written as an element marked xsi:nil rather than dropped. A Nothing array and an empty
        ''' array both produce zero elements, so the receiver cannot tell them apart.
        ''' </summary>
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
    ''' A hospital record: a name, a postcode and four separate address lines, all kept as plain
    ''' strings with no format or length checks here. The baseDTO members are serialized ahead of
    ''' these six.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class hospital
        Inherits baseDTO
        
        ''' <summary>
        ''' Each string field starts as Nothing. XmlSerializer omits a Nothing string element
        ''' entirely but writes an empty string as an empty element, so the two states travel
        ''' differently.
        ''' </summary>
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private addressLine3Field As String
        
        Private addressLine4Field As String
        
        Private nameField As String
        
        Private postCodeField As String
        
        ''' <summary>
        ''' No element name is given, so the element takes the property's own name. Renaming the
        ''' property therefore renames the element on the wire. Unqualified form writes it without
        ''' the type's namespace.
        ''' </summary>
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
        
        ''' <summary>
        ''' The address is split across four independent properties rather than a collection. A
        ''' fifth line cannot be sent without adding another property, and unused lines are simply
        ''' left Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property addressLine4() As String
            Get
                Return Me.addressLine4Field
            End Get
            Set
                Me.addressLine4Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an element named name. The setter accepts any string, including Nothing,
        ''' which then omits the element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property name() As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Held as text, so spacing, letter case and any leading zeros pass through exactly as
        ''' received, with no normalising.
        ''' </summary>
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
    ''' A reply that adds a list of claim summaries to the members of response. It flattens the list
    ''' into repeated elements in the same way as the hospital list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class claimsListResponse
        Inherits response
        
        ''' <summary>
        ''' Starts as Nothing, and stays that way until assigned.
        ''' </summary>
        Private claimsListField() As claim
        
        ''' <summary>
        ''' The explicit "claimsList" string, not the property name, is the element name the
        ''' serializer matches. Each claim is a separate sibling element, and nil entries are
        ''' allowed.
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
    
    ''' <summary>
    ''' A claim summary row holding identifiers, counts, lock details, phase details and a
    ''' major/minor version pair. Only creationTime and gdprClaimDeleted have Specified companions,
    ''' so only those two can report whether the element was present. For the other Integer members,
    ''' a missing element and a sent 0 look the same.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class claim
        Inherits baseDTO
        
        ''' <summary>
        ''' Kept as text; nothing here parses or validates it as a GUID.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private applicationReferencesField As String
        
        ''' <summary>
        ''' When the element is missing, the count reads as 0, the Integer default. A 0 therefore
        ''' does not prove the service sent zero.
        ''' </summary>
        Private attachmentsCountField As Integer
        
        ''' <summary>
        ''' Date is written as an xs:dateTime value. The field starts at Date's default, midnight of
        ''' 1 January year 1, until set.
        ''' </summary>
        Private creationTimeField As Date
        
        ''' <summary>
        ''' Backs the XmlSerializer Specified flag for creationTime. It starts False, so a new claim
        ''' omits creationTime until this flag is set True.
        ''' </summary>
        Private creationTimeFieldSpecified As Boolean
        
        Private currentUserIDField As String
        
        ''' <summary>
        ''' Paired with gdprClaimDeletedFieldSpecified, so presence is tracked separately from the
        ''' Integer value: an absent element and a sent 0 can be told apart.
        ''' </summary>
        Private gdprClaimDeletedField As Integer
        
        Private gdprClaimDeletedFieldSpecified As Boolean
        
        ''' <summary>
        ''' With no Specified flag or ShouldSerialize method in this class, the value is written on
        ''' every serialization. An unset lockStatus goes out as 0.
        ''' </summary>
        Private lockStatusField As Integer
        
        ''' <summary>
        ''' Text identifier, Nothing when unset, in which case the element is omitted.
        ''' </summary>
        Private lockUserIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
        ''' <summary>
        ''' As with attachmentsCount, a missing element reads back as 0.
        ''' </summary>
        Private printableDocumentsCountField As Integer
        
        ''' <summary>
        ''' versionMajor and versionMinor are separate Integers with no combined value here. Each
        ''' defaults to 0 when its element is absent.
        ''' </summary>
        Private versionMajorField As Integer
        
        Private versionMinorField As Integer
        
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
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property applicationReferences() As String
            Get
                Return Me.applicationReferencesField
            End Get
            Set
                Me.applicationReferencesField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachmentsCount() As Integer
            Get
                Return Me.attachmentsCountField
            End Get
            Set
                Me.attachmentsCountField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes this element only while creationTimeSpecified is True. Assigning a
        ''' time without raising the flag sends nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property creationTime() As Date
            Get
                Return Me.creationTimeField
            End Get
            Set
                Me.creationTimeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. When reading, the serializer sets it True only
        ''' if a creationTime element was present, which lets callers tell a real value from the
        ''' default Date.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property creationTimeSpecified() As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set
                Me.creationTimeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property currentUserID() As String
            Get
                Return Me.currentUserIDField
            End Get
            Set
                Me.currentUserIDField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only when gdprClaimDeletedSpecified is True. With the flag False, any value
        ''' stored here stays local.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property gdprClaimDeleted() As Integer
            Get
                Return Me.gdprClaimDeletedField
            End Get
            Set
                Me.gdprClaimDeletedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set by the serializer on read when the element appears. Check it before trusting
        ''' gdprClaimDeleted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gdprClaimDeletedSpecified() As Boolean
            Get
                Return Me.gdprClaimDeletedFieldSpecified
            End Get
            Set
                Me.gdprClaimDeletedFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property lockStatus() As Integer
            Get
                Return Me.lockStatusField
            End Get
            Set
                Me.lockStatusField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property lockUserId() As String
            Get
                Return Me.lockUserIdField
            End Get
            Set
                Me.lockUserIdField = value
            End Set
        End Property
        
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
        Public Property phaseCacheName() As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property printableDocumentsCount() As Integer
            Get
                Return Me.printableDocumentsCountField
            End Get
            Set
                Me.printableDocumentsCountField = value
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
    ''' A reply that adds a list of attachments to the members of response. Each entry is
    ''' deserialized as an attachment, so it carries the date and owner as well as the
    ''' attachmentInput members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class attachmentsListResponse
        Inherits response
        
        ''' <summary>
        ''' Starts as Nothing, and holds the flattened attachment entries once the reply is read.
        ''' </summary>
        Private attachemntsListField() As attachment
        
        ''' <summary>
        ''' The serializer matches only the "attachemntsList" string, so this exact spelling must
        ''' stay in the attribute for replies to bind. The property could be renamed without
        ''' changing the wire name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("attachemntsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property attachemntsList() As attachment()
            Get
                Return Me.attachemntsListField
            End Get
            Set
                Me.attachemntsListField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' An attachment as returned: it extends attachmentInput with a date and an owner. The
    ''' serializer writes attachmentInput's members, including those from baseDTO, before these two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class attachment
        Inherits attachmentInput
        
        ''' <summary>
        ''' The date is kept as a string, not a Date, so no parsing or time-zone handling happens
        ''' here. Callers must interpret the text themselves.
        ''' </summary>
        Private dataAttachmentDateField As String
        
        ''' <summary>
        ''' Free text, Nothing when the element is absent.
        ''' </summary>
        Private dataAttachmentOwnerField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataAttachmentDate() As String
            Get
                Return Me.dataAttachmentDateField
            End Get
            Set
                Me.dataAttachmentDateField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataAttachmentOwner() As String
            Get
                Return Me.dataAttachmentOwnerField
            End Get
            Set
                Me.dataAttachmentOwnerField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XmlIncludeAttribute registers attachment with the serializer. An attachment object can then
    ''' sit where an attachmentInput is declared, and it is written with an xsi:type attribute
    ''' naming the derived type instead of failing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment)),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class attachmentInput
        Inherits baseDTO
        
        ''' <summary>
        ''' The same element name appears in claim and claimInfo, but this is an independent copy.
        ''' Nothing here links it to those types.
        ''' </summary>
        Private applicationIdField As String
        
        Private dataAttachmentDescField As String
        
        Private dataAttachmentFileNameField As String
        
        ''' <summary>
        ''' Holds the raw file bytes in memory. The whole array is encoded into the message, so the
        ''' message grows with the file size.
        ''' </summary>
        Private dataAttachmentFileZipField() As Byte
        
        Private dataAttachmentGuidField As String
        
        Private dataAttachmentTitleField As String
        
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
        Public Property dataAttachmentDesc() As String
            Get
                Return Me.dataAttachmentDescField
            End Get
            Set
                Me.dataAttachmentDescField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataAttachmentFileName() As String
            Get
                Return Me.dataAttachmentFileNameField
            End Get
            Set
                Me.dataAttachmentFileNameField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType base64Binary writes the bytes as base64 text, taking 4 characters for every
        ''' started group of 3 bytes. For example, 10 bytes become 16 characters and 300 bytes
        ''' become 400. A Nothing array omits the element; an empty array is written as an empty
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public Property dataAttachmentFileZip() As Byte()
            Get
                Return Me.dataAttachmentFileZipField
            End Get
            Set
                Me.dataAttachmentFileZipField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Kept as text; no GUID format is enforced here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataAttachmentGuid() As String
            Get
                Return Me.dataAttachmentGuidField
            End Get
            Set
                Me.dataAttachmentGuidField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Title and description are separate free-text strings, and each one is omitted when
        ''' Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property dataAttachmentTitle() As String
            Get
                Return Me.dataAttachmentTitleField
            End Get
            Set
                Me.dataAttachmentTitleField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A claimInfo reply like claimInfoResponse, but with a gdprClaimDeleted value whose presence
    ''' is tracked. Code that handles both replies must read the extra flag only from this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class claimInfo2Response
        Inherits response
        
        ''' <summary>
        ''' A nested claimInfo element. It stays Nothing if the reply has none, so check it before
        ''' dereferencing.
        ''' </summary>
        Private claimInfoField As claimInfo
        
        Private gdprClaimDeletedField As Integer
        
        Private gdprClaimDeletedFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfo() As claimInfo
            Get
                Return Me.claimInfoField
            End Get
            Set
                Me.claimInfoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written only while gdprClaimDeletedSpecified is True, following the same Specified rule
        ''' used in claim.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property gdprClaimDeleted() As Integer
            Get
                Return Me.gdprClaimDeletedField
            End Get
            Set
                Me.gdprClaimDeletedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Never appears in the XML. The serializer raises it when a gdprClaimDeleted element is
        ''' read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gdprClaimDeletedSpecified() As Boolean
            Get
                Return Me.gdprClaimDeletedFieldSpecified
            End Get
            Set
                Me.gdprClaimDeletedFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds four of claim's members under the same element names. It is a separate type with no
    ''' shared base beyond baseDTO, so moving data between a claim and a claimInfo means copying
    ''' each property by hand.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class claimInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Text only, with no GUID parsing.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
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
        
        ''' <summary>
        ''' phaseCacheId and phaseCacheName are independent strings. Nothing here keeps them
        ''' consistent with each other.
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
        Public Property phaseCacheName() As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' The plain claimInfo reply, with response's members first and then one claimInfo element.
    ''' Several request wrappers below nest this type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class claimInfoResponse
        Inherits response
        
        ''' <summary>
        ''' Nothing until assigned or read from a reply that contains the element.
        ''' </summary>
        Private claimInfoField As claimInfo
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfo() As claimInfo
            Get
                Return Me.claimInfoField
            End Get
            Set
                Me.claimInfoField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A reply carrying a single organisation element after response's members. The element is
    ''' omitted when the property is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class organisationResponse
        Inherits response
        
        Private organisationField As organisation
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property organisation() As organisation
            Get
                Return Me.organisationField
            End Get
            Set
                Me.organisationField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Declared as attachment rather than attachmentInput, so a returned attachment exposes
    ''' dataAttachmentDate and dataAttachmentOwner along with the file bytes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class attachmentResponse
        Inherits response
        
        Private attachmentField As attachment
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachment() As attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A reply whose payload is one text value after response's members. An absent element leaves
    ''' the value as Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class stringResponse
        Inherits response
        
        Private valueField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property value() As String
            Get
                ' Returns the backing field, so the property reads back exactly what was
                ' deserialized.
                Return Me.valueField
            End Get
            Set
                ' Inside Set, value names the setter's implicit parameter, which shadows this
                ' property. The line therefore stores the incoming value instead of calling the
                ' property again.
                Me.valueField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A reply carrying an access token, a refresh token and an expiry for each. The expiries are
    ''' strings, so no conversion to a number or time happens here. Any parsing, and handling of
    ''' text that fails to parse, must be done by the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class tokenResponse
        Inherits response
        
        ''' <summary>
        ''' Opaque text that is only passed through. The request classes below each carry their own
        ''' accessToken property to be filled from a value like this.
        ''' </summary>
        Private accessTokenField As String
        
        Private refreshTokenField As String
        
        Private accessTokenExpiresInField As String
        
        Private refreshTokenExpiresInField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                Me.accessTokenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property refreshToken() As String
            Get
                Return Me.refreshTokenField
            End Get
            Set
                Me.refreshTokenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessTokenExpiresIn() As String
            Get
                Return Me.accessTokenExpiresInField
            End Get
            Set
                Me.accessTokenExpiresInField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property refreshTokenExpiresIn() As String
            Get
                Return Me.refreshTokenExpiresInField
            End Get
            Set
                Me.refreshTokenExpiresInField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A request shape holding only an application id and an access token. It inherits nothing, so
    ''' no base elements come before these two.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class unlockClaim
        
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
    
    ''' <summary>
    ''' Wraps a complete claimInfoResponse in an element named claimInfoResponse. The claim data
    ''' therefore sits two levels down, at claimInfoResponse.claimInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class stateFraudResponse
        
        ''' <summary>
        ''' Nothing when the reply lacks the element, in which case the nested claimInfo is
        ''' unreachable.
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
    ''' A request shape that sends claimData together with a reason code, a reason description and
    ''' an access token. The two reason strings are separate, and nothing here checks that the code
    ''' and description match.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class stateFraud
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Free text with no list of allowed codes enforced here. It is omitted when Nothing.
        ''' </summary>
        Private reasonCodeField As String
        
        Private reasonDescriptionField As String
        
        ''' <summary>
        ''' Sent next to the payload, so this request needs a token obtained before it is
        ''' serialized.
        ''' </summary>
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
        Public Property reasonCode() As String
            Get
                Return Me.reasonCodeField
            End Get
            Set
                Me.reasonCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property reasonDescription() As String
            Get
                Return Me.reasonDescriptionField
            End Get
            Set
                Me.reasonDescriptionField = value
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
    ''' The reply wrapper for the counter-offer request. It nests claimInfoResponse under an element
    ''' of the same name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage2SPFCounterOfferNeededResponse
        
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
    ''' A request shape that sends claimData, one Boolean decision and an access token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage2SPFCounterOfferNeeded
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' As a Boolean with no Specified companion, it is written on every serialization. An unset
        ''' flag goes out as False, so a caller cannot send "no answer".
        ''' </summary>
        Private isStage2SPFCounterOfferNeededField As Boolean
        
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
        Public Property isStage2SPFCounterOfferNeeded() As Boolean
            Get
                Return Me.isStage2SPFCounterOfferNeededField
            End Get
            Set
                Me.isStage2SPFCounterOfferNeededField = value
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
    ''' The reply wrapper for the agreement decision. Its nesting is the same as the other
    ''' claimInfoResponse wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage2SPFAgreementDecisionResponse
        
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
    ''' A request shape carrying claimData, the agreement flag and an access token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage2SPFAgreementDecision
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Always written. A new instance sends False until isAgreed is set, so set it explicitly
        ''' before sending.
        ''' </summary>
        Private isAgreedField As Boolean
        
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
        Public Property isAgreed() As Boolean
            Get
                Return Me.isAgreedField
            End Get
            Set
                Me.isAgreedField = value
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
    ''' Reply wrapper that nests claimInfoResponse under an element named claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage21PaymentResponse
        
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
    ''' A request shape carrying claimData, a payment flag and an access token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage21Payment
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' No Specified flag exists, so False is sent whenever the caller leaves it unset.
        ''' </summary>
        Private isStage21PaidField As Boolean
        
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
        Public Property isStage21Paid() As Boolean
            Get
                Return Me.isStage21PaidField
            End Get
            Set
                Me.isStage21PaidField = value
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
    ''' Unlike the sibling wrappers, this property is named response, so the element is called
    ''' response rather than claimInfoResponse. Readers reach the claim through .response.claimInfo.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage1PaymentResponse
        
        ''' <summary>
        ''' Holds the nested claimInfoResponse, and is Nothing if the reply lacks a response
        ''' element.
        ''' </summary>
        Private responseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property response() As claimInfoResponse
            Get
                Return Me.responseField
            End Get
            Set
                Me.responseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' A request shape carrying claimData, the payment flag and an access token, in the same layout
    ''' as setStage21Payment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setStage1Payment
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Written on every serialization, with False when unset.
        ''' </summary>
        Private isStage1PaidField As Boolean
        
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
        Public Property isStage1Paid() As Boolean
            Get
                Return Me.isStage1PaidField
            End Get
            Set
                Me.isStage1PaidField = value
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
    ''' Reply wrapper for the additional-damages decision. It nests claimInfoResponse under an
    ''' element named claimInfoResponse, and that element is Nothing when absent from the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class setS2SPFAdditionalDamagesDecisionResponse
        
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
    
End Namespace

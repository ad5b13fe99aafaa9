' Defines the XML data contracts that a SOAP client passes through XmlSerializer. There are three
' kinds of class. Request bodies carry an accessToken plus either a claimData or search terms.
' Response wrappers hand back a claimInfoResponse or a list. Claim, attachment, organisation and
' token records sit inside those responses. Each class is a plain set of fields behind get/set
' properties, and its attributes alone decide how the serializer maps it to elements in the
' service namespace, with child elements left unqualified. A value-type member paired with an
' XmlIgnore'd Boolean ending in Specified is written only while that flag is True, and the
' serializer sets the flag on read when the element arrived.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace ELPLWSWebReference

    ''' <summary>
    ''' Full claim record read back from the service. XmlType puts the complex type in the service
    ''' namespace, while each property's Unqualified form writes its child element with no
    ''' namespace. Element names come straight from property names, so renaming a property changes
    ''' what the other side must match. Members inherited from baseDTO are serialized ahead of the
    ''' ones declared here. Serializable also allows runtime serialization, and DebuggerStepThrough
    ''' makes the debugger skip the trivial accessors below.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claim
        Inherits baseDTO

        ''' <summary>
        ''' Kept as String rather than Guid, so the serializer copies the text unchanged and applies
        ''' no format check on read or write.
        ''' </summary>
        Private activityEngineGuidField As String

        Private applicationIdField As String

        Private applicationReferencesField As String

        ''' <summary>
        ''' Integer with no Specified companion, so it is written on every send; a claim built in
        ''' code and never filled goes out as 0 rather than being omitted.
        ''' </summary>
        Private attachmentsCountField As Integer

        ''' <summary>
        ''' Backing value for claimType; meaningful only while claimTypeFieldSpecified is True,
        ''' since otherwise the element is neither sent nor known to have been received.
        ''' </summary>
        Private claimTypeField As claimType

        ''' <summary>
        ''' Presence flag for claimType. It starts False, so code that sets claimType must also set
        ''' claimTypeSpecified to True, or the value silently stays off the wire.
        ''' </summary>
        Private claimTypeFieldSpecified As Boolean

        ''' <summary>
        ''' Mapped by the serializer to an XML dateTime; when creationTimeFieldSpecified is False,
        ''' this holds the Date default and should not be read as a real time.
        ''' </summary>
        Private creationTimeField As Date

        ''' <summary>
        ''' Presence flag for creationTime, set True by the serializer when the incoming XML
        ''' contains the element.
        ''' </summary>
        Private creationTimeFieldSpecified As Boolean

        Private currentUserIDField As String

        ''' <summary>
        ''' Integer value whose presence is tracked separately, which lets a reader tell an explicit
        ''' 0 from an element that never arrived.
        ''' </summary>
        Private gdprClaimDeletedField As Integer

        ''' <summary>
        ''' Presence flag for gdprClaimDeleted. For example, a reply without the element leaves the
        ''' value 0 and this False, whereas a reply containing 0 leaves the value 0 and this True.
        ''' </summary>
        Private gdprClaimDeletedFieldSpecified As Boolean

        ''' <summary>
        ''' Written on every send like the other Integers without a Specified flag; the meaning of
        ''' its numeric values is not set anywhere in these classes.
        ''' </summary>
        Private lockStatusField As Integer

        ''' <summary>
        ''' String members are left out of the XML when Nothing, so an unlocked claim can simply
        ''' leave this unset.
        ''' </summary>
        Private lockUserIdField As String

        Private phaseCacheIdField As String

        Private phaseCacheNameField As String

        ''' <summary>
        ''' Plain Integer count; unlike attachmentsCount it has no presence flag, so a missing
        ''' element and a count of 0 look the same after reading.
        ''' </summary>
        Private printableDocumentsCountField As Integer

        ''' <summary>
        ''' versionMajor and versionMinor are separate Integers written independently, so a claim
        ''' that never had them set reports version 0 and 0.
        ''' </summary>
        Private versionMajorField As Integer

        Private versionMinorField As Integer

        ''' <summary>
        ''' Unqualified form means the element carries no namespace prefix even though the enclosing
        ''' type lives in the service namespace.
        ''' </summary>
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
        ''' The property and its type share the name claimType. Its element is emitted only when
        ''' claimTypeSpecified is True; with the flag False the assigned value is ignored on send.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimType() As claimType
            Get
                Return Me.claimTypeField
            End Get
            Set
                Me.claimTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag itself off the wire. The serializer pairs it with claimType
        ''' purely by the name pattern member plus Specified, so renaming either property breaks the
        ''' pairing without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property claimTypeSpecified() As Boolean
            Get
                Return Me.claimTypeFieldSpecified
            End Get
            Set
                Me.claimTypeFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an XML dateTime value; it is written only while creationTimeSpecified is
        ''' True, so assigning a time without setting that flag sends nothing.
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
        ''' Checked by the serializer before writing creationTime, and set True by it when reading a
        ''' response that contains creationTime.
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

        ''' <summary>
        ''' Nothing values are omitted rather than sent as empty elements; an empty string, by
        ''' contrast, is written as an empty element.
        ''' </summary>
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
        ''' Sent only while gdprClaimDeletedSpecified is True; readers should test that flag before
        ''' trusting a 0 here.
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
        ''' Presence flag matched to gdprClaimDeleted by name, ignored as an element of its own.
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

        ''' <summary>
        ''' Always serialized, even when never assigned, because no presence flag or default-value
        ''' attribute accompanies it.
        ''' </summary>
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

        ''' <summary>
        ''' phaseCacheId and phaseCacheName travel as separate strings with no link enforced between
        ''' them here; either may arrive without the other.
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

        ''' <summary>
        ''' No presence flag, so after deserialization a 0 may mean either a real count of 0 or a
        ''' missing element.
        ''' </summary>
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
    ''' Response holding a list of attachments. It derives from response, so whatever response
    ''' declares is serialized before the list.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class attachmentsListResponse
        Inherits response

        ''' <summary>
        ''' Backing array; left as Nothing when no list has been assigned in code.
        ''' </summary>
        Private attachemntsListField() As attachment

        ''' <summary>
        ''' Because the array is marked with XmlElement rather than XmlArray, it is flattened: two
        ''' attachments become two sibling attachemntsList elements with no wrapper element.
        ''' IsNullable True makes a Nothing entry be written as an element marked xsi:nil rather
        ''' than skipped. The element name is fixed explicitly to the same spelling as the property,
        ''' so the wire name is set by the attribute string, not by the property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("attachemntsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true)>  _
        Public Property attachemntsList() As attachment()
            Get
                ' Returns the stored array itself, so changes a caller makes to its elements show
                ' up in this object.
                Return Me.attachemntsListField
            End Get
            Set
                Me.attachemntsListField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Attachment as returned by the service: everything in attachmentInput plus a date and an
    ''' owner, all serialized as plain elements.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class attachment
        Inherits attachmentInput

        ''' <summary>
        ''' Date kept as a String, so the serializer does no date parsing and the text arrives
        ''' exactly as the service sent it; any conversion is left to the caller.
        ''' </summary>
        Private dataAttachmentDateField As String

        Private dataAttachmentOwnerField As String

        ''' <summary>
        ''' Inherited attachmentInput elements, and before them baseDTO's, are written ahead of this
        ''' one in the XML.
        ''' </summary>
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
    ''' Input shape of an attachment. XmlInclude registers attachment as a known subtype, so an
    ''' attachment instance can be serialized where an attachmentInput is declared; it is written
    ''' with an xsi:type marker instead of failing as an unknown type.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class attachmentInput
        Inherits baseDTO

        Private applicationIdField As String

        Private dataAttachmentDescField As String

        Private dataAttachmentFileNameField As String

        ''' <summary>
        ''' Raw bytes of the attached file, held as a Byte array.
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
        ''' DataType base64Binary makes the serializer encode the bytes as base64 text. For example,
        ''' 3 bytes become 4 characters and 10 bytes become 16 including padding. An array left as
        ''' Nothing produces no element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public Property dataAttachmentFileZip() As Byte()
            Get
                ' The getter hands out the stored array itself, so changing its bytes alters the
                ' payload this object will send.
                Return Me.dataAttachmentFileZipField
            End Get
            Set
                Me.dataAttachmentFileZipField = value
            End Set
        End Property

        ''' <summary>
        ''' Identifier kept as text; nothing here checks its format.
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
        ''' Title and description are independent optional strings, each dropped from the XML when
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
    ''' Like claimInfoResponse but with an extra gdprClaimDeleted value. It does not derive from
    ''' claimInfoResponse, so code written against one type does not accept the other.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claimInfo2Response
        Inherits response

        ''' <summary>
        ''' Nested claim summary; Nothing when the response carried no claimInfo element.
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
        ''' Written only when gdprClaimDeletedSpecified is True; on read, a missing element leaves
        ''' this 0 with the flag False.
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
        ''' Presence flag that the serializer finds by name; it sits outside the XML because of
        ''' XmlIgnore.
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
    ''' Reduced claim summary carrying four of the same string fields as claim. It shares no base
    ''' with claim beyond baseDTO, so moving data between the two means copying each property by
    ''' hand.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claimInfo
        Inherits baseDTO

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
    ''' Standard result body for the claim-changing calls in this file. It derives from response and
    ''' adds only the claimInfo summary.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class claimInfoResponse
        Inherits response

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
    ''' Response whose single payload is an organisation record.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Response carrying one attachment, typed as the derived attachment class, so date and owner
    ''' arrive along with the input fields.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Response whose payload is a single string under an element named value.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class stringResponse
        Inherits response

        Private valueField As String

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside Set, value names the setter's implicit parameter, not the property, so
                ' this line stores the incoming argument.
                Me.valueField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Token result carrying access and refresh tokens together with their expiry values. The
    ''' access token is what every request class in this file sends in its own accessToken element.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class tokenResponse
        Inherits response

        Private accessTokenField As String

        Private refreshTokenField As String

        ''' <summary>
        ''' Expiry values are Strings, so the serializer does no numeric or time conversion; a
        ''' caller that needs an expiry must parse the text, and the unit is not defined in these
        ''' classes.
        ''' </summary>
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
    ''' Request body with no base class, so its XML holds only applicationId and accessToken.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class unlockClaim

        Private applicationIdField As String

        ''' <summary>
        ''' Token sent in the body of the request rather than in a header; a Nothing token is simply
        ''' omitted from the XML.
        ''' </summary>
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
    ''' Outer result for stateFraud. It does not derive from response but wraps a claimInfoResponse,
    ''' so reaching the claim means going through claimInfoResponse and then claimInfo, and either
    ''' step is Nothing if its element was missing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class stateFraudResponse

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
    ''' Request that sends a claimData along with a reason code and description. All three strings
    ''' are optional on the wire and are dropped when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class stateFraud

        ''' <summary>
        ''' Claim identification block sent with the request; claimData is defined outside this
        ''' file.
        ''' </summary>
        Private claimDataField As claimData

        Private reasonCodeField As String

        Private reasonDescriptionField As String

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
    ''' Result wrapper of the same shape as stateFraudResponse, holding a claimInfoResponse one
    ''' level down.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Request setting a single Boolean for the claim given in claimData.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class setStage2SPFCounterOfferNeeded

        Private claimDataField As claimData

        ''' <summary>
        ''' A Boolean with no Specified flag is always sent, so leaving it unset sends False; the
        ''' service cannot tell an omitted choice from a deliberate False.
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
    ''' Result wrapper that again nests claimInfoResponse rather than deriving from response.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Request carrying an agreement choice for the claim identified by claimData.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class setStage2SPFAgreementDecision

        Private claimDataField As claimData

        ''' <summary>
        ''' Always serialized; its default False means a request built without setting it reports
        ''' non-agreement.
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
    ''' Result wrapper nesting claimInfoResponse, with the same shape as the other set-call results
    ''' here.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Request sending a paid or not-paid flag for the claim in claimData.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class setStage21Payment

        Private claimDataField As claimData

        ''' <summary>
        ''' Written on every send, as xs:boolean text true or false; an unset value goes out as
        ''' false.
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
    ''' Result wrapper nesting claimInfoResponse.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class setInterimPaymentNeededResponse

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
    ''' Request setting whether an interim payment is needed for the claim in claimData.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class setInterimPaymentNeeded

        Private claimDataField As claimData

        ''' <summary>
        ''' No presence flag, so False is sent whenever the caller does not assign True.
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
    ''' Result wrapper nesting claimInfoResponse.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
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
    ''' Request that passes a block of XML as a string together with the claim it concerns.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class sendLiabilityDecision

        Private claimDataField As claimData

        ''' <summary>
        ''' Sent as text, not as embedded XML: the serializer escapes markup, so a value of
        ''' &lt;a/&gt; travels as &amp;lt;a/&amp;gt; and comes back out as the same string on the
        ''' receiving side.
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
    ''' Result of a compensator search, holding an insurerIndexList object rather than a
    ''' claimInfoResponse.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndexResponse

        Private insurerIndexListField As insurerIndexList

        ''' <summary>
        ''' With no explicit element name, the element is named after the property exactly, so this
        ''' one is written as InsurerIndexList with a capital I. Renaming the property would change
        ''' the element the serializer expects on read.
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
    ''' Search request filtering by compensator type and organisation name. Both are optional
    ''' strings that are omitted when Nothing.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndex

        ''' <summary>
        ''' Free text; the accepted values are not constrained by this class.
        ''' </summary>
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

End Namespace

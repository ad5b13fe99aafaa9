' Defines the XML message bodies exchanged with a claim-handling SOAP service, as plain property
' holders with no logic of their own. Each request class carries a claimData element, any
' operation-specific values and an accessToken string. Each response class wraps one
' claimInfoResponse element. XmlSerializer reads and writes the public read/write properties, each
' as an unqualified child element named after the property, and fills them back in when a reply is
' read. A caller builds and populates a request object before it is serialized, and reads results
' from the response object the serializer creates. Option Strict Off allows implicit narrowing and
' late binding in this file, though every shown member assigns like to like.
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
    ''' Request body for extending a decision timeout. It carries the claim, an optional new
    ''' timeout, a free-text reason and the token. The XmlType namespace applies to the type, while
    ''' the Unqualified form on each property puts the child elements in no namespace, so the
    ''' element names must match the service schema exactly as written.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendStage2SPFDecisionTimeout
        
        ''' <summary>
        ''' The claimData object is written as a nested element with its own members. A Nothing
        ''' value is left out of the XML entirely rather than sent as an empty element.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Date is a value type, so this field always holds a value, DateTime.MinValue by default.
        ''' That is why it needs the companion flag below to be optional on the wire.
        ''' </summary>
        Private newTimeOutField As Date
        
        ''' <summary>
        ''' The serializer emits newTimeOut only while this is True, and sets it to True when it
        ''' reads a newTimeOut element.
        ''' </summary>
        Private newTimeOutFieldSpecified As Boolean
        
        Private reasonForExtensionField As String
        
        ''' <summary>
        ''' The token travels as an ordinary element inside each request body, not in a header. If
        ''' it is left Nothing, the element is omitted.
        ''' </summary>
        Private accessTokenField As String
        
        ''' <summary>
        ''' The element name comes from the property name, so renaming the property changes the
        ''' element name the service receives.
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
        ''' The serializer writes the date as an xs:dateTime. DateTime.Kind decides the suffix: Utc
        ''' adds Z, Local adds the machine offset, and Unspecified adds no offset, so the same clock
        ''' time can mean different instants to the receiver.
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
        ''' XmlIgnore keeps this flag out of the XML. Under the serializer's naming convention, it
        ''' gates the sibling newTimeOut property: if newTimeOut is set to a date but this stays
        ''' False, no newTimeOut element is sent at all.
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
        ''' A String left Nothing produces no element. An empty string produces an empty
        ''' reasonForExtension element, so the two cases look different to the service.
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
        ''' Same token element as on every other request class here. Each request has to be given
        ''' the token separately, because nothing in these classes shares it.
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
    ''' Reply body for the counter-offer timeout extension. Its only content is the
    ''' claimInfoResponse element, which the serializer creates when the reply is read. It stays
    ''' Nothing if the reply lacks that element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendStage2SPFCounterOfferTimeoutResponse
        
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
    ''' Request for extending a counter-offer timeout. Its members, element names and optional-date
    ''' handling are identical to extendStage2SPFDecisionTimeout, so a change to one usually belongs
    ''' in the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendStage2SPFCounterOfferTimeout
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Defaults to DateTime.MinValue and is only sent when newTimeOutSpecified is True.
        ''' </summary>
        Private newTimeOutField As Date
        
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
        ''' Must be set True alongside newTimeOut. Otherwise the serializer leaves the new timeout
        ''' out of the request.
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
        ''' The element is named reasonForExtension with a lower-case r here, which differs from the
        ''' capitalised name in extendAdditionalDamagesDecisionTimeout.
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
    
    ''' <summary>
    ''' Reply body for the interim-payment timeout extension. Like the other response classes here,
    ''' it holds only a claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendInterimPaymentDecisionTimeoutResponse
        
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
    ''' Request for extending an interim-payment decision timeout. Unlike the other extension
    ''' requests, it carries no new timeout date or reason, so the body holds only the claim and the
    ''' token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendInterimPaymentDecisionTimeout
        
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
    ''' Reply body for the additional-damages timeout extension. It holds a single
    ''' claimInfoResponse, which stays Nothing if the reply omits it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendAdditionalDamagesDecisionTimeoutResponse
        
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
    ''' Request for extending an additional-damages decision timeout. It has the same shape as the
    ''' other timeout extensions, but its date and reason properties start with capitals. Because
    ''' element names follow property names and XML names are case-sensitive, this body carries
    ''' NewTimeOutDate and ReasonForExtension rather than newTimeOut and reasonForExtension.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class extendAdditionalDamagesDecisionTimeout
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The backing field keeps a lower-case name, but the serializer uses the public property
        ''' name, so the XML element is NewTimeOutDate.
        ''' </summary>
        Private newTimeOutDateField As Date
        
        ''' <summary>
        ''' Holds the Specified flag for NewTimeOutDate. The serializer pairs it by the property
        ''' name NewTimeOutDateSpecified, not by this field's name.
        ''' </summary>
        Private newTimeOutDateFieldSpecified As Boolean
        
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
        ''' Renaming this property, even only in case, would change the element the service
        ''' receives. The serializer matches the Specified flag by appending Specified to the
        ''' property name, so the flag would have to be renamed with it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property NewTimeOutDate() As Date
            Get
                Return Me.newTimeOutDateField
            End Get
            Set
                Me.newTimeOutDateField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The name must stay exactly NewTimeOutDate plus Specified for the serializer to link it
        ''' to the date. While it is False, the date is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property NewTimeOutDateSpecified() As Boolean
            Get
                Return Me.newTimeOutDateFieldSpecified
            End Get
            Set
                Me.newTimeOutDateFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Writes an element named ReasonForExtension. A Nothing value omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ReasonForExtension() As String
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
    
    ''' <summary>
    ''' Reply body for exiting a rejected claim. Its only member is the claimInfoResponse wrapper.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class exitRejectedClaimResponse
        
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
    ''' Request for exiting a rejected claim. It carries only the claim and the token, with no
    ''' reason or comment, unlike exitProcess.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class exitRejectedClaim
        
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
    ''' Reply body for exitProcess. It holds the claimInfoResponse that the serializer builds from
    ''' the reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class exitProcessResponse
        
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
    ''' Request for exiting the process on a claim. It carries a reason code and a comment as
    ''' separate string elements alongside the claim and the token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class exitProcess
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Kept as a String, so nothing here checks the code against any list. Whatever text is set
        ''' is sent as is, and Nothing omits the element.
        ''' </summary>
        Private exitReasonCodeField As String
        
        ''' <summary>
        ''' Free-text comment. Characters such as &lt; and &amp; are escaped by the serializer, so
        ''' any text can be placed here without breaking the XML.
        ''' </summary>
        Private exitCommentField As String
        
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
        Public Property exitReasonCode() As String
            Get
                Return Me.exitReasonCodeField
            End Get
            Set
                Me.exitReasonCodeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property exitComment() As String
            Get
                Return Me.exitCommentField
            End Get
            Set
                Me.exitCommentField = value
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
    ''' Reply body for deallocateUser. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class deallocateUserResponse
        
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
    ''' Request to remove a user assignment from a claim. The body holds only the claim and the
    ''' token, so the claimData element alone identifies what is affected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class deallocateUser
        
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
    ''' Reply body for applyArticle75. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class applyArticle75Response
        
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
    ''' Request that sets a Boolean flag on a claim. The flag is written as xs:boolean text, true or
    ''' false.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class applyArticle75
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Boolean has no Specified companion here, so the element is always sent. A new object
        ''' that is never set sends false rather than leaving the value out.
        ''' </summary>
        Private isArticle75Field As Boolean
        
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
        ''' Because this property is a value type with no gating flag, the service always receives
        ''' an explicit value. Callers clearing the flag need do nothing, but callers setting it
        ''' must assign True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property isArticle75() As Boolean
            Get
                Return Me.isArticle75Field
            End Get
            Set
                Me.isArticle75Field = value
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
    ''' Reply body for allocateUser. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class allocateUserResponse
        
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
    ''' Request to assign a user to a claim. The target user is named by a string identifier sent
    ''' beside the claim and the token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class allocateUser
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Sent as plain text. No format or emptiness check happens in this class, and Nothing
        ''' omits the targetUserID element entirely.
        ''' </summary>
        Private targetUserIDField As String
        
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
        Public Property targetUserID() As String
            Get
                Return Me.targetUserIDField
            End Get
            Set
                Me.targetUserIDField = value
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
    ''' Reply body for allocateClaimToBranch. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class allocateClaimToBranchResponse
        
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
    ''' Request to assign a claim to a branch. It mirrors allocateUser, with branchId in place of
    ''' targetUserID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class allocateClaimToBranch
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The element is named branchId, in lower camel case, exactly as the property is spelled.
        ''' </summary>
        Private branchIdField As String
        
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
        Public Property branchId() As String
            Get
                Return Me.branchIdField
            End Get
            Set
                Me.branchIdField = value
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
    ''' Reply body for addStage2SPFResponse. The doubled suffix arises because the request class
    ''' already ends in Response. This class is the reply, and its only content is
    ''' claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFResponseResponse
        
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
    ''' Request that submits a response document for a claim. The document is passed as one string
    ''' rather than as structured elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFResponse
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds an XML document as text. The serializer escapes it inside the element, so for
        ''' example a value of &lt;a&gt;1&lt;/a&gt; travels as &amp;lt;a&amp;gt;1&amp;lt;/a&amp;gt;,
        ''' and the receiver gets the original string back after parsing.
        ''' </summary>
        Private s2SPFResponseXMLField As String
        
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
        ''' The property starts with a capital S, so the element is S2SPFResponseXML. Changing the
        ''' case would change what the service receives.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property S2SPFResponseXML() As String
            Get
                Return Me.s2SPFResponseXMLField
            End Get
            Set
                Me.s2SPFResponseXMLField = value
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
    ''' Reply body for addStage2SPFRequest. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFRequestResponse
        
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
    ''' Request that submits a request document for a claim. It has the same pattern as
    ''' addStage2SPFResponse: claim, escaped XML text, token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFRequest
        
        Private claimDataField As claimData
        
        Private s2SPFRequestXMLField As String
        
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
        ''' Whatever string is set here is sent as text content, not as nested XML. A malformed
        ''' document is sent unchanged, because nothing here parses it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property S2SPFRequestXML() As String
            Get
                Return Me.s2SPFRequestXMLField
            End Get
            Set
                Me.s2SPFRequestXMLField = value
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
    ''' Reply body for addStage2SPFCounterOfferByCR. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCRResponse
        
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
    ''' Request carrying a counter-offer document as an XML string. Apart from the property name, it
    ''' is identical in shape to addStage2SPFCounterOfferByCM.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCR
        
        Private claimDataField As claimData
        
        Private s2SPFCounterOfferByCRXMLField As String
        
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
        ''' The element name S2SPFCounterOfferByCRXML is taken from this property. The content is
        ''' escaped text, as with the other XML-string properties here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property S2SPFCounterOfferByCRXML() As String
            Get
                Return Me.s2SPFCounterOfferByCRXMLField
            End Get
            Set
                Me.s2SPFCounterOfferByCRXMLField = value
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
    ''' Reply body for addStage2SPFCounterOfferByCM. It holds a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCMResponse
        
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
    ''' Request carrying the other counter-offer document variant. Only the element name of the XML
    ''' string differs from addStage2SPFCounterOfferByCR, so choosing the wrong class sends the
    ''' document under the wrong element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCM
        
        Private claimDataField As claimData
        
        Private s2SPFCounterOfferByCMXMLField As String
        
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
        ''' Writes an element named S2SPFCounterOfferByCMXML holding the escaped document. Nothing
        ''' omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property S2SPFCounterOfferByCMXML() As String
            Get
                Return Me.s2SPFCounterOfferByCMXMLField
            End Get
            Set
                Me.s2SPFCounterOfferByCMXMLField = value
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
    ''' Reply body for addS2SPFAdditionalDamagesResponse. It holds a single claimInfoResponse
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addS2SPFAdditionalDamagesResponseResponse
        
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
    ''' Request that submits an additional-damages response document. Unlike the other
    ''' document-carrying requests, its XML property starts in lower case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addS2SPFAdditionalDamagesResponse
        
        Private claimDataField As claimData
        
        Private additionalDamagesResponseXMLField As String
        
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
        ''' The element is named additionalDamagesResponseXML, in lower camel case. The string is
        ''' sent as escaped text like the other document properties.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property additionalDamagesResponseXML() As String
            Get
                Return Me.additionalDamagesResponseXMLField
            End Get
            Set
                Me.additionalDamagesResponseXMLField = value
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
    ''' Reply body for the additional-damages request submission. As with every response class here,
    ''' the result is a single claimInfoResponse, left Nothing if the reply carries no such element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addS2SPFAdditionalDamagesRequestResponse
        
        ''' <summary>
        ''' Filled by the serializer from the reply's claimInfoResponse child element. Callers
        ''' should check it for Nothing before reading its members.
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
    
End Namespace

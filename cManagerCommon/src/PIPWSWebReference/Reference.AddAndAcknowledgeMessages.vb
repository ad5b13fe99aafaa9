' Declares the XML message shapes exchanged with a SOAP service. Some classes bundle a claimData,
' a raw claim XML string or an attachmentInput with an accessToken, and some of those add one
' extra XML text payload. The rest are one-property classes wrapping a claimInfoResponse or a
' stringResponse. XmlSerializer reads and writes each class through its public properties, so
' property names become element names, and the XmlTypeAttribute on every class places the type in
' one shared schema namespace. No accessor validates, copies or computes anything; each just
' stores or returns its backing field, so a caller fills every needed property before
' serialization and checks wrapped results for Nothing after reading. Option Strict Off lets this
' file compile implicit narrowing conversions and late-bound calls, while Option Explicit On still
' requires declared variables.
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
    ''' Message with three child elements, claimData, additionalDamagesRequestXML and accessToken,
    ''' combining a structured claimData with a free-text XML body. SerializableAttribute lets
    ''' runtime serializers store its private fields, DebuggerStepThrough makes the debugger step
    ''' over its accessors, and DesignerCategory "code" keeps the designer from opening it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addS2SPFAdditionalDamagesRequest
        
        ''' <summary>
        ''' Backing field for claimData that stays Nothing until set; a Nothing value makes the
        ''' serializer leave the claimData element out entirely rather than write an empty one.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds XML as an ordinary string, so the serializer writes it as escaped text content: a
        ''' value of &lt;a/&gt; goes onto the wire as &amp;lt;a/&amp;gt;, and a parser on the other
        ''' side recovers the original string by unescaping it.
        ''' </summary>
        Private additionalDamagesRequestXMLField As String
        
        ''' <summary>
        ''' Token string sent with the message; nothing here checks it, so an empty string is
        ''' written as an empty element while Nothing drops the element.
        ''' </summary>
        Private accessTokenField As String
        
        ''' <summary>
        ''' Form Unqualified writes this child element with no namespace, even though the enclosing
        ''' type lives in the XmlTypeAttribute namespace; changing the form would change the
        ''' element's qualified name, and the peer would no longer match it.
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
        ''' With no ElementName given, the element name is taken from this property name, so
        ''' renaming the property renames the element on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property additionalDamagesRequestXML() As String
            Get
                Return Me.additionalDamagesRequestXMLField
            End Get
            Set
                Me.additionalDamagesRequestXMLField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No XmlElementAttribute here sets an Order, so reordering these property declarations can
        ''' change the order in which the serializer writes claimData, the payload and accessToken.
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
    ''' Single-element wrapper whose only content is a claimInfoResponse; when the incoming XML
    ''' lacks that element, deserialization leaves the property Nothing, so readers test it before
    ''' use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addInterimSPFResponseResponse
        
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
    ''' Despite its Response suffix, this class has the three-part layout of
    ''' addS2SPFAdditionalDamagesRequest, with claimData, an XML payload and accessToken, rather
    ''' than the one-element wrapper layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addInterimSPFResponse
        
        Private claimDataField As claimData
        
        Private iSPFResponseXMLField As String
        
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
        ''' The element is named ISPFResponseXML with a capital I, taken from the property and not
        ''' from the lower-case backing field, so renaming the property changes the wire name while
        ''' the field name plays no part in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property ISPFResponseXML() As String
            Get
                Return Me.iSPFResponseXMLField
            End Get
            Set
                Me.iSPFResponseXMLField = value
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
    ''' Wrapper holding one claimInfoResponse element, with the same Nothing-on-absence behaviour as
    ''' the other single-property wrappers in this namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addInterimSPFRequestResponse
        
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
    ''' Three-part message whose text payload is ISPFRequestXML; like its siblings, that payload
    ''' travels as escaped text, so callers pass a finished XML string rather than an object graph.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addInterimSPFRequest
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Private field backing ISPFRequestXML; XmlSerializer reads only the public property,
        ''' while runtime serialization under SerializableAttribute stores the field under its own
        ''' name.
        ''' </summary>
        Private iSPFRequestXMLField As String
        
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
        Public Property ISPFRequestXML() As String
            Get
                Return Me.iSPFRequestXMLField
            End Get
            Set
                Me.iSPFRequestXMLField = value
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
    ''' Wrapper read back as a claimInfoResponse element; it has no accessToken and no setter logic,
    ''' so any value the serializer finds is accepted as read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addClaimResponse
        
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
    ''' The only class here that sends a claim as a whole XML string instead of a claimData object,
    ''' so its two elements are claimXML and accessToken.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addClaim
        
        ''' <summary>
        ''' An empty string here still produces an empty claimXML element while Nothing omits the
        ''' element; the class itself keeps no record of whether the value was set.
        ''' </summary>
        Private claimXMLField As String
        
        Private accessTokenField As String
        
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
    ''' One-element wrapper around claimInfoResponse with no behaviour of its own; it gives the
    ''' serializer a named type under which that element is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addCPPFResponseResponse
        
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
    ''' Three-part message carrying CPPFResponseXML as its text payload; the three members are
    ''' independent, so nothing stops a caller from sending the payload with claimData left Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addCPPFResponse
        
        Private claimDataField As claimData
        
        Private cPPFResponseXMLField As String
        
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
        ''' The property name, not the lower-case cPPF field, sets the element name CPPFResponseXML
        ''' with its leading capitals.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CPPFResponseXML() As String
            Get
                Return Me.cPPFResponseXMLField
            End Get
            Set
                Me.cPPFResponseXMLField = value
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
    ''' Reply wrapper with the same single claimInfoResponse member as the other wrappers, read back
    ''' as Nothing when the element is absent.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addCPPFRequestResponse
        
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
    ''' Three-part message whose payload property is CPPFRequestXML; it matches addCPPFResponse
    ''' member for member, differing only in that element name and the class name.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addCPPFRequest
        
        Private claimDataField As claimData
        
        Private cPPFRequestXMLField As String
        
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
        ''' A payload holding markup characters is escaped on the way out, so R&amp;D is written as
        ''' R&amp;amp;D; a caller who pre-escapes it to R&amp;amp;D would see R&amp;amp;amp;D on the
        ''' wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property CPPFRequestXML() As String
            Get
                Return Me.cPPFRequestXMLField
            End Get
            Set
                Me.cPPFRequestXMLField = value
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
    ''' Unlike every other wrapper here, this one holds a stringResponse element rather than a
    ''' claimInfoResponse, so code reading replies cannot handle it the same way as the
    ''' claimInfoResponse wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addAttachmentResponse
        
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
    
    ''' <summary>
    ''' Pairs an attachmentInput object with the accessToken and has no claimData element of its
    ''' own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class addAttachment
        
        ''' <summary>
        ''' A Nothing value omits the attachment element; the class does not check that it is set
        ''' before serialization.
        ''' </summary>
        Private attachmentField As attachmentInput
        
        Private accessTokenField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachment() As attachmentInput
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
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
    ''' Reply wrapper for a claimInfoResponse; like the others, it is a plain holder with one
    ''' read/write property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFRepudiationResponse
        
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
    ''' Two-part message of claimData and accessToken with no text payload, the layout shared by
    ''' every acknowledge class here that has more than one property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFRepudiation
        
        ''' <summary>
        ''' Only claimData distinguishes which claim the message concerns, so leaving it Nothing
        ''' sends a message containing just the accessToken element.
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
    
    ''' <summary>
    ''' Holds the claimInfoResponse element of a reply; a reply lacking it yields an object whose
    ''' property is Nothing rather than a deserialization failure.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreedResponse
        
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
    ''' Same two-element layout as acknowledgeStage2SPFRepudiation; the two classes differ only in
    ''' class name, which the serializer uses as the XML type name because XmlTypeAttribute sets a
    ''' namespace but no TypeName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreed
        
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
    ''' One-property wrapper whose claimInfoResponse is assigned by the serializer through the
    ''' public setter when a reply is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeoutResponse
        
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
    ''' Two-element message of claimData then accessToken; reusing one instance for several sends
    ''' keeps whatever values were last assigned, since nothing here resets them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeout
        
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
    ''' Wrapper for a claimInfoResponse element, structured exactly like
    ''' acknowledgeStage2SPFAgreedResponse and the other claimInfoResponse wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFConfirmationResponse
        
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
    ''' Another claimData plus accessToken message; any new member added here needs a public
    ''' read/write property, because the serializer ignores private fields.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFConfirmation
        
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
    ''' Reply holder whose accessors do no locking, so an instance shared between threads needs
    ''' outside coordination.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFAgreedResponse
        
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
    ''' Message of claimData and accessToken, each written without namespace qualification as set by
    ''' Form Unqualified on its property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeStage2SPFAgreed
        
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
    ''' Wrapper around one claimInfoResponse, with the same absent-element behaviour as the other
    ''' wrappers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeRejectedInterimSettlementPackResponse
        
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
    ''' Two-part acknowledgement message; the serializer needs a public parameterless constructor,
    ''' which this class gets implicitly because it declares none.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeRejectedInterimSettlementPack
        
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
    ''' Reply wrapper; adding a constructor with parameters here would remove the implicit
    ''' parameterless one the serializer depends on, unless a parameterless one is also declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeRejectedClaimResponse
        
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
    ''' Carries claimData and accessToken only, with no text payload alongside them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeRejectedClaim
        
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
    ''' Wrapper for a claimInfoResponse; because it is Serializable, its single private field can
    ''' also be stored by runtime serialization, separately from the XML form.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgePartialPaymentDecisionResponse
        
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
    ''' claimData plus accessToken message laid out like the other acknowledge messages, where a
    ''' Nothing value in either property omits that element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgePartialPaymentDecision
        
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
    ''' Reply wrapper holding a claimInfoResponse; because of DebuggerStepThrough, stepping into a
    ''' call on this class skips over its accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityDecisionTimeoutResponse
        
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
    ''' Two-element message of claimData and accessToken with no payload string, the same shape as
    ''' the other acknowledge messages.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityDecisionTimeout
        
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
    ''' Wrapper with one claimInfoResponse property; the element name claimInfoResponse comes from
    ''' the property name, since no ElementName is given.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmittedWithNegResponse
        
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
    ''' claimData and accessToken message whose class name is used unchanged as the XML type name,
    ''' so renaming the class changes the schema type it maps to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmittedWithNeg
        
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
    ''' Reply wrapper around a single claimInfoResponse element, read back as Nothing when that
    ''' element is missing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmittedForChildResponse
        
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

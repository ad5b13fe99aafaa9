' Defines the XML message bodies exchanged with a SOAP claims web service. Each operation has a
' request class, which carries a claim reference (claimData) or a raw claim XML string, an
' optional payload, and an accessToken. Each request is paired with a "…Response" class that holds
' one result object. XmlSerializer turns each public read/write property into a child element
' named after the property, writes it without a namespace prefix (Form Unqualified) and reads
' replies back into the same classes. No class does any validation, so whatever the caller assigns
' is what goes on the wire.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    ''' <summary>
    ''' Request body for the exit operation, sent with a claim reference, a reason code and a
    ''' comment. No matching response wrapper appears in this file. Serializable lets runtime
    ''' serializers copy the private fields. DebuggerStepThrough makes the debugger step over these
    ''' accessors. XmlType puts the type in the service namespace, while its child elements stay
    ''' unqualified.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class exitProcess
        
        ''' <summary>
        ''' Backing store for the claimData property. XmlSerializer reads and writes through the
        ''' public property, not this field, so renaming the field leaves the XML unchanged.
        ''' Renaming it would still change field-based serialization under Serializable.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds the reason code exactly as the caller set it. The code does no lookup or range
        ''' check, so an unknown code only fails on the service side.
        ''' </summary>
        Private exitReasonCodeField As String
        
        ''' <summary>
        ''' Free-text comment. XmlSerializer escapes markup characters on output, so "A &amp; B" is
        ''' sent as "A &amp;amp; B" and the caller must not pre-escape it.
        ''' </summary>
        Private exitCommentField As String
        
        ''' <summary>
        ''' Token passed with the call. Every request class in this file has its own copy, so it
        ''' must be set on each new request object. If it is Nothing, no accessToken element is
        ''' written at all.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Plain assignment with no null check. Assigning Nothing means the serializer
                ' drops the claimData element, because XmlElement defaults to IsNullable False.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property exitReasonCode() As String
            Get
                ' The element name comes from this property's name, so renaming the property to
                ' something like ReasonCode would change the element to <ReasonCode> and break the
                ' contract.
                Return Me.exitReasonCodeField
            End Get
            Set
                ' The deserializer also uses this setter, so any logic added here would run on
                ' incoming XML as well as on caller assignments.
                Me.exitReasonCodeField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property exitComment() As String
            Get
                ' Returns the stored string unchanged. Escaping happens only inside the
                ' serializer, not here.
                Return Me.exitCommentField
            End Get
            Set
                Me.exitCommentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Read by the serializer when it builds the request. The value returned at that
                ' moment is the one sent.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class deallocateUserResponse
        
        ''' <summary>
        ''' Filled by the deserializer from the claimInfoResponse child of the reply. If the reply
        ''' lacks that element, the field stays Nothing, so callers must check it before use.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns whatever the deserializer placed here. No default object is created on
                ' first read.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Called during deserialization. It can also be set by hand, for example to build
                ' a reply in a test.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class deallocateUser
        
        ''' <summary>
        ''' Claim reference for the deallocate call. The class has the same shape as the acknowledge
        ''' requests further down: a claim reference plus a token and nothing else.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' This token is stored separately from the one on allocateUser, so setting one does not
        ''' affect the other.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' The serializer writes this as an unqualified <claimData> element. The element's
                ' content depends entirely on the claimData type's own serialization attributes.
                Return Me.claimDataField
            End Get
            Set
                ' No check that the claim reference is complete. Missing members inside it are
                ' simply omitted from the XML.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Emitted after claimData. XmlSerializer writes elements in the order the
                ' properties are declared here.
                Return Me.accessTokenField
            End Get
            Set
                ' Accepts any string, including an empty one. An empty string is written as an
                ' empty element, while Nothing writes no element.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class allocateUserResponse
        
        ''' <summary>
        ''' Holds the result of allocateUser. It has the same single-member shape as the other
        ''' claimInfoResponse wrappers, so the same handling code works for each.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Stays Nothing if the reply has no claimInfoResponse element. The serializer
                ' ignores unknown elements rather than failing.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Plain assignment used by the deserializer.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class allocateUser
        
        ''' <summary>
        ''' Claim reference for allocateUser. It is combined with targetUserID below to say which
        ''' user the call targets.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Target user identifier, kept as a string and sent unchanged. Leading zeros or spaces are
        ''' therefore preserved exactly as given.
        ''' </summary>
        Private targetUserIDField As String
        
        ''' <summary>
        ''' Token for the allocateUser call. It is written as the last child element.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' The serializer reads this to build the <claimData> element.
                Return Me.claimDataField
            End Get
            Set
                ' No cross-check against targetUserID. The two values are independent until the
                ' service receives them.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property targetUserID() As String
            Get
                ' The element name is targetUserID, with that exact casing, because XML element
                ' names are case-sensitive.
                Return Me.targetUserIDField
            End Get
            Set
                ' No trimming or format check. The string is stored as given.
                Me.targetUserIDField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Read at serialization time. Changing the token after the call has started has no
                ' effect on that request.
                Return Me.accessTokenField
            End Get
            Set
                ' Set by the caller or by deserialization. It holds no state beyond this one
                ' field.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class allocateClaimToBranchResponse
        
        ''' <summary>
        ''' Reply wrapper for allocateClaimToBranch, holding a single claimInfoResponse.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing when the service sent no claimInfoResponse element.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Plain setter with no side effects.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class allocateClaimToBranch
        
        ''' <summary>
        ''' Claim reference, sent together with the branchId below.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Branch identifier kept as a string. A value such as "007" therefore keeps its leading
        ''' zeros, which a numeric type would drop.
        ''' </summary>
        Private branchIdField As String
        
        ''' <summary>
        ''' Token for allocateClaimToBranch.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' Written as the first child element, because it is the first property declared.
                Return Me.claimDataField
            End Get
            Set
                ' No null guard. Nothing leads to no claimData element being sent.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property branchId() As String
            Get
                ' The element name is branchId, lower-case b. The casing must match the service,
                ' since XML names are case-sensitive.
                Return Me.branchIdField
            End Get
            Set
                ' Stores the value without validation.
                Me.branchIdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Read by the serializer for the accessToken element.
                Return Me.accessTokenField
            End Get
            Set
                ' Plain assignment.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFResponseResponse
        
        ''' <summary>
        ''' The name ends in "ResponseResponse" because it is the reply to the addStage2SPFResponse
        ''' operation. Do not confuse it with the addStage2SPFResponse request class that follows.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Holds the claimInfoResponse from the reply, or Nothing if there was none.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Set by the deserializer when it reads the reply.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFResponse
        
        ''' <summary>
        ''' Claim reference that the attached S2SPF response XML refers to.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' An XML document carried as a string, not as nested elements. The serializer escapes it,
        ''' so "&lt;a/&gt;" travels as "&amp;lt;a/&amp;gt;" and the service must unescape it to read
        ''' it.
        ''' </summary>
        Private s2SPFResponseXMLField As String
        
        ''' <summary>
        ''' Token for the addStage2SPFResponse request.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' No check that the claim matches the XML payload. The two values are set and sent
                ' independently.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property S2SPFResponseXML() As String
            Get
                ' The property is named S2SPFResponseXML, with an upper-case S, while the field is
                ' s2SPF…. The element name follows the property, so it is S2SPFResponseXML.
                Return Me.s2SPFResponseXMLField
            End Get
            Set
                ' The string is not parsed or checked here. Malformed XML is still sent, escaped,
                ' as plain text.
                Me.s2SPFResponseXMLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Read when the request is serialized.
                Return Me.accessTokenField
            End Get
            Set
                ' Plain setter.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFRequestResponse
        
        ''' <summary>
        ''' Reply to addStage2SPFRequest, with the same single claimInfoResponse member as the other
        ''' reply wrappers.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing if the reply had no claimInfoResponse element.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFRequest
        
        ''' <summary>
        ''' Claim reference that the S2SPF request payload belongs to.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The request XML payload as a string. Like the other …XML properties, it is escaped on
        ''' output instead of being embedded as child elements.
        ''' </summary>
        Private s2SPFRequestXMLField As String
        
        ''' <summary>
        ''' Token for addStage2SPFRequest.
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
        Public Property S2SPFRequestXML() As String
            Get
                ' Element name S2SPFRequestXML, taken from the property name rather than the
                ' lower-case field.
                Return Me.s2SPFRequestXMLField
            End Get
            Set
                ' No parsing or validation of the XML string.
                Me.s2SPFRequestXMLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Plain assignment.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCRResponse
        
        ''' <summary>
        ''' Reply wrapper for the counter-offer-by-CR operation.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing when no result element came back.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCR
        
        ''' <summary>
        ''' Claim reference for the CR counter offer.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Counter-offer XML as an escaped string. This class differs from
        ''' addStage2SPFCounterOfferByCM only in this element's name and the type name.
        ''' </summary>
        Private s2SPFCounterOfferByCRXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property S2SPFCounterOfferByCRXML() As String
            Get
                ' Element name S2SPFCounterOfferByCRXML. A slip between CR and CM here would send
                ' the payload under the other operation's element name.
                Return Me.s2SPFCounterOfferByCRXMLField
            End Get
            Set
                ' Stored without checks.
                Me.s2SPFCounterOfferByCRXMLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Plain setter.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCMResponse
        
        ''' <summary>
        ''' Reply wrapper for the counter-offer-by-CM operation.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing when the service returned no claimInfoResponse.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCM
        
        ''' <summary>
        ''' Claim reference for the CM counter offer.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Counter-offer XML string, serialized as the escaped text of S2SPFCounterOfferByCMXML.
        ''' </summary>
        Private s2SPFCounterOfferByCMXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property S2SPFCounterOfferByCMXML() As String
            Get
                ' The element name comes from this property, so renaming it changes the wire
                ' contract.
                Return Me.s2SPFCounterOfferByCMXMLField
            End Get
            Set
                ' No validation of the string.
                Me.s2SPFCounterOfferByCMXMLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Plain assignment.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addInterimSPFResponseResponse
        
        ''' <summary>
        ''' Reply to addInterimSPFResponse; "ResponseResponse" again marks the reply to an operation
        ''' whose own name ends in Response.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing if the reply lacked claimInfoResponse.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addInterimSPFResponse
        
        ''' <summary>
        ''' Claim reference for the interim response.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Interim response XML carried as an escaped string.
        ''' </summary>
        Private iSPFResponseXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property ISPFResponseXML() As String
            Get
                ' The element is ISPFResponseXML, with an upper-case I, although the field starts
                ' with a lower-case i.
                Return Me.iSPFResponseXMLField
            End Get
            Set
                ' Stored as given, with no XML parsing.
                Me.iSPFResponseXMLField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addInterimSPFRequestResponse
        
        ''' <summary>
        ''' Reply wrapper for addInterimSPFRequest.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing when no result element was read.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addInterimSPFRequest
        
        ''' <summary>
        ''' Claim reference for the interim request.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Interim request XML carried as an escaped string.
        ''' </summary>
        Private iSPFRequestXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property ISPFRequestXML() As String
            Get
                ' Element name ISPFRequestXML, taken from the property.
                Return Me.iSPFRequestXMLField
            End Get
            Set
                ' No checks on the payload.
                Me.iSPFRequestXMLField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addClaimResponse
        
        ''' <summary>
        ''' Reply to addClaim. The claim identity the caller works with afterwards would arrive
        ''' inside this claimInfoResponse, since addClaim itself sends no claimData.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing when no claimInfoResponse came back.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addClaim
        
        ''' <summary>
        ''' This is the only request here without a claimData member. The whole claim travels as one
        ''' XML string, which is escaped on output.
        ''' </summary>
        Private claimXMLField As String
        
        ''' <summary>
        ''' Token for addClaim.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimXML() As String
            Get
                ' Element name claimXML, lower-case c, matching the property.
                Return Me.claimXMLField
            End Get
            Set
                ' Not parsed, so malformed claim XML is only rejected by the service.
                Me.claimXMLField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Plain setter.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addCPPFResponseResponse
        
        ''' <summary>
        ''' Reply to addCPPFResponse, with the doubled suffix marking the reply type.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing if no result element was present.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addCPPFResponse
        
        ''' <summary>
        ''' Claim reference for the CPPF response.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' CPPF response XML string, escaped when serialized.
        ''' </summary>
        Private cPPFResponseXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property CPPFResponseXML() As String
            Get
                ' Element name CPPFResponseXML with an upper-case C, unlike the field.
                Return Me.cPPFResponseXMLField
            End Get
            Set
                ' Stored without validation.
                Me.cPPFResponseXMLField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addCPPFRequestResponse
        
        ''' <summary>
        ''' Reply wrapper for addCPPFRequest.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing when the reply had no claimInfoResponse.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addCPPFRequest
        
        ''' <summary>
        ''' Claim reference for the CPPF request.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' CPPF request XML string, escaped on output.
        ''' </summary>
        Private cPPFRequestXMLField As String
        
        ''' <summary>
        ''' Token for this request.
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
        Public Property CPPFRequestXML() As String
            Get
                ' Element name CPPFRequestXML, taken from the property.
                Return Me.cPPFRequestXMLField
            End Get
            Set
                ' Plain assignment with no parsing.
                Me.cPPFRequestXMLField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addAttachmentResponse
        
        ''' <summary>
        ''' This is the only reply wrapper here that holds a stringResponse instead of a
        ''' claimInfoResponse, so code that handles claim replies generically cannot treat it the
        ''' same way.
        ''' </summary>
        Private stringResponseField As stringResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property stringResponse() As stringResponse
            Get
                ' Nothing if the reply had no stringResponse element.
                Return Me.stringResponseField
            End Get
            Set
                Me.stringResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class addAttachment
        
        ''' <summary>
        ''' The attachment is a typed attachmentInput object serialized as nested elements, not an
        ''' XML string like the other payloads. There is also no claimData member on this request.
        ''' </summary>
        Private attachmentField As attachmentInput
        
        ''' <summary>
        ''' Token for addAttachment.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property attachment() As attachmentInput
            Get
                ' Written as an unqualified <attachment> element. The property name, not the type
                ' name attachmentInput, sets the element name.
                Return Me.attachmentField
            End Get
            Set
                ' No null check. Nothing omits the attachment element entirely.
                Me.attachmentField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Plain setter.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFRepudiationResponse
        
        ''' <summary>
        ''' Reply wrapper for acknowledging a Stage 2 SPF repudiation.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing when no claimInfoResponse was returned.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFRepudiation
        
        ''' <summary>
        ''' Claim reference is the only data besides the token. This acknowledgement sends no
        ''' payload.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this acknowledgement.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Assigning Nothing sends an acknowledgement with no claimData element.
                Me.claimDataField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreedResponse
        
        ''' <summary>
        ''' Reply wrapper for acknowledging a Stage 2 SPF not-agreed outcome.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing if no result element was read.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreed
        
        ''' <summary>
        ''' Claim reference for the not-agreed acknowledgement. The shape is identical to the
        ''' repudiation and timeout acknowledgements, and only the type name tells them apart on the
        ''' wire.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this acknowledgement.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Plain setter with no checks.
                Me.claimDataField = value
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeoutResponse
        
        ''' <summary>
        ''' Reply wrapper for acknowledging a Stage 2 SPF decision timeout.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing when the reply held no claimInfoResponse.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeout
        
        ''' <summary>
        ''' Claim reference for the timeout acknowledgement, with no payload.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this acknowledgement.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Stored without validation.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Last member in the file. Like every setter here, it stores the value directly,
                ' and the serializer decides what is written.
                Me.accessTokenField = value
            End Set
        End Property
    End Class
    
End Namespace

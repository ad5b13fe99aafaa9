' Defines the XML message shapes and asynchronous result wrappers for a SOAP claim-handling
' service. Each request class pairs a claimData payload with an accessToken string, and
' acceptPartialInterimPayment also adds a Boolean. Each reply class holds a single
' claimInfoResponse, and the CompletedEventArgs classes return the first entry of a results array
' once an asynchronous call finishes. An XmlSerializer writes a request's public properties, in
' declaration order, as unqualified child elements under a type in the namespace named by XmlType,
' and reads the reply into the matching response class. Instances share no state and no property
' validates its value, so the order in which properties are set does not matter.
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
    ''' XmlType ties this class to the service schema's namespace, so altering that value changes
    ''' how the type is matched on the wire. Serializable also permits binary serialization, and
    ''' DebuggerStepThrough makes the debugger skip these trivial accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmittedForChild
        Inherits Object
        
        ''' <summary>
        ''' Holds the payload of this request. When it is left Nothing, the serializer omits the
        ''' claimData element entirely instead of writing an empty one, because the attribute does
        ''' not set IsNullable.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Nothing omits the accessToken element, while an empty string still writes an empty
        ''' element, so the two values are not equivalent in the sent XML.
        ''' </summary>
        Private accessTokenField As String
        
        ''' <summary>
        ''' Unqualified form writes claimData with no namespace even though the enclosing type is
        ''' namespaced. Switching to Qualified would change the element's identity as the service
        ''' parses it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' The getter returns the stored value unchanged, so whatever was last assigned,
                ' including Nothing, is what the serializer reads.
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Declared after claimData, so accessToken is written second. With no Order given,
        ''' XmlSerializer follows declaration order, and moving this property would change the
        ''' element sequence.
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
    ''' This is the reply shape for a liability-admitted acknowledgement. Deserialization fills
    ''' claimInfoResponse only when the reply carries that element; otherwise it stays Nothing, and
    ''' callers must check for that before use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmittedResponse
        Inherits Object
        
        ''' <summary>
        ''' All reply content lives inside this one object, because the wrapper adds nothing else.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' Also Unqualified, so the incoming claimInfoResponse element must carry no namespace to
        ''' bind here. A namespaced element would be skipped and leave the field as Nothing.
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
    
    ''' <summary>
    ''' Has the same two-field shape as acknowledgeLiabilityAdmittedForChild. The two classes differ
    ''' only in type name, so choosing the wrong one sends the right data under the wrong type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeLiabilityAdmitted
        Inherits Object
        
        ''' <summary>
        ''' Payload written first in the request. Nothing suppresses the element.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Credential string sent after the payload. No check is made here for Nothing or empty
        ''' text.
        ''' </summary>
        Private accessTokenField As String
        
        ''' <summary>
        ''' Unqualified, like every element property in this file, so the child element carries no
        ''' namespace.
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
        ''' A plain store with no validation. Any string, including an expired or empty token, is
        ''' accepted and sent as given.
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
    ''' Reply wrapper for the interim-payment decision-timeout acknowledgement. It has the same
    ''' single-property structure as the other reply classes here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeInterimPaymentDecisionTimeoutResponse
        Inherits Object
        
        ''' <summary>
        ''' Left Nothing when the reply body has no claimInfoResponse child.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns whatever the deserializer assigned, with no default object created on
                ' first read.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request for the interim-payment decision-timeout acknowledgement. It carries the claim
    ''' payload and the token in that element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeInterimPaymentDecisionTimeout
        Inherits Object
        
        ''' <summary>
        ''' Written as the first child element. If it is Nothing, the element is omitted and only
        ''' accessToken is sent.
        ''' </summary>
        Private claimDataField As claimData
        
        Private accessTokenField As String
        
        ''' <summary>
        ''' Unqualified form, so the claimData element here is written without a namespace.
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
    ''' Reply wrapper for the fraud-stated acknowledgement. Its only content is the nested
    ''' claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeFraudStatedResponse
        Inherits Object
        
        ''' <summary>
        ''' Populated only from the reply. Setting it by hand has no effect on any request.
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
    ''' Request for the fraud-stated acknowledgement. Its shape is identical to the other two-field
    ''' request classes, so the type name alone tells them apart.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeFraudStated
        Inherits Object
        
        ''' <summary>
        ''' Claim payload for the fraud acknowledgement. Nothing means no claimData element is sent.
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
        ''' Written after claimData because of declaration order.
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
    ''' Reply wrapper for the exit-process acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeExitProcessResponse
        Inherits Object
        
        ''' <summary>
        ''' Stays Nothing if the reply lacks the element, so dereferencing it without a check can
        ''' throw NullReferenceException.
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
    ''' Request for the exit-process acknowledgement. It has the same claimData plus accessToken
    ''' layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeExitProcess
        Inherits Object
        
        ''' <summary>
        ''' The claim payload is held by reference. Later changes to the same object before
        ''' serialization are what get sent.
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
        ''' The token string for this call. Strings are immutable, so later edits to the caller's
        ''' variable do not affect the stored value.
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
    ''' Reply wrapper for the denied-liability acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeDeniedLiabilityResponse
        Inherits Object
        
        ''' <summary>
        ''' Filled by XmlSerializer on deserialization through the public setter below.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The setter must stay public, because XmlSerializer only reads and writes public
                ' read/write properties, and removing it would drop the element silently.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Request for the denied-liability acknowledgement, using the standard payload-then-token
    ''' layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeDeniedLiability
        Inherits Object
        
        ''' <summary>
        ''' The element is omitted when this field is Nothing.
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
        ''' The second element in the serialized request.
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
    ''' Despite its doubled suffix, this is the reply to acknowledgeCPPFResponse. Like the other
    ''' replies, it wraps a single claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeCPPFResponseResponse
        Inherits Object
        
        ''' <summary>
        ''' Holds the deserialized reply body, or Nothing if the reply lacked it.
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
    ''' The trailing "Response" in this name does not make the class a reply. It carries claimData
    ''' and accessToken like the other request classes, and its reply type is
    ''' acknowledgeCPPFResponseResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeCPPFResponse
        Inherits Object
        
        ''' <summary>
        ''' Request payload, despite the class name.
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
        ''' The token accompanying this request. Nothing omits the element.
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
    ''' Reply wrapper for the all-damages-agreed acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAllDamagesAgreedResponse
        Inherits Object
        
        ''' <summary>
        ''' The single field of the reply. No other reply data is kept.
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
    ''' Request for the all-damages-agreed acknowledgement, in the two-field layout.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAllDamagesAgreed
        Inherits Object
        
        ''' <summary>
        ''' Written first, and omitted when it is Nothing.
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
        ''' Written second, after claimData.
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
    ''' Reply wrapper for the additional-damages decision-timeout acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAdditionalDamagesDecisionTimeoutResponse
        Inherits Object
        
        ''' <summary>
        ''' Nothing when the reply carries no claimInfoResponse element.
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
    ''' Request for the additional-damages decision-timeout acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAdditionalDamagesDecisionTimeout
        Inherits Object
        
        ''' <summary>
        ''' The claim payload. The serializer walks its public members recursively when writing the
        ''' request.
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
        ''' Unqualified, and placed after claimData.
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
    ''' Reply wrapper for the additional-damages agreement acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAdditionalDamagesAgreementResponse
        Inherits Object
        
        ''' <summary>
        ''' Stays Nothing when the response body omits this element.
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
    ''' Request for the additional-damages agreement acknowledgement, again a payload plus a token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acknowledgeAdditionalDamagesAgreement
        Inherits Object
        
        ''' <summary>
        ''' The element is suppressed when this field is Nothing.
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
        ''' Follows claimData in the XML because of declaration order.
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
    ''' Reply wrapper for acceptPartialInterimPayment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acceptPartialInterimPaymentResponse
        Inherits Object
        
        ''' <summary>
        ''' Set only by deserialization of the service reply.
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
    ''' The only request class here with a third field. Its Boolean carries the caller's decision on
    ''' a partial interim payment alongside the usual payload and token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acceptPartialInterimPayment
        Inherits Object
        
        ''' <summary>
        ''' The claim the decision applies to. If it is Nothing, the element is left out.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Boolean is a value type, so it can never be Nothing and is always serialized. An
        ''' instance that is never assigned sends False, which reads as a refusal rather than as no
        ''' answer.
        ''' </summary>
        Private isPartialInterimPaymentAcceptedField As Boolean
        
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
        ''' Declared between claimData and accessToken, so the flag is the second element written.
        ''' Reordering these properties moves it in the XML sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property isPartialInterimPaymentAccepted() As Boolean
            Get
                Return Me.isPartialInterimPaymentAcceptedField
            End Get
            Set
                Me.isPartialInterimPaymentAcceptedField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written last in this request, after the Boolean flag.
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
    ''' Reply wrapper for the claim acceptance call, holding a single claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Class acceptClaimResponse
        Inherits Object
        
        ''' <summary>
        ''' Nothing if the reply body lacks the element.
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
    ''' Handed to the completion event of an asynchronous acceptClaim call. The base class keeps the
    ''' exception, the cancelled flag and the caller's userState token.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acceptClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw output of the call. Only element 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend restricts construction to this assembly, so outside code can only receive these
        ''' objects, not build them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base constructor must run first, so that Error, Cancelled and UserState are set
            ' before Result can check them.
            MyBase.New(exception, cancelled, userState)
            ' Stores the same array reference that was passed in, not a copy.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' For example, if the call failed with a SoapException, Error holds it, and reading Result
        ''' throws a TargetInvocationException wrapping that exception instead of returning Nothing.
        ''' </summary>
        Public ReadOnly Property Result() As acceptClaimResponse
            Get
                ' Throws TargetInvocationException when Error is set, or InvalidOperationException
                ' when Cancelled is True, so the cast below runs only for a successful completion.
                Me.RaiseExceptionIfNecessary
                ' CType yields Nothing when slot 0 holds Nothing and throws InvalidCastException
                ' when it holds another type. A Nothing or empty array throws before the cast.
                Return CType(Me.results(0),acceptClaimResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for acceptPartialInterimPayment. The accept/refuse flag is not echoed
    ''' here; only the reply object is exposed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acceptPartialInterimPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Internal constructor taking the results array, the error, the cancellation flag and the
        ''' state token, in that order.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the partial-interim-payment reply, or throws the stored error or a cancellation
        ''' exception first.
        ''' </summary>
        Public ReadOnly Property Result() As acceptPartialInterimPaymentResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts slot 0 to the reply type. A mismatched entry raises InvalidCastException
                ' here.
                Return CType(Me.results(0),acceptPartialInterimPaymentResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the additional-damages agreement acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeAdditionalDamagesAgreementCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed access to results(0). Reading it after a cancelled call throws
        ''' InvalidOperationException.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeAdditionalDamagesAgreementResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeAdditionalDamagesAgreementResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the additional-damages decision-timeout acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeAdditionalDamagesDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Like the other Result properties, this checks for an error or a cancellation before
        ''' casting the first result.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeAdditionalDamagesDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeAdditionalDamagesDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the all-damages-agreed acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeAllDamagesAgreedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws on failure or cancellation, and otherwise returns results(0) as the reply type.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeAllDamagesAgreedResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeAllDamagesAgreedResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the CPPF acknowledgement. Its Result is the doubly suffixed reply
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeCPPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The return type is acknowledgeCPPFResponseResponse, not acknowledgeCPPFResponse, which
        ''' is the request.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeCPPFResponseResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeCPPFResponseResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the denied-liability acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeDeniedLiabilityCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading this on the event's handler thread after a failure rethrows the wrapped error
        ''' there.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeDeniedLiabilityResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeDeniedLiabilityResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the exit-process acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeExitProcessCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The reply object, or Nothing if the service returned none in slot 0.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeExitProcessResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeExitProcessResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the fraud-stated acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeFraudStatedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Calls RaiseExceptionIfNecessary before the cast, so a failed call never reaches the
        ''' index into results.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeFraudStatedResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeFraudStatedResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the interim-payment decision-timeout acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Casts the first result to the timeout reply type after the error and cancellation
        ''' checks.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeInterimPaymentDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeInterimPaymentDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the liability-admitted acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the liability-admitted reply held in results(0).
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the liability-admitted-for-child acknowledgement, which is kept
    ''' apart from the plain liability-admitted one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedForChildCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Result is typed to the for-child reply. Supplying the plain liability-admitted reply in
        ''' slot 0 would make the cast fail.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedForChildResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedForChildResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the liability-admitted-with-negligence variant. Its reply type is
    ''' acknowledgeLiabilityAdmittedWithNegResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityAdmittedWithNegCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws first if the call failed or was cancelled, and otherwise returns the first result
        ''' as the WithNeg reply type.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeLiabilityAdmittedWithNegResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityAdmittedWithNegResponse)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion arguments for the liability decision-timeout acknowledgement.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class acknowledgeLiabilityDecisionTimeoutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' As in every Result here, the exception check comes first, so handlers should read Error
        ''' or Cancelled before touching Result to avoid an exception.
        ''' </summary>
        Public ReadOnly Property Result() As acknowledgeLiabilityDecisionTimeoutResponse
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),acknowledgeLiabilityDecisionTimeoutResponse)
            End Get
        End Property
    End Class
    
End Namespace

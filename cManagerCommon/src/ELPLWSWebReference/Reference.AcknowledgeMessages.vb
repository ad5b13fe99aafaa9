' Defines the XML message types exchanged with a claims SOAP service, along with the
' event-argument types that deliver results from its asynchronous calls. The types come in pairs.
' Each request type carries a claimData payload and an accessToken string; one of them also
' carries a Boolean decision. Its counterpart, named with an added Response suffix, carries only a
' claimInfoResponse. A caller fills a request object, and XmlSerializer writes each property as an
' unqualified child element inside the namespace set by XmlTypeAttribute; the reply is then read
' back into the matching Response type. Each CompletedEventArgs class keeps the raw results array
' of an asynchronous call and returns element zero, typed, only after rethrowing any error or
' cancellation.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.elpl.crif.com/")>  _
    Partial Public Class acknowledgeStage2SPFConfirmationResponse
        
        ''' <summary>
        ''' Backing store for the only element this reply type carries. It stays Nothing until
        ''' XmlSerializer reads a claimInfoResponse child from the reply, so a reply without that
        ''' element leaves it Nothing, and callers should test it before use.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns the stored reference, not a copy, so edits made through the returned
                ' object are seen by every other holder of this response.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Plain assignment with no checks; XmlSerializer calls this setter during
                ' deserialization. The element name it matches is the property name, because the
                ' attribute gives no ElementName, so renaming the property would stop the reply
                ' element from binding.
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
    Partial Public Class acknowledgeStage2SPFConfirmation
        
        ''' <summary>
        ''' Request payload. With the default non-nullable element mapping, leaving it Nothing makes
        ''' XmlSerializer omit the claimData element entirely instead of writing an empty one.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Credential string that travels in the same message as claimData. Nothing here checks it,
        ''' so an unset token is simply left out of the serialized request.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' Returns the same claimData instance that was assigned, so reusing one claimData
                ' object across several requests shares its state among all of them.
                Return Me.claimDataField
            End Get
            Set
                ' Because Form is Unqualified, this value is written as a child element in no
                ' namespace, even though the containing type sits in the XmlTypeAttribute
                ' namespace. Changing Form would change the element's namespace on the wire.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Strings are immutable, so handing out the stored value cannot let a caller alter
                ' the token held here.
                Return Me.accessTokenField
            End Get
            Set
                ' Assigning Nothing clears the token and drops its element from the next
                ' serialized request.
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
    Partial Public Class acknowledgeStage2SPFAgreedResponse
        
        ''' <summary>
        ''' Reply counterpart of acknowledgeStage2SPFAgreed, matched by the Response suffix. The
        ''' field is set only by XmlSerializer or by direct assignment.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Yields Nothing when the reply had no claimInfoResponse child element.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Stores the reference with no side effects, so the setter can run any number of
                ' times and the last value wins.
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
    Partial Public Class acknowledgeStage2SPFAgreed
        
        ''' <summary>
        ''' Same request shape as acknowledgeStage2SPFConfirmation: a claimData payload plus an
        ''' accessToken, each written as its own unqualified element.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this request; its element name is taken from the accessToken property name,
        ''' not from this field.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' No lazy creation happens, so reading before any assignment yields Nothing.
                Return Me.claimDataField
            End Get
            Set
                ' Stored without validation; any checks on the claim content must happen before
                ' the object is handed to the serializer.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Returns whatever string was last assigned, or Nothing when none was set.
                Return Me.accessTokenField
            End Get
            Set
                ' Used both by calling code that builds the request and by XmlSerializer if a
                ' message of this type is ever read back.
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
    Partial Public Class acknowledgeRejectedInterimSettlementPackResponse
        
        ''' <summary>
        ''' Reply for acknowledgeRejectedInterimSettlementPack; like the other Response types, it
        ''' wraps a single claimInfoResponse and nothing else.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns the reply payload as deserialized, or Nothing when the element was
                ' absent.
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The class is Partial, so members can be added in another declaration of the same
                ' class; any public read/write property added there would also be serialized as an
                ' element unless marked to be ignored.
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
    Partial Public Class acknowledgeRejectedInterimSettlementPack
        
        ''' <summary>
        ''' Payload field of this request. The class carries SerializableAttribute, so runtime
        ''' serialization copies this field directly rather than going through the property.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token field; it is also captured by runtime serialization, since it is not marked
        ''' NonSerialized.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                ' The class is marked DebuggerStepThrough, so stepping into this accessor in the
                ' debugger passes over it.
                Return Me.claimDataField
            End Get
            Set
                ' Only the value held when the object is serialized reaches the message;
                ' reassigning after that has no effect on an already written request.
                Me.claimDataField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                ' Returns the stored token unchanged; no trimming or encoding happens here, and
                ' XmlSerializer escapes it when writing the element.
                Return Me.accessTokenField
            End Get
            Set
                ' Replaces the token for this request object only; each request instance holds its
                ' own copy of the reference.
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
    Partial Public Class acknowledgeRejectedClaimResponse
        
        ''' <summary>
        ''' Reply counterpart of acknowledgeRejectedClaim.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing here means the reply carried no claimInfoResponse element.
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
    Partial Public Class acknowledgeRejectedClaim
        
        ''' <summary>
        ''' claimData for this request; it is omitted from the message when Nothing.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Every request type in this set has an accessToken element with the same name, so only
        ''' the enclosing type distinguishes one message from another.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' No copy is taken; later changes to the assigned claimData object remain visible
                ' until serialization.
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
    Partial Public Class acknowledgePartialPaymentDecisionResponse
        
        ''' <summary>
        ''' Reply type for acknowledgePartialPaymentDecision.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Reply payload exactly as deserialized; no defaulting is applied when the element
                ' is missing.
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
    Partial Public Class acknowledgePartialPaymentDecision
        
        ''' <summary>
        ''' Payload for this request, serialized under the unqualified element name claimData.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this request; a Nothing value leaves out the element rather than sending it
        ''' empty.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Setter only stores the reference; the type and shape of claimData are enforced
                ' solely by its declared type.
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
    Partial Public Class acknowledgeLiabilityDecisionTimeoutResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Callers reading the reply should test for Nothing before dereferencing.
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
    Partial Public Class acknowledgeLiabilityDecisionTimeout
        
        ''' <summary>
        ''' Request payload for acknowledgeLiabilityDecisionTimeout.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token sent in the same request as the payload.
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
        Public Property accessToken() As String
            Get
                ' Plain read of the token field, with no side effects.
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
    Partial Public Class acknowledgeLiabilityAdmittedWithNegResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeLiabilityAdmittedWithNeg.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' XmlSerializer calls this setter once per claimInfoResponse element it reads into
                ' this object.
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
    Partial Public Class acknowledgeLiabilityAdmittedWithNeg
        
        ''' <summary>
        ''' Payload of this request; as in the other request types, it becomes the claimData
        ''' element.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Access token for this request; it becomes an element, not an attribute, because the
        ''' XmlElementAttribute mapping is used.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Assigning a new claimData replaces the old reference completely; nothing is
                ' merged.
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
    Partial Public Class acknowledgeLiabilityAdmittedForChildResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeLiabilityAdmittedForChild.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns Nothing if the reply lacked the element.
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
    Partial Public Class acknowledgeLiabilityAdmittedForChild
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Token for this request; it stays Nothing until assigned.
        ''' </summary>
        Private accessTokenField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Same unqualified element mapping as every claimData in this set, so the same
                ' claimData object can be placed in any request type here.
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
    Partial Public Class acknowledgeLiabilityAdmittedResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeLiabilityAdmitted.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Hands back the stored reply object itself.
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
    Partial Public Class acknowledgeLiabilityAdmitted
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
                ' Reference assignment only; no event is raised and no state elsewhere is updated.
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
    Partial Public Class acknowledgeInterimPaymentDecisionTimeoutResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeInterimPaymentDecisionTimeout.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Overwrites any earlier payload held by this response object.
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
    Partial Public Class acknowledgeInterimPaymentDecisionTimeout
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
                ' No validation happens; a Nothing value yields a message without claimData.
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
    Partial Public Class acknowledgeFraudStatedResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeFraudStated.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Reads the stored reply payload; it is Nothing when the element was absent.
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
    Partial Public Class acknowledgeFraudStated
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
                ' Stores the payload reference for the next serialization of this object.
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
    Partial Public Class acknowledgeExitProcessResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeExitProcess.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Set during deserialization of the reply, or by callers that build a response by
                ' hand.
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
    Partial Public Class acknowledgeExitProcess
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
        Public Property accessToken() As String
            Get
                ' Returns the token unchanged.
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
    Partial Public Class acknowledgeDeniedLiabilityResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeDeniedLiability.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Stores the deserialized payload without copying it.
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
    Partial Public Class acknowledgeDeniedLiability
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
                ' A Nothing assignment drops the claimData element from the serialized request.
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
    Partial Public Class acknowledgeClaimResponse
        
        ''' <summary>
        ''' Reply type paired by name with acknowledgeClaim.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Nothing when the reply carried no claimInfoResponse.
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
    Partial Public Class acknowledgeClaim
        
        ''' <summary>
        ''' Payload for this request.
        ''' </summary>
        Private claimDataField As claimData
        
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
                ' The last assignment before serialization decides what is sent.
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
    Partial Public Class acknowledgeCPPFResponseResponse
        
        ''' <summary>
        ''' Reply type for the acknowledgeCPPFResponse request. The Response suffix is appended to a
        ''' request name that already ends in Response, so this class, not acknowledgeCPPFResponse,
        ''' holds the reply.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns the reply payload, or Nothing if none was read.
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
    Partial Public Class acknowledgeCPPFResponse
        
        ''' <summary>
        ''' Despite its name ending in Response, this type is the outgoing request: it holds
        ''' claimData and accessToken like the other request types.
        ''' </summary>
        Private claimDataField As claimData
        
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
        Public Property accessToken() As String
            Get
                ' Returns the stored token, or Nothing if none was assigned.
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
    Partial Public Class acceptPartialInterimPaymentResponse
        
        ''' <summary>
        ''' Reply type paired by name with acceptPartialInterimPayment.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Stores the reply payload reference.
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
    Partial Public Class acceptPartialInterimPayment
        
        ''' <summary>
        ''' Payload for this request; it is omitted from the message when Nothing.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The flag is a value type, so it defaults to False. This class has no companion Specified
        ''' member, so XmlSerializer always writes it, and a request built without setting it sends
        ''' false rather than leaving the element out.
        ''' </summary>
        Private isPartialInterimPaymentAcceptedField As Boolean
        
        ''' <summary>
        ''' Token for this request, the third element of this type after the payload and the flag.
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
        Public Property isPartialInterimPaymentAccepted() As Boolean
            Get
                ' Returns a copy of the Boolean, so reading it can never change the stored
                ' decision.
                Return Me.isPartialInterimPaymentAcceptedField
            End Get
            Set
                ' Must be set before serialization to send true; the default of False would
                ' otherwise go out as the decision.
                Me.isPartialInterimPaymentAcceptedField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property accessToken() As String
            Get
                Return Me.accessTokenField
            End Get
            Set
                ' Stores the token for the next serialization.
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
    Partial Public Class acceptClaimResponse
        
        ''' <summary>
        ''' Reply type that wraps a claimInfoResponse in the same way as the other Response types.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Stores the deserialized reply payload.
                Me.claimInfoResponseField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class acceptClaimCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw output array of the asynchronous call. Slot 0 holds the reply object, which stays
        ''' untyped until Result casts it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in the same assembly can construct these arguments;
        ''' subscribers just read them.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class records the exception, cancellation flag and caller state, which
            ' Error, Cancelled and UserState expose and which RaiseExceptionIfNecessary consults.
            MyBase.New(exception, cancelled, userState)
            ' Keeps a reference to the caller's array rather than a copy, so later writes to that
            ' array show through Result.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As acceptClaimResponse
            Get
                ' Throws before any indexing: a TargetInvocationException wrapping Error when the
                ' call failed, or InvalidOperationException when it was cancelled. As a result,
                ' Result never returns a value from an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                ' Narrowing cast of slot 0. An object of another type raises InvalidCastException,
                ' while Nothing passes through as Nothing.
                Return CType(Me.results(0),acceptClaimResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class acceptPartialInterimPaymentCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Output array of the asynchronous acceptPartialInterimPayment call; only slot 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same construction pattern as acceptClaimCompletedEventArgs; only the type of Result
        ''' differs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The array is stored as given, with no copy and no length check at this point.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As acceptPartialInterimPaymentResponse
            Get
                ' Reading Result on a failed or cancelled operation rethrows here instead of
                ' returning a value.
                Me.RaiseExceptionIfNecessary
                ' Casts slot 0 to the reply type for this call. For example, when the call
                ' succeeded with reply r, results(0) is r and Result returns it typed.
                Return CType(Me.results(0),acceptPartialInterimPaymentResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class acknowledgeCPPFResponseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Output array of the asynchronous acknowledgeCPPFResponse call; slot 0 is the reply.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only from within this assembly; the exception and cancellation details go to the
        ''' base class.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Holds the caller's array by reference.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As acknowledgeCPPFResponseResponse
            Get
                ' Rethrows the stored error or cancellation first, so the cast below runs only for
                ' a successful completion.
                Me.RaiseExceptionIfNecessary
                ' The reply is typed as acknowledgeCPPFResponseResponse, the class that carries
                ' claimInfoResponse, not as the request type acknowledgeCPPFResponse.
                Return CType(Me.results(0),acknowledgeCPPFResponseResponse)
            End Get
        End Property
    End Class
    
End Namespace

' Defines the message bodies for five operations: allocateUser, allocateClaimToBranch,
' addStage2SPFResponse, addStage2SPFRequest and addStage2SPFCounterOfferByCR. Each operation has a
' request class and a matching response class. Each request carries claimData, one string argument
' and userAuth, in that order. Each response holds a single claimInfoResponse. XmlSerializer maps
' every public property to an unqualified child element, in the sequence set by its Order value,
' under the type namespace from XmlTypeAttribute. Every setter stores the value first and then
' raises PropertyChanged with the property's own name, including when the new value equals the old
' one.
Option Strict On
Option Explicit On


Namespace PIPWSServiceReference
    
    ''' <summary>
    ''' Result body for allocateUser. Its only content is the claimInfoResponse element, which
    ''' deserialization fills from the reply and callers read afterwards.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class allocateUserResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until the property is set or the serializer finds the element. Because
        ''' IsNullable is not set, XmlSerializer leaves out the whole element when this field is
        ''' Nothing.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' No ElementName is given, so the element name is the property name itself. Form
        ''' Unqualified writes it without a namespace prefix, even though the containing type has a
        ''' namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' The event fires after the field is written, so a handler that reads the property
                ' sees the new value. No equality check is made, so assigning the same object
                ' again still notifies.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Implementing INotifyPropertyChanged lets data-binding clients watch these message
        ''' objects, for example to refresh a form after a reply is deserialized into one.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent does nothing when no handler is attached, so serialization without
            ' subscribers runs the setters without error.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for allocateUser. It carries the claim, the target user ID and the caller's
    ''' credentials, serialized in that sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class allocateUser
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A plain string passed through as set. This class applies no format, length or emptiness
        ''' check, so any validation has to happen before the object is sent.
        ''' </summary>
        Private targetUserIDField As String
        
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' Order values 0, 1 and 2 fix the sequence claimData, targetUserID, userAuth. A new
        ''' property also needs an Order, because XmlSerializer rejects a type where only some
        ''' members are ordered.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' The literal matches the property name exactly, which is what binding listeners
                ' compare against. Renaming the property means changing this string as well.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property targetUserID() As String
            Get
                Return Me.targetUserIDField
            End Get
            Set
                Me.targetUserIDField = value
                Me.RaisePropertyChanged("targetUserID")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result body for allocateClaimToBranch. It is a separate type from allocateUserResponse but
    ''' has the same single claimInfoResponse member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class allocateClaimToBranchResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' Deserialization calls this setter, so any PropertyChanged subscriber attached before
        ''' reading the reply sees one notification per filled element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for allocateClaimToBranch. It differs from allocateUser only in its second
    ''' element, branchId, which takes the place of targetUserID.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class allocateClaimToBranch
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The element is written as branchId with a lowercase d. XML names are case sensitive, so
        ''' changing the property's casing changes the element name sent.
        ''' </summary>
        Private branchIdField As String
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property branchId() As String
            Get
                Return Me.branchIdField
            End Get
            Set
                Me.branchIdField = value
                ' Uses the literal "branchId", matching the property and element name character
                ' for character.
                Me.RaisePropertyChanged("branchId")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 puts the credentials last, after the claim and the branch ID. Changing any Order
        ''' value reorders the elements on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result body for the addStage2SPFResponse operation. It follows the same pattern as the other
    ''' result types here: the operation name plus Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFResponseResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Notifies with the same name, claimInfoResponse, that every result class here
                ' uses, so one handler can serve all five result types.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body that carries an S2SPF response document as a string, together with the claim
    ''' and the credentials.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Lowercase backing field for S2SPFResponseXML. The property name, the element name and
        ''' the event argument all use the uppercase S form.
        ''' </summary>
        Private s2SPFResponseXMLField As String
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        ''' <summary>
        ''' The payload is typed String, so XmlSerializer writes it as escaped text rather than as
        ''' nested elements. For example, a value of &lt;a/&gt; goes out as &amp;lt;a/&amp;gt; and
        ''' comes back unchanged on deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFResponseXML() As String
            Get
                Return Me.s2SPFResponseXMLField
            End Get
            Set
                Me.s2SPFResponseXMLField = value
                ' Reports S2SPFResponseXML, the property name, not the name of the backing field.
                ' Listeners filtering on the field name would never match.
                Me.RaisePropertyChanged("S2SPFResponseXML")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result body for the addStage2SPFRequest operation, with the same single member as the other
    ''' result types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFRequestResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Sender is Me, so a handler shared across several message objects can tell which
            ' instance changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body that carries an S2SPF request document as a string between claimData and
    ''' userAuth.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds the raw request document text. Nothing here parses or checks it, so malformed XML
        ''' is sent as is.
        ''' </summary>
        Private s2SPFRequestXMLField As String
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        ''' <summary>
        ''' Like S2SPFResponseXML, the value is escaped as text when serialized. The element name is
        ''' S2SPFRequestXML, taken from the property.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFRequestXML() As String
            Get
                Return Me.s2SPFRequestXMLField
            End Get
            Set
                Me.s2SPFRequestXMLField = value
                Me.RaisePropertyChanged("S2SPFRequestXML")
            End Set
        End Property
        
        ''' <summary>
        ''' Credentials always occupy Order 2 in every request class here, after the
        ''' operation-specific string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result body for addStage2SPFCounterOfferByCR, again holding only claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCRResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body that carries an S2SPF counter-offer document as a string, together with the
    ''' claim and the credentials.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class addStage2SPFCounterOfferByCR
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Backing field for the counter-offer text. It starts as Nothing, and a Nothing value
        ''' makes the serializer omit the element.
        ''' </summary>
        Private s2SPFCounterOfferByCRXMLField As String
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        ''' <summary>
        ''' Element name S2SPFCounterOfferByCRXML comes straight from the property. Its Order 1
        ''' places it between claimData and userAuth, as in the other requests.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFCounterOfferByCRXML() As String
            Get
                Return Me.s2SPFCounterOfferByCRXMLField
            End Get
            Set
                Me.s2SPFCounterOfferByCRXMLField = value
                ' The notification name must match the uppercase S property name exactly.
                Me.RaisePropertyChanged("S2SPFCounterOfferByCRXML")
            End Set
        End Property
        
        ''' <summary>
        ''' userAuth is a reference to a shared object type, so assigning the same instance to
        ''' several requests makes them all send the same credentials.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected rather than Private, so a subclass can raise notifications for its own added
        ''' properties through the same event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace

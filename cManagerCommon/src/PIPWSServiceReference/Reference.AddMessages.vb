' Defines the XML message bodies for a SOAP web service that adds claim stages. The classes come
' in pairs: a request carrying claimData, an XML document passed as a plain string, and userAuth,
' and a wrapper whose single claimInfoResponse member holds the reply. XmlSerializer turns them
' into XML and reads them back. It uses the XmlType namespace for each type and writes each member
' as an unqualified child element in the sequence its Order value gives. Every property setter
' stores the new value and then calls the class's own RaisePropertyChanged, so
' INotifyPropertyChanged listeners see each assignment, including the ones the serializer makes
' while reading a reply. No property depends on another, so they can be set in any order before
' serialization.
Option Strict On
Option Explicit On


Namespace PIPWSServiceReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCMResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the decoded reply and stays Nothing until the serializer or a caller assigns it;
        ''' the getter returns this same object reference.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' Order:=0 puts this element first. Under XmlSerializer, once any member of a type sets
        ''' Order, every serialized member must set it too, so a new property needs its own Order
        ''' value. Form Unqualified means the child element carries no namespace, even though the
        ''' type sits in the XmlType namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads the
                ' property inside its callback already sees the new value.
                Me.claimInfoResponseField = value
                ' There is no equality check, so assigning the same reference again still raises
                ' PropertyChanged.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes Visual Basic create the hidden PropertyChangedEvent delegate
        ''' field that RaisePropertyChanged reads. Implements ties it to INotifyPropertyChanged so
        ''' binding code finds it through the interface.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first. If another thread removes the last handler
            ' between the Nothing check and the call, the local still holds the old handler list,
            ' so the call does not throw NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, so the setter only stores the value and
            ' raises nothing.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously, on the thread that called the setter. An exception
                ' thrown by a handler leaves through the property setter after the field has
                ' already changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCM
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Identifies the claim the payload applies to; it is serialized first, before the XML
        ''' string and the credentials.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds a whole XML document as text rather than as typed objects. The serializer does not
        ''' validate its content, so whatever the caller builds is what gets written.
        ''' </summary>
        Private s2SPFCounterOfferByCMXMLField As String
        
        ''' <summary>
        ''' Credentials travel inside the message body as its last element; when this is Nothing,
        ''' the serializer leaves the element out.
        ''' </summary>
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
        ''' The attribute sets no ElementName, so the element name comes from the property
        ''' S2SPFCounterOfferByCMXML, with its capital S, not from the lower-case backing field.
        ''' Renaming the property therefore changes the element name on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFCounterOfferByCMXML() As String
            Get
                Return Me.s2SPFCounterOfferByCMXMLField
            End Get
            Set
                ' The payload is a String, so the serializer writes it as escaped text inside one
                ' element, not as child elements. For example, "<a/>" goes out as "&lt;a/&gt;". A
                ' Nothing value leaves the element out of the message.
                Me.s2SPFCounterOfferByCMXMLField = value
                ' This literal must match the property name exactly, case included, or bound
                ' controls watching S2SPFCounterOfferByCMXML will not refresh.
                Me.RaisePropertyChanged("S2SPFCounterOfferByCMXML")
            End Set
        End Property
        
        ''' <summary>
        ''' Order:=2 keeps the credentials after the payload; swapping Order values reorders the
        ''' elements in the serialized request.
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
            ' Uses the same local-copy pattern as the other classes here. Each class declares its
            ' own event and helper, so editing one does not change the others.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addS2SPFAdditionalDamagesResponseResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Has the same single-member shape as the other wrappers in this namespace, so code that
        ''' reads only claimInfoResponse can handle them alike. They share no base type or interface
        ''' beyond INotifyPropertyChanged, though.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Raised after the field is updated, so a listener that reads the property gets
                ' the new reply.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addS2SPFAdditionalDamagesResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Despite the Response in its class name, this class has the three-member request shape:
        ''' claimData, a payload string and userAuth.
        ''' </summary>
        Private claimDataField As claimData
        
        Private additionalDamagesResponseXMLField As String
        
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
        ''' Like the other payload properties, this is written as escaped text. A caller that passes
        ''' an already escaped document gets it escaped twice, so "&amp;amp;" goes out as
        ''' "&amp;amp;amp;".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property additionalDamagesResponseXML() As String
            Get
                Return Me.additionalDamagesResponseXMLField
            End Get
            Set
                Me.additionalDamagesResponseXMLField = value
                ' This literal differs by one word from additionalDamagesRequestXML in the request
                ' class below. Code copied between the two classes must have both the field and
                ' the string updated.
                Me.RaisePropertyChanged("additionalDamagesResponseXML")
            End Set
        End Property
        
        ''' <summary>
        ''' Same Order:=2 position as the credentials in the other request classes, so userAuth is
        ''' always the last element of these messages.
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
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addS2SPFAdditionalDamagesRequestResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The wrapper's only member. If the incoming XML has no claimInfoResponse element, the
        ''' serializer leaves this Nothing, so readers must check it before dereferencing.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' Because the form is unqualified, an incoming claimInfoResponse element matches only when
        ''' it has no namespace. A namespaced element of the same name is skipped as unknown, and
        ''' the property stays Nothing.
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
            ' Reads the compiler-created backing field of the event, not the event itself, which
            ' Visual Basic does not allow to be tested against Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addS2SPFAdditionalDamagesRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Payload text for this request. The string is not parsed on the way out, so the caller
        ''' has to supply well-formed XML for the service to read it as a document.
        ''' </summary>
        Private additionalDamagesRequestXMLField As String
        
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' Element order here matches the other request classes: claimData at 0, the payload at 1,
        ''' userAuth at 2.
        ''' </summary>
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
        Public Property additionalDamagesRequestXML() As String
            Get
                Return Me.additionalDamagesRequestXMLField
            End Get
            Set
                Me.additionalDamagesRequestXMLField = value
                ' The event name is taken from this literal, not from the property declaration, so
                ' a rename must update both places.
                Me.RaisePropertyChanged("additionalDamagesRequestXML")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Storing Nothing is allowed and still raises PropertyChanged; the credentials
                ' element is then left out of the serialized request.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addInterimSPFResponseResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds this wrapper's decoded reply; it is assigned through the public property below
        ''' when the wrapper is deserialized.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The serializer calls this setter while reading a reply, so PropertyChanged fires
                ' during deserialization too, before the wrapper is returned to any caller.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addInterimSPFResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The backing field starts in lower case, while the property and its element are
        ''' ISPFResponseXML. The serializer works through the public property, so the field name
        ''' never appears in the message.
        ''' </summary>
        Private iSPFResponseXMLField As String
        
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
        ''' Order:=1 places the payload between claimData and userAuth; a reader that expects this
        ''' sequence breaks if the Order values change.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property ISPFResponseXML() As String
            Get
                Return Me.iSPFResponseXMLField
            End Get
            Set
                Me.iSPFResponseXMLField = value
                ' Matches the property's capitalised name, ISPFResponseXML, rather than the
                ' field's iSPFResponseXML.
                Me.RaisePropertyChanged("ISPFResponseXML")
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
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addInterimSPFRequestResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Left Nothing until a reply is deserialized into this wrapper or a caller assigns one.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Assigning a new claimInfoResponse replaces the reference only; changes made
                ' inside the old or new object raise no event on this wrapper.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skipped when nothing has subscribed, which is the usual case for an object created
            ' only to be serialized.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class addInterimSPFRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Backing store for ISPFRequestXML. Its XML text is escaped on output, so "&lt;x&gt;" is
        ''' written as "&amp;lt;x&amp;gt;" and arrives as text, not as child elements.
        ''' </summary>
        Private iSPFRequestXMLField As String
        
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
        Public Property ISPFRequestXML() As String
            Get
                Return Me.iSPFRequestXMLField
            End Get
            Set
                Me.iSPFRequestXMLField = value
                ' Fired on every assignment, including repeated ones with the same string, because
                ' there is no comparison with the old value.
                Me.RaisePropertyChanged("ISPFRequestXML")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Same credential slot as in the other request classes; the object is stored by
                ' reference, so later changes to it show up when the request is serialized.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The local copy keeps the check and the call consistent even if handlers are added or
            ' removed concurrently.
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender passed is this request object, and the event args carry only the
                ' property name, never the old or new value.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

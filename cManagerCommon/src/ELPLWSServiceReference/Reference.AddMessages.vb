' Defines the XML-serializable message types of the ELPLWSServiceReference namespace, in two
' shapes. Five classes (addStage2SPFRequest, addStage2SPFResponse, addStage2SPFCounterOfferByCR,
' addStage2SPFCounterOfferByCM, addInterimSPFResponse) each carry a claimData, a string holding
' XML text and a userAuth, written as child elements in that fixed order. The other five classes
' each wrap a single claimInfoResponse. Every property setter stores its value and then calls its
' own class's RaisePropertyChanged, which fires INotifyPropertyChanged.PropertyChanged with the
' property's name so that bound views or other listeners can follow each change. No class
' validates what it is given, and Option Strict and Option Explicit make the file compile only
' with declared variables and explicit narrowing conversions.
Option Strict On
Option Explicit On


Namespace ELPLWSServiceReference
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Element 0 of addStage2SPFResponse. The Order values 0, 1 and 2 on the three properties
        ''' fix the written sequence as claimData, then S2SPFResponseXML, then userAuth. Once one
        ''' member of a type uses Order, XmlSerializer requires it on every serialized member, so
        ''' any property added here needs an Order of its own.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Holds XML as plain text. XmlSerializer escapes markup characters in a string, so a value
        ''' such as &lt;a/&gt; goes out as &amp;lt;a/&amp;gt; inside one element and is read back as
        ''' the same string rather than as child elements. Nothing here checks that the text is
        ''' well-formed.
        ''' </summary>
        Private s2SPFResponseXMLField As String
        
        ''' <summary>
        ''' Like the other two fields, this is Nothing until it is set. A Nothing reference is left
        ''' out of the serialized message rather than written as an empty element.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' The event fires after the field is written, so a handler that reads claimData
                ' back sees the new value. There is no equality check, so assigning the same
                ' object again still raises the event.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFResponseXML() As String
            Get
                Return Me.s2SPFResponseXMLField
            End Get
            Set
                Me.s2SPFResponseXMLField = value
                ' The string must match the public property name exactly, including the capital S
                ' that the backing field lacks. Listeners compare it against property names, so a
                ' rename that skips this literal silently stops change reports for the property.
                Me.RaisePropertyChanged("S2SPFResponseXML")
            End Set
        End Property
        
        '''<remarks/>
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
        
        ''' <summary>
        ''' Visual Basic keeps the subscribers in a hidden delegate field named
        ''' PropertyChangedEvent, which RaisePropertyChanged reads directly. The Implements clause
        ''' is what lets code typed as INotifyPropertyChanged subscribe.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local before testing it captures the current set of
            ' handlers. A handler removed by another thread between the Nothing check and the call
            ' therefore cannot turn the call into a NullReferenceException.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the change goes unreported. With
            ' several subscribers, the multicast delegate calls each one in the order it was
            ' added, and an exception from one skips the rest and propagates out of the property
            ' setter.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFRequestResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only member of addStage2SPFRequestResponse, written as element 0. An instance whose
        ''' claimInfoResponse is Nothing serializes with no child element.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Raised on every assignment, Nothing included, so a listener must cope with the
                ' property becoming empty.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Each class declares its own event and helper because none of them inherits from
            ' another. Any change to this snapshot-then-invoke pattern has to be repeated in all
            ' ten classes.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFRequest
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' addStage2SPFRequest has the same three members, order and element forms as
        ''' addStage2SPFResponse. Only the name of the string property differs, so the two produce
        ''' the same child structure apart from that element name and their type names.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Written as element S2SPFRequestXML. With Form Unqualified on each property, child
        ''' element names are written without namespace qualification, while the type itself belongs
        ''' to the namespace given in XmlType.
        ''' </summary>
        Private s2SPFRequestXMLField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFRequestXML() As String
            Get
                Return Me.s2SPFRequestXMLField
            End Get
            Set
                Me.s2SPFRequestXMLField = value
                ' Listeners receive the literal S2SPFRequestXML, so it must stay equal to the
                ' property name if the property is renamed.
                Me.RaisePropertyChanged("S2SPFRequestXML")
            End Set
        End Property
        
        '''<remarks/>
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
            ' Handlers run synchronously on the thread that set the property, before the setter
            ' returns.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCRResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This wrapper has the same single-element shape as the other response wrappers. In XML,
        ''' only the type name tells them apart.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' The setter stores the reference itself, so changes made later inside the
                ' claimInfoResponse object do not raise this event.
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
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCR
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' addStage2SPFCounterOfferByCR pairs claimData and userAuth with the string
        ''' S2SPFCounterOfferByCRXML. Nothing ties the three setters together, so they can be called
        ''' in any order, and each reports only its own property.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Element 1. As with the other XML strings, the text is escaped on output and nothing
        ''' parses it here.
        ''' </summary>
        Private s2SPFCounterOfferByCRXMLField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFCounterOfferByCRXML() As String
            Get
                Return Me.s2SPFCounterOfferByCRXMLField
            End Get
            Set
                Me.s2SPFCounterOfferByCRXMLField = value
                ' The reported name S2SPFCounterOfferByCRXML starts with a capital letter, unlike
                ' the field.
                Me.RaisePropertyChanged("S2SPFCounterOfferByCRXML")
            End Set
        End Property
        
        '''<remarks/>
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
            ' The same local copy as in the other classes, which protects the call from a
            ' concurrent unsubscribe.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCMResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single element 0 of addStage2SPFCounterOfferByCMResponse, holding the claimInfoResponse
        ''' object.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' The event fires after the new reference is stored, so handlers see the updated
                ' value.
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
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addStage2SPFCounterOfferByCM
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' addStage2SPFCounterOfferByCM mirrors the CR variant member for member. Only the string
        ''' property's name, and therefore its element name, differs.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Element 1, S2SPFCounterOfferByCMXML. XmlSerializer writes an empty string as an empty
        ''' element and omits a Nothing value entirely, so the two cases look different in the
        ''' message.
        ''' </summary>
        Private s2SPFCounterOfferByCMXMLField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property S2SPFCounterOfferByCMXML() As String
            Get
                Return Me.s2SPFCounterOfferByCMXMLField
            End Get
            Set
                Me.s2SPFCounterOfferByCMXMLField = value
                ' This literal has to change along with any rename of S2SPFCounterOfferByCMXML, or
                ' bound listeners stop updating.
                Me.RaisePropertyChanged("S2SPFCounterOfferByCMXML")
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class addInterimSPFResponseResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The wrapper for addInterimSPFResponseResponse, with claimInfoResponse as its only
        ''' serialized element.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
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
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>
    Partial Public Class addInterimSPFResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' addInterimSPFResponse uses the same three-part layout. Its attributes run across lines
        ''' without the underscore continuation seen earlier, which Visual Basic accepts after a
        ''' comma with the same meaning.
        ''' </summary>
        Private claimDataField As claimData

        Private iSPFResponseXMLField As String

        Private userAuthField As userAuth

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property ISPFResponseXML() As String
            Get
                Return Me.iSPFResponseXMLField
            End Get
            Set
                Me.iSPFResponseXMLField = value
                ' Reports ISPFResponseXML, the property name rather than the field name.
                Me.RaisePropertyChanged("ISPFResponseXML")
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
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
        ''' Protected, so a partial part or a subclass can raise the event for names other than
        ''' these three properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

    '''<remarks/>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>
    Partial Public Class addInterimSPFRequestResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The only member of addInterimSPFRequestResponse, serialized as element 0.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' As in every setter here, the store comes first and the notification second.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property

        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender passed is Me, so a handler shared across several instances can tell
                ' which object changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class

End Namespace

' Ten XML-serializable message types for claim acknowledgement calls. Five of them carry a
' claimData element followed by a userAuth element, and five carry a single claimInfoResponse
' element. XmlSerializer reads and writes each type through its public properties. The type names
' sit in the service's XML namespace, the child elements are written unqualified, and the elements
' follow the sequence their Order values give. Each setter stores the value in a private field and
' then calls that class's own RaisePropertyChanged. No state is shared between the classes; each
' instance holds only its own fields and its own event delegate.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSServiceReference
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeRejectedInterimSettlementPack
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing until assigned. With no IsNullable setting, XmlSerializer omits a null
        ''' reference element instead of writing an empty one.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Written second because its property has Order 1. Once Order is set on any serialized
        ''' member, XmlSerializer rejects the type unless every serialized member has one, so any
        ''' property added here needs an Order too.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                ' Returns the stored reference itself. Edits made through it to the claimData
                ' object bypass the setter and raise no PropertyChanged.
                Return Me.claimDataField
            End Get
            Set
                ' No equality check comes before the store, so assigning the same reference again
                ' still raises the event.
                Me.claimDataField = value
                ' Listeners compare this string as text. If the property is renamed without
                ' changing the string, they wait for a name that is never raised.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Follows the same store-then-raise order as claimData, so a handler reading
                ' userAuth sees the new value.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        ''' <summary>
        ''' Declaring the event makes VB create a hidden PropertyChangedEvent delegate field, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Being Protected, it can be called by a derived class to raise the event for other
        ''' property names.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copies the delegate into a local first. If the last subscriber is removed on another
            ' thread between the test and the call, the call still has a delegate to invoke.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the method returns without doing
            ' anything.
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the setter's thread, in subscription order, before
                ' the setter returns. An exception from a handler propagates out of the setter
                ' after the field has already changed.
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
    Partial Public Class acknowledgePartialPaymentDecisionResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This is the only payload of the type. Its Order 0 orders nothing against another member,
        ''' but it still obliges any added member to declare an Order.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Stores first and raises second, as in the request types, so a handler reading
                ' claimInfoResponse gets the new value.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Each instance has its own subscriber list. Subscribing to one response object hears
        ''' nothing from another.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same local copy of the backing delegate as in the other classes, taken once for each
            ' notification.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender argument is Me, so one handler attached to several messages can tell
                ' which one changed.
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
    Partial Public Class acknowledgePartialPaymentDecision
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Each message has its own field, but assigning one claimData object to two messages
        ''' shares it by reference. An edit to that object shows in both.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Order 1 places this element after claimData no matter which setter was called first. The
        ''' setter call order only affects the sequence of PropertyChanged events.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' Assigning Nothing is accepted. It still raises the event with the name
                ' claimData, and the element then drops out of the output.
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                ' Reading raises no event; only the setters notify.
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
            ' The test reads as "is not Nothing". It checks the local copy, never the event field,
            ' which may change after the copy is taken.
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
    Partial Public Class acknowledgeLiabilityDecisionTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the same claimInfoResponse type as the other single-element classes. One routine
        ''' taking a claimInfoResponse can therefore process the content of any of them.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' XmlSerializer also fills instances through this setter. On an instance it has
                ' just created, no handler is attached yet, so those calls raise nothing.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners such as data binding find this event through INotifyPropertyChanged without
        ''' knowing the concrete message type.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Delegates are immutable. A handler that removes itself during the call does not
            ' alter the copy, so every handler in that copy still gets this notification.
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
    Partial Public Class acknowledgeLiabilityDecisionTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' As in the other two-element requests, the claim content is the first child element.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Nothing in this class fills the credentials. The field stays Nothing until a caller
        ''' assigns userAuth.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' If a handler assigns claimData again inside its callback, the setter re-enters
                ' and raises once more. A handler that always reassigns would repeat without end.
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Notification follows the store here as well. A listener cannot see the old
                ' userAuth through the property once it is notified.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' PropertyChangedEvent is readable only inside this class. A derived class raises the
            ' event through this method.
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
    Partial Public Class acknowledgeLiabilityAdmittedWithNegResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written without a namespace prefix because of Form Unqualified, even though the type
        ''' itself sits in the service namespace.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Replacing the response object raises the event. Changing fields inside the
                ' current claimInfoResponse raises nothing here.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Same event shape as every class in this namespace, so one handler method can serve all
        ''' ten types.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The event arguments carry only the property name, not the old or new value. A
                ' handler reads the property to get the current value.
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
    Partial Public Class acknowledgeLiabilityAdmittedWithNeg
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Serialized as the first child element of the request body, ahead of userAuth.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Together with claimData, this forms the full body. An instance with both set serializes
        ''' as claimData followed by userAuth.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The store is a plain reference assignment. No copy or validation of the
                ' claimData content happens here.
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Raising after the store means a handler that throws leaves the new userAuth in
                ' place.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' A single subscriber or a chain of them is invoked the same way through the copied
            ' delegate.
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
    Partial Public Class acknowledgeLiabilityAdmittedForChildResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only child element of this response type.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Same unconditional notification as the other setters, even when the value is
                ' unchanged.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy keeps the null test and the invocation on the same delegate instance.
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
    Partial Public Class acknowledgeLiabilityAdmittedForChild
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' First element of this request's body. It is omitted from the XML while it is Nothing.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Second element, after claimData. Its Order must stay higher than claimData's to keep
        ''' that sequence.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The property name string is hard-coded, so it must be edited together with any
                ' rename of the property.
                Me.claimDataField = value
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Assigning Nothing clears the credentials element from later serializations and
                ' still notifies listeners.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Without subscribers nothing is allocated, because the event arguments object is only
            ' created inside this branch.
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
    Partial Public Class acknowledgeLiabilityAdmittedResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the response content. It stays Nothing until a value is assigned, either by the
        ''' serializer or by a caller.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Updates the field before notifying, in the same order as every other setter in
                ' this namespace.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' The event is declared per class, not inherited, so each of the ten types raises it
        ''' independently.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reads the backing delegate once into a local, so the test and the call below see the
            ' same subscribers.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Passes Me and the property name, matching what the other nine classes send for
                ' their own properties.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

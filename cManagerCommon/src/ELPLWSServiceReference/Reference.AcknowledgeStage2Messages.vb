' Defines the XML message bodies for a set of acknowledgement operations, in two shapes: request
' types that carry a claimData element followed by a userAuth element, and response types that
' carry a single claimInfoResponse element. XmlSerializer maps each public property to a child
' element in its declared Order, places each type in the service's XML namespace and leaves the
' child elements unqualified. Each property setter stores the value and then raises
' PropertyChanged through its class's own RaisePropertyChanged. The classes share no state, so
' each instance stands alone.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSServiceReference
    
    ''' <summary>
    ''' Request shape, where claimData is always written before userAuth. Serializable lets runtime
    ''' formatters copy the fields, DebuggerStepThrough makes the debugger step over these
    ''' accessors, and DesignerCategory code keeps the designer from opening the class as a
    ''' component.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFRepudiation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Starts as Nothing; XmlSerializer leaves out an element whose value is Nothing instead of
        ''' writing an empty one, so an unset claimData is simply absent from the message.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Second part of the request, filled independently of claimData; nothing here checks that
        ''' both are set before sending.
        ''' </summary>
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' Once any member of a type sets Order, XmlSerializer requires every serialized member of
        ''' that type to set it, so a new property here needs its own Order (for example 2) or
        ''' building the serializer for this type fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The field is assigned before the event fires, so a handler that reads the
                ' property already sees the new value.
                Me.claimDataField = value
                ' There is no equality check, so assigning the same reference again still raises
                ' the event.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 puts this element after claimData; a reader that expects the schema's sequence
        ''' depends on this position.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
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
        ''' Declaring the event makes VB create a hidden delegate field named PropertyChangedEvent,
        ''' which RaisePropertyChanged reads directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local means that if another thread removes the last
            ' handler between the test and the call, the already-copied delegate is invoked
            ' instead of a field that has become Nothing.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the field is Nothing and the call is skipped, so setters cost
            ' only an assignment.
            If (Not (propertyChanged) Is Nothing) Then
                ' The name passed must match the property name exactly, because listeners compare
                ' it with member names; a misspelling leaves them showing the old value without
                ' any error.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response shape: the whole reply is one claimInfoResponse element, with no authentication
    ''' part.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreedResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds whatever the deserializer read for claimInfoResponse; it stays Nothing if the
        ''' reply had no such element.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        ''' <summary>
        ''' Order 0 is the only position in this type, but it still has to be stated so the type
        ''' follows the same sequencing rule as the request types.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Raised on every assignment, including the one XmlSerializer makes while reading
                ' a reply, though a handler only sees that one if it was attached beforehand.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Handlers run synchronously on the thread that set the property, so a slow
                ' handler delays the setter.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Same two-part layout as the other request types: claimData at position 0, userAuth at
    ''' position 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFNotAgreed
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Left as Nothing until the caller assigns it; the serializer then writes no claimData
        ''' element.
        ''' </summary>
        Private claimDataField As claimData
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' Raised after the field changes, so a handler reading claimData gets the value
                ' just stored.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                ' The string must stay in step with the property name if the property is ever
                ' renamed.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy guards against the handler list changing between the null test and
            ' the call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response shape holding one claimInfoResponse element in the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Populated only through the property setter, either by the deserializer or by caller
        ''' code.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' The event fires even when the new value is the same object as the old one.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' The sender is this instance, so a handler shared across several messages can
                ' tell which one changed.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request shape: the serializer emits claimData and then userAuth, in that order, under this
    ''' type's element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFDecisionTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unset, this field makes the claimData element vanish from the request rather than appear
        ''' empty.
        ''' </summary>
        Private claimDataField As claimData
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' Assignment first, notification second, so listeners never observe a stale field.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 must stay higher than claimData's 0 to keep userAuth second in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                ' No equality check, so repeated assignment raises repeated notifications.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the hidden event field into a local protects against a concurrent
            ' unsubscribe between test and call.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response shape whose only element is claimInfoResponse, read back into the single field
    ''' below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFConfirmationResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Stays Nothing when the reply omits claimInfoResponse, so callers must check it before
        ''' use.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Notifies after storing, matching every other setter in these types.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' If no handler is attached this line is never reached.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request shape with the same two ordered elements as the other request types, claimData then
    ''' userAuth.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFConfirmation
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing by default; XmlSerializer skips the element in that case.
        ''' </summary>
        Private claimDataField As claimData
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' The literal name here is what listeners match on, so it must equal the property
                ' name.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                ' Raised unconditionally, so bound views refresh even when the same object is
                ' reassigned.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Taking a snapshot of the delegate keeps the invocation consistent even if handlers
            ' are removed meanwhile.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response shape carrying a single claimInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFAgreedResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Filled by the deserializer through the setter, so the PropertyChanged event below also
        ''' fires during reading.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Notification follows the store, so handlers see the deserialized value.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Invoked with this instance as the sender and the property name as the argument.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request shape, same ordered pair: claimData at 0, userAuth at 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeStage2SPFAgreed
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Absent from the request if never assigned.
        ''' </summary>
        Private claimDataField As claimData
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' Each assignment, even a repeat of the same value, raises one event.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                ' The event name string must match the property for binding to refresh.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Skips the call entirely when nobody has subscribed.
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response shape with one claimInfoResponse element, in the same namespace as every other type
    ''' in the namespace block.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acknowledgeRejectedInterimSettlementPackResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing until a value is assigned or deserialized; callers should test for it.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Raised after the value is stored, consistent with every other setter here.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                ' Runs on the caller's thread, so handlers that touch a UI must handle thread
                ' affinity themselves.
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

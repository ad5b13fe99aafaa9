' Defines the XML message bodies for a set of acknowledge operations on a SOAP web service. Five
' request types pair a claimData element with a userAuth element, and five response types each
' wrap one claimInfoResponse element. XmlSerializer reads and writes each type through its public
' properties, using the class's XmlType namespace and the Order values to fix the element
' sequence. Every property setter stores the value and then raises PropertyChanged, so listeners
' see each assignment. That includes assignments XmlSerializer makes while filling an object,
' though a freshly created object has no subscribers yet. The classes never call one another; they
' share only the same field, property and notification pattern.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSServiceReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeLiabilityAdmitted
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for claimData. It is Nothing until assigned, and XmlSerializer leaves a
        ''' null element out of the request rather than writing an empty one.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Backing store for userAuth, which is serialized after claimData because of its higher
        ''' Order value.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                ' Returns the stored reference itself, so changes a caller makes to the returned
                ' claimData are not reported through this class's PropertyChanged.
                Return Me.claimDataField
            End Get
            Set
                ' The field is written before the event is raised, so a handler reading the
                ' property sees the new value.
                Me.claimDataField = value
                ' The event fires on every assignment, even when the new value equals the old one,
                ' because the setter does no comparison first.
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
                ' Order 1 makes userAuth follow claimData in the XML, and reordering these
                ' attributes changes the wire format the service must accept.
                Me.userAuthField = value
                ' The name passed here must match the property name exactly, because binding
                ' listeners compare it as a string.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        ''' <summary>
        ''' Visual Basic gives this event a hidden backing delegate named PropertyChangedEvent,
        ''' which RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so a derived class can report its own properties. A null or empty propertyName
        ''' is passed through unchanged to the event args.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied to a local first, so a handler unsubscribing on another
            ' thread between the check and the call cannot leave a null to invoke.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the method returns without doing
            ' anything.
            If (Not (changedHandler) Is Nothing) Then
                ' The multicast delegate calls each subscriber in turn with this instance as
                ' sender. An exception from one handler stops the rest and propagates to the
                ' property setter.
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeInterimPaymentDecisionTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the service's reply payload. After XmlSerializer reads a response with no
        ''' claimInfoResponse element, this field stays Nothing, so callers should check it before
        ''' use.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The same store-then-notify order as the request classes, so a handler sees the
                ' updated reply.
                Me.claimInfoResponseField = value
                ' Raised even while XmlSerializer fills the object, but at that point no handler
                ' has usually been attached.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' This event is independent of the one declared on every other class here; subscribing to
        ''' one instance sees nothing from the others.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' A local copy of the delegate, taken for the same thread-race reason described in
            ' acknowledgeLiabilityAdmitted.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeInterimPaymentDecisionTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The request payload for the interim-payment-timeout acknowledgement. It has the same
        ''' shape and element order as acknowledgeLiabilityAdmitted, so one claimData instance could
        ''' be assigned to both.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Credentials sent alongside the claim; like claimData it is omitted from the XML when
        ''' left as Nothing.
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
                ' Notification follows the assignment, as in the other request types.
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
                ' The userAuth reference is shared rather than copied, so later changes to that
                ' object affect this request too.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler is captured once so the null check and the invocation use the same
            ' delegate.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeFraudStatedResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reply content for the fraud-stated acknowledgement, serialized as an unqualified child
        ''' element with no namespace prefix.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The setter accepts Nothing, which clears the reply and still raises
                ' PropertyChanged.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same copy-then-check pattern; with no subscribers the method ends after the null
            ' test.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeFraudStated
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Claim details for the fraud-stated request. Element Order 0 places it first inside the
        ''' request body.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Authentication data written second in the request body.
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
                ' The string literal here is not tied to the property by the compiler, so renaming
                ' the property without changing it would break binding updates.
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
                ' Assigning userAuth does not raise a claimData notification; each property
                ' reports only its own name.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event args are built only when a subscriber exists, so an unobserved object
            ' allocates nothing here.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeExitProcessResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The reply to the exit-process acknowledgement, with the same single-element layout as
        ''' the other response types.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The write happens before the event, keeping readers inside handlers consistent
                ' with the new state.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading the field into a local avoids a second read of PropertyChangedEvent, which
            ' could differ if subscriptions change concurrently.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeExitProcess
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Claim data for the exit-process request. Form Unqualified on its element means the child
        ''' name is written without the class's XML namespace.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The user credentials for this request, stored by reference.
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
                ' One notification is raised for each assignment; assigning twice in a row
                ' produces two events.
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
                ' No validation happens here, so an incomplete userAuth is sent as is and is
                ' checked only by the service.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' This follows the same pattern as every other class in this file; changes to
            ' notification behaviour need repeating in each copy.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeDeniedLiabilityResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The reply to the denied-liability acknowledgement; it is Nothing until set by the caller
        ''' or by deserialization.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Replacing the reply object does not notify listeners of the old object's nested
                ' changes, only of this property's change.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The captured delegate is invoked only if it is non-null.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeDeniedLiability
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Claim data for the denied-liability request, written first because of Order 0.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' The authentication block for this request, written after claimData.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The assignment precedes notification, so handlers observe the new claimData.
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
                ' The setter raises the event with the userAuth name, which must match the
                ' property for bindings to refresh.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The local copy protects against the subscriber list becoming empty between the check
            ' and the call.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class acknowledgeClaimResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The claimInfoResponse returned for a general claim acknowledgement. Like every response
        ''' type here, it exposes only this one element.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Storing Nothing is allowed and still triggers the event below.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The same notification helper as the other nine classes, duplicated per type rather
            ' than inherited.
            Dim changedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (changedHandler) Is Nothing) Then
                ' Handlers run synchronously on the thread that set the property, so long-running
                ' handlers delay the setter's return.
                changedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
End Namespace

' Defines data-holding classes that XmlSerializer turns into XML message bodies and reads back
' from them. Each request class pairs a claimData with a userAuth, and some add plain string
' fields. Each response class wraps a single claimInfoResponse. Reading and writing go through the
' public properties: element sequence follows each Order value, and the element namespace follows
' the class's XmlTypeAttribute. Every setter stores its value and then calls the class's own
' RaisePropertyChanged, so listeners see each edit. No state is shared between instances or
' between classes.
Namespace ELPLWSServiceReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class extendInterimPaymentDecisionTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing store for claimData. It stays Nothing until the setter or the deserializer
        ''' assigns it. While it is Nothing the element is left out of the XML, because IsNullable
        ''' is not set on its XmlElementAttribute.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Kept apart from claimData so it can be written in its own Order slot, after claimData.
        ''' The same rule applies: Nothing means the element is omitted.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                ' Returns the stored reference itself. Edits made to members of the returned
                ' object do not pass through this setter, so they raise no PropertyChanged here.
                Return Me.claimDataField
            End Get
            Set
                ' The field is written before the notification below, so a handler that reads
                ' claimData back already sees the new value.
                Me.claimDataField = value
                ' Fires on every assignment, including one that stores the same reference again or
                ' stores Nothing, because no equality check comes first.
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
                ' userAuth is replaced as a whole reference. The previous object is not modified,
                ' and the class keeps no copy of it.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        ''' <summary>
        ''' Subscribers live in the implicit PropertyChangedEvent field that VB creates for this
        ''' event. RaisePropertyChanged reads that field directly instead of using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can signal changes to its own properties. The name is
        ''' passed on unchecked, so a misspelt name reaches handlers unchanged.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local means a handler removed on another thread between
            ' the check and the call cannot leave Nothing to be invoked.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing and the setter finishes silently. That
            ' is the case while XmlSerializer fills a newly created instance, since no handler can
            ' be attached to it yet.
            If (Not (handler) Is Nothing) Then
                ' Invokes each subscribed handler in turn, with this instance as sender. An
                ' exception thrown by a handler propagates out of the property setter that
                ' triggered it.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class exitProcessResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only payload of this response. If the incoming XML lacks the element, the
        ''' deserializer leaves it Nothing, so callers must test it before reading its members.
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
                ' The name passed must match the property name exactly, because binding code
                ' compares it with that name to decide what to refresh.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately in every class, so a handler attached to one message object hears
        ''' nothing from any other object.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Same guard as in the other classes: no handler attached means no event args are
            ' allocated and nothing is invoked.
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class exitProcess
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' First of four elements. With Order values 0 to 3, the XML carries claimData,
        ''' exitReasonCode, exitComment and userAuth in that sequence, skipping any that are
        ''' Nothing.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Plain text with no length or format check here. Nothing omits the element, while an
        ''' empty string writes an empty element.
        ''' </summary>
        Private exitReasonCodeField As String
        
        ''' <summary>
        ''' Written after exitReasonCode because its Order is 2. Setting exitComment alone, with
        ''' exitReasonCode left Nothing, yields XML in which the comment directly follows claimData.
        ''' </summary>
        Private exitCommentField As String
        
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
        Public Property exitReasonCode() As String
            Get
                ' Returns exactly what was stored; no trimming or defaulting happens on read.
                Return Me.exitReasonCodeField
            End Get
            Set
                Me.exitReasonCodeField = value
                ' Notifies under the literal name exitReasonCode, matching the property, so
                ' renaming the property also requires renaming this string.
                Me.RaisePropertyChanged("exitReasonCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property exitComment() As String
            Get
                Return Me.exitCommentField
            End Get
            Set
                Me.exitCommentField = value
                ' Raised after exitCommentField changes, even when the same text is assigned
                ' again.
                Me.RaisePropertyChanged("exitComment")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property userAuth() As userAuth
            Get
                ' Once any member of a class sets Order, XmlSerializer requires it on every
                ' serialized member. A new property added to this class needs its own Order, such
                ' as 4, or building the serializer fails.
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                ' Last notification in this class; the userAuth element always comes last in the
                ' XML, after the two string fields.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Handlers run synchronously on the thread that called the setter.
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class deallocateUserResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same single-element shape as the other response classes; it is read from the element
        ''' named claimInfoResponse, without a namespace prefix, because Form is Unqualified.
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
                ' Raised once for each assignment made by the deserializer or by calling code.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class deallocateUser
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds only claimData and userAuth, so the XML for this request has at most two child
        ''' elements, in Order 0 then 1.
        ''' </summary>
        Private claimDataField As claimData
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The reference is stored as given; a Nothing here simply removes the element from
                ' the next serialization.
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
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' A handler list emptied on another thread still leaves the local copy intact, so the
            ' invoke below stays valid for this call.
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class allocateUserResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Filled from the response body's claimInfoResponse element; any unknown sibling elements
        ''' are ignored by the deserializer rather than stored here.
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
                ' Listeners receive the name claimInfoResponse, identical to the other response
                ' classes, so one handler can serve all of them.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class allocateUser
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' With targetUserID in Order 1 between them, this element always precedes it in the XML.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Free-form string with no check on content. An empty string is still sent as an empty
        ''' element, which differs from leaving it Nothing.
        ''' </summary>
        Private targetUserIDField As String
        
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
        Public Property targetUserID() As String
            Get
                Return Me.targetUserIDField
            End Get
            Set
                ' Only the reference changes; strings are immutable, so later edits to a caller's
                ' variable cannot alter what is stored here.
                Me.targetUserIDField = value
                Me.RaisePropertyChanged("targetUserID")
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
                ' Setting userAuth after the other two properties does not move its element; Order
                ' 2 still places it last.
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' No handler means no PropertyChangedEventArgs is created, so setters on unobserved
            ' instances cost only the field write.
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class allocateClaimToBranchResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Default Nothing until a response is read or a caller assigns it.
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
                ' The notification string must stay in step with the property name, as in the
                ' sibling classes.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class allocateClaimToBranch
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order 0 keeps claimData ahead of branchId and userAuth, regardless of the order in which
        ''' the setters were called.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A branch identifier held as a string without validation. For example, setting it to "12"
        ''' writes an element whose text is 12, placed between claimData and userAuth.
        ''' </summary>
        Private branchIdField As String
        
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
        Public Property branchId() As String
            Get
                Return Me.branchIdField
            End Get
            Set
                Me.branchIdField = value
                ' Fired after branchIdField is updated; a handler that reads branchId gets the new
                ' text.
                Me.RaisePropertyChanged("branchId")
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
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The check and the invoke use the same local copy, so each setter call fires at most
            ' one round of handlers.
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class addStage2SPFResponseResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Last response wrapper in the namespace; it has the same one-element layout, so code that
        ''' reads claimInfoResponse from one response class works the same way here.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Assigning Nothing clears the payload and still raises PropertyChanged.
                Me.claimInfoResponseField = value
                ' Raised even when the deserializer is the caller, though normally nothing is
                ' subscribed by then.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements the INotifyPropertyChanged member, so binding frameworks can subscribe
        ''' through the interface without knowing this class.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Reading PropertyChangedEvent once gives a stable snapshot of the subscribers for
            ' this notification.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                ' A new PropertyChangedEventArgs is created on each call, carrying only the
                ' property name and not the old or new value.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

' Defines XML-serializable message types for a web service call layer. Request types pair an
' identifier or a claimData object with a userAuth object, and response types wrap a single result
' object. Each class stores values in private fields behind properties. Every setter assigns the
' field and then raises PropertyChanged through a shared protected helper, so bound views and
' listeners see each change. XmlElementAttribute Order values fix the sequence in which
' XmlSerializer writes and reads child elements. The two timeout-extension requests add a
' newTimeOut date, and a companion Specified flag decides whether that date is sent at all.
Option Strict On
Option Explicit On


Namespace ELPLWSServiceReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class getAttachmentsList
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for applicationId; it stays Nothing until set, and XmlSerializer leaves a
        ''' Nothing string out of the output instead of writing an empty element.
        ''' </summary>
        Private applicationIdField As String
        
        ''' <summary>
        ''' Credential object that goes out as the second child element, after applicationId; if it
        ''' is left as Nothing, the element is omitted from the request.
        ''' </summary>
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' Order 0 makes this the first child element. Once any member of a type uses Order,
        ''' XmlSerializer requires it on all element members, so a new property here needs its own
        ''' unique Order value or serializer construction fails.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                ' The field is assigned before the notification, so a handler that reads
                ' applicationId back inside its callback sees the new value.
                Me.applicationIdField = value
                ' This literal must match the property name exactly. Bindings compare it with the
                ' property they watch, so renaming the property without changing the string
                ' silently stops their updates.
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places userAuth after applicationId; a peer that enforces the sequence rejects
        ''' the elements in the opposite order.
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
        ''' Visual Basic backs this event with a hidden field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly rather than using RaiseEvent.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared notification path for every setter in this class. Protected access lets a derived
        ''' type raise the event for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Copying the delegate into a local first means a handler removed on another thread
            ' between the check and the call cannot leave a Nothing reference to invoke.
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' With no subscribers the delegate is Nothing, and the method returns without doing
            ' anything, so setting properties on an unobserved instance costs only the field
            ' write.
            If (Not (propertyChangedHandler) Is Nothing) Then
                ' Me is passed as the sender, so one handler attached to several message objects
                ' can tell which instance changed.
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class getAttachmentResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the unwrapped result; when the incoming XML lacks this element, the field stays
        ''' Nothing and callers must check for that before reading its members.
        ''' </summary>
        Private attachmentResponseField As attachmentResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property attachmentResponse() As attachmentResponse
            Get
                Return Me.attachmentResponseField
            End Get
            Set
                Me.attachmentResponseField = value
                ' The setter does not compare old and new values, so assigning the same object
                ' again still raises PropertyChanged.
                Me.RaisePropertyChanged("attachmentResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' Not binds more loosely than Is in Visual Basic, so this reads as Not (handler Is
            ' Nothing) and is true when at least one handler is attached.
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class getAttachment
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Any string, including Nothing or one that is not in GUID form, is accepted and sent
        ''' unchanged; no format check happens here.
        ''' </summary>
        Private attachmentGuidField As String
        
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' XmlTypeAttribute sets only the namespace, so the class name itself becomes the XML type
        ''' name, and this value is written as its first child.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property attachmentGuid() As String
            Get
                Return Me.attachmentGuidField
            End Get
            Set
                Me.attachmentGuidField = value
                ' Raised after the store, matching the order used by the other setters in this
                ' namespace.
                Me.RaisePropertyChanged("attachmentGuid")
            End Set
        End Property
        
        ''' <summary>
        ''' Same credential slot as in the other request types, placed second by Order 1.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class forceUnlockClaimResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Single result object for the unlock call; after deserialization it is Nothing if the
        ''' reply carried no such element.
        ''' </summary>
        Private responseField As response
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property response() As response
            Get
                ' Returns the stored reference itself, so changes made through it do not raise
                ' this object's PropertyChanged.
                Return Me.responseField
            End Get
            Set
                Me.responseField = value
                Me.RaisePropertyChanged("response")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class forceUnlockClaim
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same shape as getAttachmentsList; the two classes differ only in type name, and that
        ''' name is what separates them in the serialized XML.
        ''' </summary>
        Private applicationIdField As String
        
        Private userAuthField As userAuth
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                ' No trimming or validation; the value set is the value serialized.
                Me.applicationIdField = value
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class extendStage2SPFDecisionTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Wraps the claimInfoResponse returned by the decision-timeout extension call.
        ''' </summary>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class extendStage2SPFDecisionTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Claim identification data, serialized first; the object graph under it is written
        ''' recursively by XmlSerializer.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' As a Date, this field cannot be Nothing and defaults to midnight on 1 January of year 1.
        ''' That is why a separate Specified flag, not a null check, marks whether it is sent.
        ''' </summary>
        Private newTimeOutField As Date
        
        ''' <summary>
        ''' Flag XmlSerializer pairs with newTimeOut by the naming pattern memberName plus
        ''' Specified. While it is False the date element is left out, and on reading it is set True
        ''' when the element is present.
        ''' </summary>
        Private newTimeOutFieldSpecified As Boolean
        
        Private reasonForExtensionField As String
        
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
        ''' The Kind of the Date shapes the written text: a Utc value gets a Z suffix, a Local value
        ''' gets the machine's offset, and an Unspecified value gets neither.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property newTimeOut() As Date
            Get
                Return Me.newTimeOutField
            End Get
            Set
                Me.newTimeOutField = value
                ' Setting newTimeOut does not set newTimeOutSpecified; for example, assigning a
                ' date but leaving the flag False still sends a request with no newTimeOut
                ' element.
                Me.RaisePropertyChanged("newTimeOut")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; it only steers whether newTimeOut is
        ''' emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property newTimeOutSpecified() As Boolean
            Get
                Return Me.newTimeOutFieldSpecified
            End Get
            Set
                ' Callers sending a new timeout must set this True as well as assigning
                ' newTimeOut.
                Me.newTimeOutFieldSpecified = value
                Me.RaisePropertyChanged("newTimeOutSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 2 puts the reason after the date; if the date is omitted, the reason follows
        ''' claimData directly.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property reasonForExtension() As String
            Get
                Return Me.reasonForExtensionField
            End Get
            Set
                Me.reasonForExtensionField = value
                Me.RaisePropertyChanged("reasonForExtension")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 3 makes userAuth the last element, giving the sequence claimData, newTimeOut,
        ''' reasonForExtension, userAuth.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class extendStage2SPFCounterOfferTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the claim details returned by the counter-offer timeout extension.
        ''' </summary>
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class extendStage2SPFCounterOfferTimeout
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Structure matches extendStage2SPFDecisionTimeout field for field, so a change to one
        ''' request's fields usually has to be mirrored in the other to keep both in step with the
        ''' service.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Defaults to the minimum Date until assigned; it is sent only when newTimeOutSpecified is
        ''' True.
        ''' </summary>
        Private newTimeOutField As Date
        
        ''' <summary>
        ''' Starts False, so a freshly created request omits the date unless the caller opts in.
        ''' </summary>
        Private newTimeOutFieldSpecified As Boolean
        
        Private reasonForExtensionField As String
        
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
        ''' On deserialization XmlSerializer writes this property and sets the Specified flag
        ''' together when the element appears.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property newTimeOut() As Date
            Get
                Return Me.newTimeOutField
            End Get
            Set
                Me.newTimeOutField = value
                Me.RaisePropertyChanged("newTimeOut")
            End Set
        End Property
        
        ''' <summary>
        ''' Paired by name with newTimeOut; renaming either property breaks that pairing, and the
        ''' date would then be written regardless of the flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property newTimeOutSpecified() As Boolean
            Get
                Return Me.newTimeOutFieldSpecified
            End Get
            Set
                Me.newTimeOutFieldSpecified = value
                ' Changing the flag raises its own notification, separate from the one for the
                ' date.
                Me.RaisePropertyChanged("newTimeOutSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property reasonForExtension() As String
            Get
                Return Me.reasonForExtensionField
            End Get
            Set
                Me.reasonForExtensionField = value
                Me.RaisePropertyChanged("reasonForExtension")
            End Set
        End Property
        
        ''' <summary>
        ''' Last element by Order 3; the credential travels inside the request body, not in a
        ''' header.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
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
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class extendInterimPaymentDecisionTimeoutResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Result wrapper for the interim payment timeout extension, shaped like the other two
        ''' extension responses.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Listeners hear of the change only after the new object is stored, so they can
                ' read it from the property straight away.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same helper as the other classes; each class keeps its own copy because the event and
        ''' its backing field belong to the declaring type.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim propertyChangedHandler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChangedHandler) Is Nothing) Then
                propertyChangedHandler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

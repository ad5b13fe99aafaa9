' Defines the XML-serialized message shapes for several web service operations: setting an
' interim-payment flag, setting an additional-damages flag, sending a liability decision, and two
' compensator searches. Each operation has a request class and a matching "Response" class. Every
' class stores values in private fields behind public properties. Each property setter writes its
' field and then raises PropertyChanged with the property's own name, so bound UI or other
' listeners can react. XmlElement Order values fix the element sequence on the wire, and
' unqualified form means child elements carry no namespace prefix, while the type itself belongs
' to the namespace in XmlType.
Option Strict On
Option Explicit On


Namespace PIPWSServiceReference
    
    ''' <summary>
    ''' Reply to the interim-payment request; it carries only the claimInfoResponse payload, and its
    ''' shape is the same as setAdditionalDamagesExistenceResponse and
    ''' sendLiabilityDecisionResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class setInterimPaymentNeededResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the reply payload; it stays Nothing until the serializer or a caller assigns it,
        ''' and XmlSerializer omits a Nothing reference when writing.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads the
                ' property back sees the new value rather than the old one.
                Me.claimInfoResponseField = value
                ' Raised on every assignment, with no equality check, so assigning the same object
                ' twice still notifies listeners twice. The string must match the property name
                ' exactly or binding listeners will not refresh.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Satisfies INotifyPropertyChanged; subscribers receive the sender and the changed
        ''' property's name.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared notification helper used by every setter in this class. It is Protected, so
        ''' derived classes can notify for their own properties too.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' VB's RaiseEvent does nothing when no handler is attached, so setters can run during
            ' deserialization before anyone subscribes.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class setInterimPaymentNeeded
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Request body for the interim-payment operation. The three elements are written in Order
        ''' 0, 1, 2: claim data, the flag, then credentials.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A Boolean with no companion "Specified" member, so XmlSerializer always writes it. A new
        ''' instance sends False unless the caller sets True.
        ''' </summary>
        Private isInterimPaymentNeededField As Boolean
        
        ''' <summary>
        ''' Credentials element written last (Order 2). The same field and position appear in every
        ''' request class in this file.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                Me.claimDataField = value
                ' Notification name matches the property, as in every setter here, so a renamed
                ' property needs its string renamed too.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property isInterimPaymentNeeded() As Boolean
            Get
                Return Me.isInterimPaymentNeededField
            End Get
            Set
                ' Setting False is still written out and still raises the event; there is no
                ' "unset" state for this flag.
                Me.isInterimPaymentNeededField = value
                Me.RaisePropertyChanged("isInterimPaymentNeeded")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class setAdditionalDamagesExistenceResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reply to setAdditionalDamagesExistence. It has the same single-payload layout as the
        ''' other claimInfoResponse replies, so code that reads one reply can treat the others
        ''' alike.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class setAdditionalDamagesExistence
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Request body for the additional-damages operation; unlike the interim-payment request,
        ''' its Boolean element is optional on the wire.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Value of the optional element. It is written only when
        ''' additionalDamagesExistFieldSpecified is True.
        ''' </summary>
        Private additionalDamagesExistField As Boolean
        
        ''' <summary>
        ''' Companion flag that XmlSerializer reads by the "&lt;name&gt;Specified" convention.
        ''' Example: additionalDamagesExist = True with this left False writes no element at all;
        ''' setting both to True writes it as true. On reading, the serializer sets this to True
        ''' when the element is present.
        ''' </summary>
        Private additionalDamagesExistFieldSpecified As Boolean
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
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
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property additionalDamagesExist() As Boolean
            Get
                Return Me.additionalDamagesExistField
            End Get
            Set
                ' Assigning the value does not touch the Specified flag, so callers must set
                ' additionalDamagesExistSpecified themselves or the value is silently dropped from
                ' the request.
                Me.additionalDamagesExistField = value
                Me.RaisePropertyChanged("additionalDamagesExist")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property additionalDamagesExistSpecified() As Boolean
            Get
                Return Me.additionalDamagesExistFieldSpecified
            End Get
            Set
                Me.additionalDamagesExistFieldSpecified = value
                ' Raises its own notification, separate from the value's, so listeners can follow
                ' whether the element will be sent.
                Me.RaisePropertyChanged("additionalDamagesExistSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Order 2 here follows additionalDamagesExist at Order 1 even when that element is
                ' omitted, so the wire sequence stays claim data, optional flag, credentials.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class sendLiabilityDecisionResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reply to sendLiabilityDecision, holding the same claimInfoResponse type as the other two
        ''' set-operation replies.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Same write-then-notify order as the other replies, so listeners never observe a
                ' stale payload.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class sendLiabilityDecision
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Request body for sending a liability decision: claim data, a text payload, then
        ''' credentials.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Kept as a plain string, so XmlSerializer writes it as element text and escapes
        ''' characters such as &lt; and &amp; instead of nesting the content as child elements. A
        ''' Nothing value leaves the element out.
        ''' </summary>
        Private insurerResponseXmlField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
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
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insurerResponseXml() As String
            Get
                Return Me.insurerResponseXmlField
            End Get
            Set
                ' The string is stored as given; no parsing or validation of its XML content
                ' happens here.
                Me.insurerResponseXmlField = value
                Me.RaisePropertyChanged("insurerResponseXml")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndexResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the reply list. The property below is spelled with a capital I, and since no
        ''' ElementName is given, the element on the wire is InsurerIndexList rather than the type's
        ''' name.
        ''' </summary>
        Private insurerIndexListField As insurerIndexList
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property InsurerIndexList() As insurerIndexList
            Get
                Return Me.insurerIndexListField
            End Get
            Set
                Me.insurerIndexListField = value
                ' The notification string uses the capitalised property name, not the field or
                ' type name, which is what binding listeners look up.
                Me.RaisePropertyChanged("InsurerIndexList")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndex
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Request body for the insurer-index search. Its fields, order and types are the same as
        ''' searchCompensators, so the two requests differ on the wire only by their type and
        ''' element names.
        ''' </summary>
        Private compensatorTypeField As String
        
        ''' <summary>
        ''' Search text sent as a plain string element; Nothing omits it from the request.
        ''' </summary>
        Private organisationNameField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                ' Stored without checking against any list of allowed types; whatever string is
                ' assigned is sent.
                Me.compensatorTypeField = value
                Me.RaisePropertyChanged("compensatorType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
                Me.RaisePropertyChanged("organisationName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchCompensatorsResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Reply to searchCompensators, wrapping the organisationInfosListResponse payload; it
        ''' differs from the insurer-index reply, which returns an insurerIndexList.
        ''' </summary>
        Private organisationInfosListResponseField As organisationInfosListResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisationInfosListResponse() As organisationInfosListResponse
            Get
                Return Me.organisationInfosListResponseField
            End Get
            Set
                ' Write-then-notify, as elsewhere, so a handler reading the property gets the list
                ' just assigned.
                Me.organisationInfosListResponseField = value
                Me.RaisePropertyChanged("organisationInfosListResponse")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchCompensators
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' First element (Order 0) of the plain compensator search; the layout is the same as the
        ''' insurer-index search request.
        ''' </summary>
        Private compensatorTypeField As String
        
        ''' <summary>
        ''' Sent as Order 1, between the compensator type and the credentials.
        ''' </summary>
        Private organisationNameField As String
        
        ''' <summary>
        ''' Credentials element at Order 2, last in the sequence as in every request here.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                Me.compensatorTypeField = value
                Me.RaisePropertyChanged("compensatorType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
                Me.RaisePropertyChanged("organisationName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute([Form]:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Assigning a new credentials object replaces the reference only. Changes made
                ' later inside that object raise no event from this class.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event and helper rather than sharing a base class, so a
        ''' change to notification behaviour has to be repeated in every class in this file.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Passes Me as the sender, so a handler attached to several message objects can tell
            ' which one changed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace

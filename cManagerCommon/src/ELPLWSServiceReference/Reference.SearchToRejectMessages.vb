Namespace ELPLWSServiceReference
    
    ''' <summary>
    ''' Search filter for claims. Every member is optional on the wire: strings are left out when
    ''' Nothing, and the date and enum filters are left out unless their matching Specified flag is
    ''' True. Change notification comes from RaisePropertyChanged, which this class inherits through
    ''' baseDTO instead of declaring it, so the event plumbing is not repeated here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchClaimCriteria
        Inherits baseDTO
        
        ''' <summary>
        ''' The String filters (applicationId, branchPath, the two reference numbers and
        ''' phaseCacheId) have no Specified flag, because XmlSerializer already leaves out a Nothing
        ''' string. An empty string, by contrast, is written as an empty element.
        ''' </summary>
        Private applicationIdField As String
        
        Private branchPathField As String
        
        Private cMReferenceNumberField As String
        
        Private cRReferenceNumberField As String
        
        ''' <summary>
        ''' Enum-typed backing field. An enum cannot be Nothing, so its default first member would
        ''' always be sent unless claimTypeFieldSpecified is used to suppress the element.
        ''' </summary>
        Private claimTypeField As claimType
        
        ''' <summary>
        ''' Stays False until a caller or the deserializer sets it. While False, claimType is not
        ''' serialized, whatever value claimTypeField holds.
        ''' </summary>
        Private claimTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Date is a value type that starts at Date.MinValue. Without the paired flag, every unset
        ''' date filter would be sent as that minimum value and could narrow the search.
        ''' </summary>
        Private dispatchDateFromField As Date
        
        Private dispatchDateFromFieldSpecified As Boolean
        
        Private dispatchDateToField As Date
        
        Private dispatchDateToFieldSpecified As Boolean
        
        Private phaseCacheIdField As String
        
        Private sentDateFromField As Date
        
        Private sentDateFromFieldSpecified As Boolean
        
        Private sentDateToField As Date
        
        Private sentDateToFieldSpecified As Boolean
        
        ''' <summary>
        ''' Sorting selectors. sortFieldField and sortOrderField are sent independently, each gated
        ''' by its own Specified flag, so one can be sent without the other.
        ''' </summary>
        Private sortFieldField As sortField
        
        Private sortFieldFieldSpecified As Boolean
        
        Private sortOrderField As sortOrder
        
        Private sortOrderFieldSpecified As Boolean
        
        Private startDateFromField As Date
        
        Private startDateFromFieldSpecified As Boolean
        
        Private startDateToField As Date
        
        Private startDateToFieldSpecified As Boolean
        
        ''' <summary>
        ''' Order fixes this element as the first child in the serialized sequence. The numbers run
        ''' 0 to 13 across the element-mapped properties, and the Specified properties sit outside
        ''' that numbering. Once any member uses Order, XmlSerializer requires it on every
        ''' serialized member, so a new element needs its own number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId() As String
            Get
                ' Returns the stored reference as-is, so Nothing means the element was absent from
                ' a received message or was never set.
                Return Me.applicationIdField
            End Get
            Set
                ' The value is stored before the notification is raised, so a handler that reads
                ' the property back sees the new value.
                Me.applicationIdField = value
                ' Fires on every assignment, including one that repeats the current value, because
                ' the setter does not compare old and new values.
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property branchPath() As String
            Get
                Return Me.branchPathField
            End Get
            Set
                Me.branchPathField = value
                Me.RaisePropertyChanged("branchPath")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property CMReferenceNumber() As String
            Get
                Return Me.cMReferenceNumberField
            End Get
            Set
                Me.cMReferenceNumberField = value
                Me.RaisePropertyChanged("CMReferenceNumber")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property CRReferenceNumber() As String
            Get
                Return Me.cRReferenceNumberField
            End Get
            Set
                Me.cRReferenceNumberField = value
                Me.RaisePropertyChanged("CRReferenceNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' Unqualified form means this element, like its siblings, is written without the namespace
        ''' prefix; only the containing type carries the namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property claimType() As claimType
            Get
                Return Me.claimTypeField
            End Get
            Set
                ' Assigning claimType does not set claimTypeSpecified; the caller must set both,
                ' or the chosen value is silently dropped from the request.
                Me.claimTypeField = value
                Me.RaisePropertyChanged("claimType")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer finds it by the
        ''' "Specified" name suffix, uses it to decide whether to write claimType, and sets it to
        ''' True when a received message contains a claimType element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property claimTypeSpecified() As Boolean
            Get
                Return Me.claimTypeFieldSpecified
            End Get
            Set
                ' Toggling the flag raises its own notification, separate from the one for
                ' claimType, so a listener sees two events when both are assigned.
                Me.claimTypeFieldSpecified = value
                Me.RaisePropertyChanged("claimTypeSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Lower end of the dispatch-date filter. If dispatchDateFrom is given a date but
        ''' dispatchDateFromSpecified stays False, the request goes out with no dispatchDateFrom
        ''' element, the same as leaving the field unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property dispatchDateFrom() As Date
            Get
                Return Me.dispatchDateFromField
            End Get
            Set
                Me.dispatchDateFromField = value
                Me.RaisePropertyChanged("dispatchDateFrom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateFromSpecified() As Boolean
            Get
                Return Me.dispatchDateFromFieldSpecified
            End Get
            Set
                Me.dispatchDateFromFieldSpecified = value
                Me.RaisePropertyChanged("dispatchDateFromSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Upper end of the dispatch-date filter. The two ends are gated separately, so an
        ''' open-ended range is expressed by sending only one of them. Nothing here checks that the
        ''' lower end precedes the upper one.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property dispatchDateTo() As Date
            Get
                Return Me.dispatchDateToField
            End Get
            Set
                Me.dispatchDateToField = value
                Me.RaisePropertyChanged("dispatchDateTo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateToSpecified() As Boolean
            Get
                ' Reports True after deserialization only when the incoming XML actually contained
                ' dispatchDateTo.
                Return Me.dispatchDateToFieldSpecified
            End Get
            Set
                Me.dispatchDateToFieldSpecified = value
                Me.RaisePropertyChanged("dispatchDateToSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Sits at position 7 between the dispatch and sent date filters, so the element order on
        ''' the wire does not follow the order of the field declarations' types.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property phaseCacheId() As String
            Get
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
                Me.RaisePropertyChanged("phaseCacheId")
            End Set
        End Property
        
        ''' <summary>
        ''' Sent-date range, working the same way as the dispatch range: each end carries its own
        ''' flag and defaults to Date.MinValue while unset.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property sentDateFrom() As Date
            Get
                Return Me.sentDateFromField
            End Get
            Set
                Me.sentDateFromField = value
                Me.RaisePropertyChanged("sentDateFrom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sentDateFromSpecified() As Boolean
            Get
                Return Me.sentDateFromFieldSpecified
            End Get
            Set
                Me.sentDateFromFieldSpecified = value
                Me.RaisePropertyChanged("sentDateFromSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes the full Date value, time of day included, so a caller building a
        ''' whole-day bound has to set the time component itself.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property sentDateTo() As Date
            Get
                Return Me.sentDateToField
            End Get
            Set
                Me.sentDateToField = value
                Me.RaisePropertyChanged("sentDateTo")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sentDateToSpecified() As Boolean
            Get
                Return Me.sentDateToFieldSpecified
            End Get
            Set
                Me.sentDateToFieldSpecified = value
                Me.RaisePropertyChanged("sentDateToSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' The property shares its name with its enum type. Inside the class, the type name in the
        ''' As clause still resolves to the enum, so the declaration compiles.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property sortField() As sortField
            Get
                Return Me.sortFieldField
            End Get
            Set
                Me.sortFieldField = value
                Me.RaisePropertyChanged("sortField")
            End Set
        End Property
        
        ''' <summary>
        ''' Without this flag set to True, no sortField element is sent, and the service applies
        ''' whatever ordering it uses when none is given.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortFieldSpecified() As Boolean
            Get
                Return Me.sortFieldFieldSpecified
            End Get
            Set
                Me.sortFieldFieldSpecified = value
                Me.RaisePropertyChanged("sortFieldSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Sort direction, at element position 11, immediately after sortField.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property sortOrder() As sortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
                Me.RaisePropertyChanged("sortOrder")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sortOrderSpecified() As Boolean
            Get
                Return Me.sortOrderFieldSpecified
            End Get
            Set
                Me.sortOrderFieldSpecified = value
                Me.RaisePropertyChanged("sortOrderSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Start-date range, at positions 12 and 13. These are the last elements of the search
        ''' filter.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property startDateFrom() As Date
            Get
                Return Me.startDateFromField
            End Get
            Set
                Me.startDateFromField = value
                Me.RaisePropertyChanged("startDateFrom")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateFromSpecified() As Boolean
            Get
                Return Me.startDateFromFieldSpecified
            End Get
            Set
                Me.startDateFromFieldSpecified = value
                Me.RaisePropertyChanged("startDateFromSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property startDateTo() As Date
            Get
                Return Me.startDateToField
            End Get
            Set
                Me.startDateToField = value
                Me.RaisePropertyChanged("startDateTo")
            End Set
        End Property
        
        ''' <summary>
        ''' Final Specified flag of the class. Like the others, its value only affects serialization
        ''' and plays no part in the Order sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property startDateToSpecified() As Boolean
            Get
                Return Me.startDateToFieldSpecified
            End Get
            Set
                Me.startDateToFieldSpecified = value
                Me.RaisePropertyChanged("startDateToSpecified")
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Response message for returnToStartOfStage21. It carries a single claimInfoResponse element,
    ''' and it implements INotifyPropertyChanged directly rather than through baseDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class returnToStartOfStage21Response
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds Nothing until it is assigned or the deserializer finds a claimInfoResponse element
        ''' in the reply.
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
        
        ''' <summary>
        ''' VB gives this event a hidden backing delegate field named PropertyChangedEvent, which
        ''' RaisePropertyChanged reads directly.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Shared notification path for every setter in this class. It does nothing when no
        ''' listener is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The delegate is copied into a local before the test, so a listener that unsubscribes
            ' on another thread between the test and the call cannot leave a Nothing delegate to
            ' be invoked.
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            ' The backing delegate is Nothing whenever no handler has been added, which is the
            ' normal state during deserialization.
            If (Not (handler) Is Nothing) Then
                ' The name passed in must match the public property name exactly, since binding
                ' code matches on that string; each setter here passes its own property's name.
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for returnToStartOfStage21: the claim being acted on, followed by the
    ''' caller's credentials, in that element order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class returnToStartOfStage21
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Typed claim payload. Its contents are serialized by its own class, which this request
        ''' references and does not copy.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Credentials object, sent as the second child element after claimData.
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
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for resendRejectedClaim, with the same single-element claimInfoResponse
    ''' shape as the other claim responses here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class resendRejectedClaimResponse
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
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for resendRejectedClaim. It carries a typed claimData element and a separate
    ''' raw claimXML string, followed by userAuth.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class resendRejectedClaim
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private claimDataField As claimData
        
        ''' <summary>
        ''' A plain string, so XmlSerializer escapes any markup in it as element text rather than
        ''' embedding it as child elements; the receiver gets the XML back as a string.
        ''' </summary>
        Private claimXMLField As String
        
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
        ''' Placed at Order 1, between claimData and userAuth, so all three elements appear in that
        ''' fixed sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property claimXML() As String
            Get
                Return Me.claimXMLField
            End Get
            Set
                Me.claimXMLField = value
                Me.RaisePropertyChanged("claimXML")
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
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' Response message for removeNotification. It wraps a generic response element instead of
    ''' claimInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class removeNotificationResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Typed as response rather than claimInfoResponse, so code handling the claim operations
        ''' cannot read this reply the same way.
        ''' </summary>
        Private responseField As response
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property response() As response
            Get
                Return Me.responseField
            End Get
            Set
                Me.responseField = value
                Me.RaisePropertyChanged("response")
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
    
    ''' <summary>
    ''' Request message for removeNotification: the notification's identifier string, the
    ''' credentials and an optional Boolean flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class removeNotification
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Held as a String rather than a Guid, so whatever text is assigned is sent unchanged,
        ''' with no format check here.
        ''' </summary>
        Private notificationGuidField As String
        
        Private userAuthField As userAuth
        
        ''' <summary>
        ''' Boolean is a value type that defaults to False, so without the paired flag a caller
        ''' could not tell the service apart "not set" from "False".
        ''' </summary>
        Private a2ANotificationField As Boolean
        
        ''' <summary>
        ''' While this stays False, no A2ANotification element is written, even if
        ''' a2ANotificationField was set to True.
        ''' </summary>
        Private a2ANotificationFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property notificationGuid() As String
            Get
                Return Me.notificationGuidField
            End Get
            Set
                Me.notificationGuidField = value
                Me.RaisePropertyChanged("notificationGuid")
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
        
        ''' <summary>
        ''' Order 2 makes this the last child element, after notificationGuid and userAuth.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property A2ANotification() As Boolean
            Get
                Return Me.a2ANotificationField
            End Get
            Set
                Me.a2ANotificationField = value
                Me.RaisePropertyChanged("A2ANotification")
            End Set
        End Property
        
        ''' <summary>
        ''' Set this to True together with A2ANotification to send the flag. After deserialization
        ''' it shows whether the element was present in the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property A2ANotificationSpecified() As Boolean
            Get
                Return Me.a2ANotificationFieldSpecified
            End Get
            Set
                Me.a2ANotificationFieldSpecified = value
                Me.RaisePropertyChanged("A2ANotificationSpecified")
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
    
    ''' <summary>
    ''' Response message for rejectInterimSettlementPack, returning a claimInfoResponse in the same
    ''' way as the other claim operation replies.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class rejectInterimSettlementPackResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds Nothing until it is assigned or deserialized; callers should test it before
        ''' reading nested claim data.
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
        
        ''' <summary>
        ''' Same guarded raise as the other message classes: copy the delegate, test it for Nothing,
        ''' then invoke it with this instance as sender.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            Dim handler As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (handler) Is Nothing) Then
                handler(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
End Namespace

' Defines data classes that XmlSerializer maps to and from the elements of one web-service XML
' namespace, with each element's position fixed by the Order value on its property. Every property
' pairs a private backing field with a setter that stores the value and then raises
' PropertyChanged with the property's name, so any listener hears of every assignment. Types that
' carry lists or single results derive from response and share its code, message and trace
' elements. Plain data records derive from baseDTO, whose XmlInclude list lets the serializer
' write and read those subclasses wherever a baseDTO is declared. Optional value-type elements
' depend on a companion ...Specified flag that callers must set along with the value.
Namespace PIPWSServiceReference
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>
    Partial Public Class acceptClaim
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Backing field for claimData. While it is Nothing, XmlSerializer writes no claimData
        ''' element, and reading a document without that element leaves it Nothing.
        ''' </summary>
        Private claimDataField As claimData
        ''' <summary>
        ''' Plain string with no format check, so whatever the caller assigns is written verbatim as
        ''' the second child element.
        ''' </summary>
        Private insurerClaimReferenceNumberField As String
        ''' <summary>
        ''' Reference to a userAuth record (itself a baseDTO); Nothing omits the third element
        ''' entirely.
        ''' </summary>
        Private userAuthField As userAuth

        ''' <summary>
        ''' Declared here rather than inherited, because acceptClaim derives from no shared base.
        ''' Handlers run synchronously inside each setter, on the caller's thread.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Order 0 makes claimData the first child. Once any member carries Order, XmlSerializer
        ''' demands it on every serialized member of the class, so a new property here needs the
        ''' next free number, 3.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property claimData() As claimData
            Get
                Return Me.claimDataField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads
                ' claimData already sees the new object. There is no equality check, so assigning
                ' the same reference again still raises the event.
                Me.claimDataField = Value
                ' This literal must match the property name exactly. Renaming the property without
                ' changing the string leaves listeners watching a name that never fires.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property

        ''' <summary>
        ''' Unqualified form writes this child in no namespace rather than in the type's namespace.
        ''' The element name is therefore the bare property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property insurerClaimReferenceNumber() As String
            Get
                Return Me.insurerClaimReferenceNumberField
            End Get
            Set
                ' Same store-then-notify order as the other setters. An empty string is stored and
                ' written as an empty element, unlike Nothing, which omits it.
                Me.insurerClaimReferenceNumberField = Value
                Me.RaisePropertyChanged("insurerClaimReferenceNumber")
            End Set
        End Property

        ''' <summary>
        ''' Order 2 makes userAuth the last child. Moving it would change the element sequence on
        ''' the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = Value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property

        ''' <summary>
        ''' Protected, so only this class and any subclass raise the event. Each setter calls it
        ''' after storing its field.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached. Setters therefore work with no
            ' subscribers, which is the case while XmlSerializer fills a fresh instance.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>
    Partial Public Class claimData
        Inherits baseDTO

        ''' <summary>
        ''' Kept as a string rather than parsed into a Guid, so any text round-trips unchanged
        ''' through the activityEngineGuid element. A malformed value is not rejected here.
        ''' </summary>
        Private activityEngineGuidField As String

        ''' <summary>
        ''' Also a plain string. Nothing omits the applicationId element.
        ''' </summary>
        Private applicationIdField As String

        ''' <summary>
        ''' baseDTO contributes no serialized members, so these two elements, at Order 0 and 1, are
        ''' the whole content of a claimData.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>
        Public Property activityEngineGuid() As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = Value
                ' This is the inherited baseDTO method. Subscribers attach to baseDTO's
                ' PropertyChanged event, which serves all derived data records.
                Me.RaisePropertyChanged("activityEngineGuid")
            End Set
        End Property

        ''' <summary>
        ''' Order 1 places applicationId after activityEngineGuid; the two must keep distinct Order
        ''' values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = Value
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(userInfo))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(systemProcessVersion))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(insurerInfo))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(searchClaimCriteria))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(notification))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(hospital))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(claim))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfo))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(claimData))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(address))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationInfo))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(userAuth))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentInput))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment))>
    Partial Public Class baseDTO
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' One event per instance, shared by every subclass and raised by whichever derived setter
        ''' ran.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        ''' <summary>
        ''' Protected so that derived classes can notify. VB does not allow RaiseEvent on an event
        ''' inherited from a base class, so every subclass setter goes through this method instead.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is the derived instance, so a handler can tell which record changed as
            ' well as which property.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class unlockClaimResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the nested response. Nothing means the element is left out on write, and it stays
        ''' Nothing when the element is absent on read.
        ''' </summary>
        Private responseField As response
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Declared as response, whose XmlInclude list names its subclasses. A subclass instance
        ''' assigned here is written with an xsi:type attribute and read back as that subclass, not
        ''' as a bare response.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property response() As response
            Get
                Return Me.responseField
            End Get
            Set
                ' VB is case-insensitive, so lowercase value is the setter's implicit Value
                ' parameter.
                Me.responseField = value
                Me.RaisePropertyChanged("response")
            End Set
        End Property
        
        ''' <summary>
        ''' unlockClaimResponse does not inherit response, so it needs its own copy of this raiser
        ''' for its own event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
        
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(userInfosListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(systemProcessVersionResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(insurerIndexList)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationInfosListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(notificationsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(hospitalsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentsListResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfoResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(stringResponse))>  _
    Partial Public Class response
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for code. Its value reaches the XML only while codeFieldSpecified is True.
        ''' </summary>
        Private codeField As responseCode
        
        ''' <summary>
        ''' Paired flag for code. XmlSerializer writes the code element only when this is True, and
        ''' sets it True when the document it reads contains code. False after reading therefore
        ''' means the element was absent. For example, a caller who sets code but leaves this False
        ''' sends no code element at all.
        ''' </summary>
        Private codeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Nothing omits the message element. An empty string writes an empty one.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' Same treatment as message. Nothing means no trace element.
        ''' </summary>
        Private traceField As String
        
        ''' <summary>
        ''' code, message and trace take Order 0 to 2. Subclasses add their own elements, which
        ''' XmlSerializer writes after these inherited ones.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property code() As responseCode
            Get
                Return Me.codeField
            End Get
            Set
                ' Assigning code does not touch codeSpecified. Both setters must be called for the
                ' value to be written.
                Me.codeField = value
                Me.RaisePropertyChanged("code")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer finds it through the
        ''' naming pattern of the member name plus Specified, so renaming either property breaks the
        ''' pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codeSpecified() As Boolean
            Get
                ' Read this before trusting code after deserialization. When it is False, code
                ' holds only its default.
                Return Me.codeFieldSpecified
            End Get
            Set
                ' Raises its own notification, so a listener sees two events when a caller sets
                ' code and then codeSpecified.
                Me.codeFieldSpecified = value
                Me.RaisePropertyChanged("codeSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places message between code and trace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        ''' <summary>
        ''' Last base element at Order 2. A subclass element such as userInfosList follows it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property trace() As String
            Get
                Return Me.traceField
            End Get
            Set
                Me.traceField = value
                Me.RaisePropertyChanged("trace")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared after the properties, unlike in acceptClaim. Source order has no effect on XML
        ''' order, which comes only from the Order values.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Subclasses such as userInfosListResponse call this inherited method from their own
        ''' setters.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class userInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' An array rather than a list. XmlSerializer builds a new array on read, and only the
        ''' setter raises the event, so changing one item in place notifies nobody.
        ''' </summary>
        Private userInfosListField() As userInfo
        
        ''' <summary>
        ''' XmlElementAttribute on an array flattens it: each item becomes its own userInfosList
        ''' element directly after trace, with no wrapping element. IsNullable true writes a Nothing
        ''' item as an empty element marked xsi:nil, so array positions survive. For example, items
        ''' {a, Nothing, b} produce three userInfosList elements, the middle one nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("userInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property userInfosList() As userInfo()
            Get
                Return Me.userInfosListField
            End Get
            Set
                ' Only replacing the whole array notifies listeners, so callers that change items
                ' should assign a new array.
                Me.userInfosListField = value
                Me.RaisePropertyChanged("userInfosList")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class userInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Every string field here is optional. Nothing omits its element.
        ''' </summary>
        Private userBranchIdField As String
        
        ''' <summary>
        ''' Defaults to False. On its own this value does not reach the XML.
        ''' </summary>
        Private userEnabledField As Boolean
        
        ''' <summary>
        ''' Must be True for userEnabled to be written. After reading, True means the document had a
        ''' userEnabled element. For example, userEnabled False with this flag True writes an
        ''' explicit false, while the flag left False omits the element entirely.
        ''' </summary>
        Private userEnabledFieldSpecified As Boolean
        
        Private userIdField As String
        
        Private userNameField As String
        
        Private userOrganisationIdField As String
        
        Private userProfileField As String
        
        Private userSecondNameField As String
        
        Private userSurnameField As String
        
        ''' <summary>
        ''' Eight data elements run from Order 0 to 7. The Specified flag takes no Order because it
        ''' is ignored by the serializer.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property userBranchId() As String
            Get
                Return Me.userBranchIdField
            End Get
            Set
                Me.userBranchIdField = value
                Me.RaisePropertyChanged("userBranchId")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 keeps userEnabled between userBranchId and userId, and the value is written only
        ''' under the companion flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userEnabled() As Boolean
            Get
                Return Me.userEnabledField
            End Get
            Set
                ' Setting userEnabled leaves userEnabledSpecified unchanged. Callers must set
                ' both, or the value is silently left out.
                Me.userEnabledField = value
                Me.RaisePropertyChanged("userEnabled")
            End Set
        End Property
        
        ''' <summary>
        ''' Found by the serializer through its name, userEnabled plus Specified. The XmlIgnore
        ''' keeps it off the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property userEnabledSpecified() As Boolean
            Get
                Return Me.userEnabledFieldSpecified
            End Get
            Set
                Me.userEnabledFieldSpecified = value
                Me.RaisePropertyChanged("userEnabledSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' Plain string identifier with no validation. Whatever the caller assigns is written as
        ''' is.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userId() As String
            Get
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
                Me.RaisePropertyChanged("userId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
                Me.RaisePropertyChanged("userName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property userOrganisationId() As String
            Get
                Return Me.userOrganisationIdField
            End Get
            Set
                Me.userOrganisationIdField = value
                Me.RaisePropertyChanged("userOrganisationId")
            End Set
        End Property
        
        ''' <summary>
        ''' Free text, with no enumeration restricting which profile values are accepted here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property userProfile() As String
            Get
                Return Me.userProfileField
            End Get
            Set
                Me.userProfileField = value
                Me.RaisePropertyChanged("userProfile")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property userSecondName() As String
            Get
                Return Me.userSecondNameField
            End Get
            Set
                Me.userSecondNameField = value
                Me.RaisePropertyChanged("userSecondName")
            End Set
        End Property
        
        ''' <summary>
        ''' Order 7 is the last userInfo element. A new field would take Order 8.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property userSurname() As String
            Get
                Return Me.userSurnameField
            End Get
            Set
                Me.userSurnameField = value
                Me.RaisePropertyChanged("userSurname")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class systemProcessVersionResponse
        Inherits response
        
        ''' <summary>
        ''' A single record rather than an array. The response carries at most one
        ''' systemProcessVersion element, after code, message and trace.
        ''' </summary>
        Private systemProcessVersionField As systemProcessVersion
        
        ''' <summary>
        ''' Not nullable, so Nothing omits the element, and the property stays Nothing when the
        ''' element is absent on read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property systemProcessVersion() As systemProcessVersion
            Get
                Return Me.systemProcessVersionField
            End Get
            Set
                Me.systemProcessVersionField = value
                Me.RaisePropertyChanged("systemProcessVersion")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class systemProcessVersion
        Inherits baseDTO
        
        ''' <summary>
        ''' Plain string name. Nothing omits the element.
        ''' </summary>
        Private processNameField As String
        
        ''' <summary>
        ''' An Integer with no Specified companion, so it is always written, 0 included. After
        ''' reading, 0 cannot be told apart from a missing element.
        ''' </summary>
        Private versionMajorField As Integer
        
        ''' <summary>
        ''' Same rule as versionMajor. A value such as 2.0 arrives as versionMajor 2 and
        ''' versionMinor 0, with nothing marking whether the minor element was present.
        ''' </summary>
        Private versionMinorField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property processName() As String
            Get
                Return Me.processNameField
            End Get
            Set
                Me.processNameField = value
                Me.RaisePropertyChanged("processName")
            End Set
        End Property
        
        ''' <summary>
        ''' Every assignment, including 0, raises the event, because there is no change check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property versionMajor() As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set
                Me.versionMajorField = value
                Me.RaisePropertyChanged("versionMajor")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property versionMinor() As Integer
            Get
                Return Me.versionMinorField
            End Get
            Set
                Me.versionMinorField = value
                Me.RaisePropertyChanged("versionMinor")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class insurerIndexList
        Inherits response
        
        ''' <summary>
        ''' Flattened array as in userInfosListResponse. Each insurerInfo is its own element after
        ''' the inherited response elements.
        ''' </summary>
        Private insurerInfoListField() As insurerInfo
        
        ''' <summary>
        ''' The explicit name "insurerInfoList" is what appears on every item. Renaming the property
        ''' leaves the XML unchanged, but changing this string changes the wire format.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("insurerInfoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property insurerInfoList() As insurerInfo()
            Get
                Return Me.insurerInfoListField
            End Get
            Set
                Me.insurerInfoListField = value
                Me.RaisePropertyChanged("insurerInfoList")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class insurerInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' All five insurerInfo members are strings, so no Specified flags are needed. Nothing
        ''' simply omits an element.
        ''' </summary>
        Private contactNameField As String
        
        Private insurerNameField As String
        
        Private rapidInsurerIdField As String
        
        Private rapidInsurerNameField As String
        
        Private rapidInsurerPathField As String
        
        ''' <summary>
        ''' Order 0 to 4 follows the field declarations. Each element is unqualified like the rest
        ''' of the namespace's children.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property contactName() As String
            Get
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
                Me.RaisePropertyChanged("contactName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insurerName() As String
            Get
                Return Me.insurerNameField
            End Get
            Set
                Me.insurerNameField = value
                Me.RaisePropertyChanged("insurerName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property rapidInsurerId() As String
            Get
                Return Me.rapidInsurerIdField
            End Get
            Set
                Me.rapidInsurerIdField = value
                Me.RaisePropertyChanged("rapidInsurerId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property rapidInsurerName() As String
            Get
                Return Me.rapidInsurerNameField
            End Get
            Set
                Me.rapidInsurerNameField = value
                Me.RaisePropertyChanged("rapidInsurerName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property rapidInsurerPath() As String
            Get
                Return Me.rapidInsurerPathField
            End Get
            Set
                Me.rapidInsurerPathField = value
                Me.RaisePropertyChanged("rapidInsurerPath")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class organisationInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' Items are declared as organisationInfo, but because of its XmlInclude an item may be an
        ''' organisation carrying an address.
        ''' </summary>
        Private organisationInfosListField() As organisationInfo
        
        ''' <summary>
        ''' Flattened and nillable. A Nothing item becomes an xsi:nil organisationInfosList element
        ''' rather than being dropped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("organisationInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property organisationInfosList() As organisationInfo()
            Get
                Return Me.organisationInfosListField
            End Get
            Set
                Me.organisationInfosListField = value
                Me.RaisePropertyChanged("organisationInfosList")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation))>  _
    Partial Public Class organisationInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' organisationInfo is both a record in its own right and the base of organisation. Its
        ''' XmlInclude lets an item be written and read as an organisation, marked by xsi:type.
        ''' </summary>
        Private organisationIdField As String
        
        Private organisationNameField As String
        
        Private organisationPathField As String
        
        ''' <summary>
        ''' Order 0 to 2 cover organisationId, organisationName and organisationPath. A subclass's
        ''' elements follow them.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisationId() As String
            Get
                Return Me.organisationIdField
            End Get
            Set
                Me.organisationIdField = value
                Me.RaisePropertyChanged("organisationId")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property organisationName() As String
            Get
                Return Me.organisationNameField
            End Get
            Set
                Me.organisationNameField = value
                Me.RaisePropertyChanged("organisationName")
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as text; nothing here splits or checks the path format.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property organisationPath() As String
            Get
                Return Me.organisationPathField
            End Get
            Set
                Me.organisationPathField = value
                Me.RaisePropertyChanged("organisationPath")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class organisation
        Inherits organisationInfo
        
        ''' <summary>
        ''' Adds one address element after the three inherited organisationInfo elements.
        ''' </summary>
        Private addressField As address
        
        ''' <summary>
        ''' Order counts again from 0 within this class. The inherited elements are still written
        ''' first.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property address() As address
            Get
                Return Me.addressField
            End Get
            Set
                ' The raiser is inherited through organisationInfo from baseDTO, so one
                ' PropertyChanged event covers address and the inherited fields alike.
                Me.addressField = value
                Me.RaisePropertyChanged("address")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class address
        Inherits baseDTO
        
        ''' <summary>
        ''' Ten optional string fields. Nothing omits an element, and no field is checked or
        ''' normalised.
        ''' </summary>
        Private addressTypeField As String
        
        Private cityField As String
        
        Private countryField As String
        
        Private countyField As String
        
        Private districtField As String
        
        Private houseNameField As String
        
        Private houseNumberField As String
        
        Private postCodeField As String
        
        Private street1Field As String
        
        Private street2Field As String
        
        ''' <summary>
        ''' addressType is free text here. No enumeration restricts its values.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property addressType() As String
            Get
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
                Me.RaisePropertyChanged("addressType")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                Me.cityField = value
                Me.RaisePropertyChanged("city")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property country() As String
            Get
                Return Me.countryField
            End Get
            Set
                Me.countryField = value
                Me.RaisePropertyChanged("country")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property county() As String
            Get
                Return Me.countyField
            End Get
            Set
                Me.countyField = value
                Me.RaisePropertyChanged("county")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property district() As String
            Get
                Return Me.districtField
            End Get
            Set
                Me.districtField = value
                Me.RaisePropertyChanged("district")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property houseName() As String
            Get
                Return Me.houseNameField
            End Get
            Set
                Me.houseNameField = value
                Me.RaisePropertyChanged("houseName")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property houseNumber() As String
            Get
                Return Me.houseNumberField
            End Get
            Set
                Me.houseNumberField = value
                Me.RaisePropertyChanged("houseNumber")
            End Set
        End Property
        
        ''' <summary>
        ''' The postcode is kept as typed. No format or case rule is applied before it is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property postCode() As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
                Me.RaisePropertyChanged("postCode")
            End Set
        End Property
        
        ''' <summary>
        ''' street1 and street2 are separate elements at Order 8 and 9, not one multi-line value.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property street1() As String
            Get
                Return Me.street1Field
            End Get
            Set
                Me.street1Field = value
                Me.RaisePropertyChanged("street1")
            End Set
        End Property
        
        ''' <summary>
        ''' Last address element at Order 9. A new field would take Order 10.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property street2() As String
            Get
                Return Me.street2Field
            End Get
            Set
                Me.street2Field = value
                Me.RaisePropertyChanged("street2")
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Partial Public Class notificationsListResponse
        Inherits response
        
        ''' <summary>
        ''' Array of notification records, replaced only as a whole through the setter.
        ''' </summary>
        Private notificationsListField() As notification
        
        ''' <summary>
        ''' Flattened like the other list responses. Every item is a notificationsList element after
        ''' code, message and trace, and a Nothing item is written as xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("notificationsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property notificationsList() As notification()
            Get
                Return Me.notificationsListField
            End Get
            Set
                Me.notificationsListField = value
                ' The inherited response raiser sends the change to listeners on this instance.
                Me.RaisePropertyChanged("notificationsList")
            End Set
        End Property
    End Class
  
End Namespace

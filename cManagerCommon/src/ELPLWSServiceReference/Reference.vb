' Defines the XML data contracts exchanged with a SOAP web service about claims, users, insurers,
' organisations, addresses and notifications, shaped so XmlSerializer can write and read them.
' Request bodies such as acceptClaim bundle a claimData with other items, and replies derive from
' response, which carries a status code, message and trace. Each response subclass adds one
' payload, usually an array of baseDTO-derived items. Every property setter stores its field and
' then raises PropertyChanged, so instances can back data-bound views. The element order, the
' unqualified element form and the XmlInclude lists on baseDTO and response fix the wire shape, so
' editing any of them changes what the service receives or accepts.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSServiceReference
    
    ''' <summary>
    ''' Request body with three child elements written in the fixed order claimData,
    ''' insurerClaimReferenceNumber, userAuth. It implements INotifyPropertyChanged itself instead
    ''' of inheriting baseDTO, so it is not one of the types baseDTO's XmlInclude list covers and
    ''' cannot be placed in a member typed baseDTO.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class acceptClaim
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nothing here means the claimData element is left out of the written XML entirely,
        ''' because the element is not marked nullable; on reading, a missing element leaves this
        ''' Nothing.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Nothing omits the element, while an empty string is written as an empty element, so the
        ''' two reach the service differently.
        ''' </summary>
        Private insurerClaimReferenceNumberField As String
        
        ''' <summary>
        ''' Serialized last because of Order 2; its element appears after
        ''' insurerClaimReferenceNumber whatever order the properties are set in.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimData() As claimData
            Get
                ' Returns the stored reference, so a caller that edits the returned claimData
                ' changes this request without any PropertyChanged being raised here.
                Return Me.claimDataField
            End Get
            Set
                ' The field is written before the event is raised, so a handler that reads the
                ' property inside the event already sees the new value.
                Me.claimDataField = value
                ' Raised on every assignment, even when the same reference is assigned again;
                ' there is no equality check.
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insurerClaimReferenceNumber() As String
            Get
                Return Me.insurerClaimReferenceNumberField
            End Get
            Set
                ' XmlSerializer also fills this through the setter while reading, so the event
                ' fires during deserialization, before any caller could have attached a handler.
                Me.insurerClaimReferenceNumberField = value
                ' The name is a literal string, so renaming the property without updating it
                ' leaves listeners watching a name that never arrives.
                Me.RaisePropertyChanged("insurerClaimReferenceNumber")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Same store-then-notify sequence as the other setters of this class.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        ''' <summary>
        ''' In VB, RaiseEvent on an event with no subscribers does nothing, so the raising method
        ''' needs no null check.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so only this class and classes deriving from it can raise the event; outside
        ''' code can only subscribe.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender is this instance and the argument carries just the property name, not the
            ' old or new value.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class claimData
        Inherits baseDTO
        
        ''' <summary>
        ''' Derives from baseDTO, which declares no elements of its own, so activityEngineGuid is
        ''' the first child element written; Order here counts only within this class.
        ''' </summary>
        Private activityEngineGuidField As String
        
        ''' <summary>
        ''' Both fields are plain strings with no format check; whatever is assigned is written
        ''' unchanged.
        ''' </summary>
        Private applicationIdField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property activityEngineGuid() As String
            Get
                ' Returns the stored string as is; an unset value reads back as Nothing, not an
                ' empty string.
                Return Me.activityEngineGuidField
            End Get
            Set
                ' Assignment is unconditional; validation, if any, has to happen in callers.
                Me.activityEngineGuidField = value
                ' Calls the inherited protected raiser, so subscribers attach to baseDTO's
                ' PropertyChanged event.
                Me.RaisePropertyChanged("activityEngineGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                ' Nothing here makes XmlSerializer skip the applicationId element when writing.
                Me.applicationIdField = value
                ' Notification follows the store, same as every other setter in this file.
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(userInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(systemProcessVersion)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(insurerInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(searchClaimCriteria)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(notification)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(hospital)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claim)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(claimData)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(address)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisationInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(userAuth)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachmentInput)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment))>  _
    Public Class baseDTO
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Shared base for the data items. Its XmlInclude list tells XmlSerializer which subclasses
        ''' may appear where a baseDTO is declared, so they can be written and read back with an
        ''' xsi:type marker; a new subclass that must travel in such a slot has to be added to that
        ''' list. It holds no data itself, only the change event and its raiser.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' The single raiser used by all subclasses' setters; they have no event of their own.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Creates a fresh PropertyChangedEventArgs on every call rather than reusing
            ' instances.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class unlockClaimResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The only payload is typed as the base response, but response's XmlInclude list lets this
        ''' element hold any listed subclass, marked with xsi:type in the XML.
        ''' </summary>
        Private responseField As response
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property response() As response
            Get
                ' Callers that expect a specific reply type have to test or cast the returned
                ' object, since the declared type is the base class.
                Return Me.responseField
            End Get
            Set
                ' The stored reference is kept as given; later edits to that response object are
                ' not reported through this class's event.
                Me.responseField = value
                ' Only replacing the whole response raises here; changes to its own properties
                ' raise on the response object instead.
                Me.RaisePropertyChanged("response")
            End Set
        End Property
        
        ''' <summary>
        ''' Declared separately from response's event, so subscribers to this wrapper do not hear
        ''' changes made inside the wrapped response.
        ''' </summary>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/"),  _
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
    Public Class response
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Status code element written first. Because responseCode is a value type, it cannot be
        ''' Nothing, so codeFieldSpecified decides whether the element is present at all.
        ''' </summary>
        Private codeField As responseCode
        
        ''' <summary>
        ''' XmlSerializer pairs this flag with code by the name codeSpecified. Example: setting code
        ''' but leaving the flag False writes no code element; reading a reply that has a code
        ''' element sets the flag True, and a reply without one leaves it False with code at its
        ''' default.
        ''' </summary>
        Private codeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Free-text message written second; Nothing omits the element.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' Written third; holds whatever text the service sends, and Nothing omits it.
        ''' </summary>
        Private traceField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property code() As responseCode
            Get
                ' Returns the default value when the element was absent, so check codeSpecified
                ' before trusting the result.
                Return Me.codeField
            End Get
            Set
                ' Setting code does not set codeSpecified; both must be set for the code to be
                ' written.
                Me.codeField = value
                Me.RaisePropertyChanged("code")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codeSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag out of the XML itself; it only steers whether code is
                ' written and records whether code was read.
                Return Me.codeFieldSpecified
            End Get
            Set
                ' Setting this False after code was read makes a later write omit code, although
                ' the code value stays stored.
                Me.codeFieldSpecified = value
                ' Raised under its own name, separate from changes to code.
                Me.RaisePropertyChanged("codeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property message() As String
            Get
                ' Returns Nothing when the reply had no message element.
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property trace() As String
            Get
                ' Returns Nothing when the reply had no trace element.
                Return Me.traceField
            End Get
            Set
                Me.traceField = value
                Me.RaisePropertyChanged("trace")
            End Set
        End Property
        
        ''' <summary>
        ''' Subclasses raise this same event through the protected method below, since they declare
        ''' no event of their own.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Used by every subclass, so all reply types notify through a single event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class userInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' The array is not wrapped in a container element: each item is written as a sibling
        ''' userInfosList element after the inherited code, message and trace. Example: two items
        ''' give two userInfosList elements; Nothing or an empty array gives none, and reading a
        ''' reply with none leaves the property Nothing, not an empty array. IsNullable lets a
        ''' Nothing entry travel as an element marked xsi:nil.
        ''' </summary>
        Private userInfosListField() As userInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("userInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property userInfosList() As userInfo()
            Get
                ' Returns the array itself, so replacing an entry through it changes this response
                ' without raising PropertyChanged.
                Return Me.userInfosListField
            End Get
            Set
                ' Only assigning a whole new array raises the event; edits inside the current
                ' array do not.
                Me.userInfosListField = value
                Me.RaisePropertyChanged("userInfosList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class userInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Seven of the eight fields are strings that are omitted when Nothing; only userEnabled is
        ''' a value type and so needs a separate presence flag.
        ''' </summary>
        Private userBranchIdField As String
        
        ''' <summary>
        ''' A plain Boolean defaults to False, so on its own it cannot tell an explicit False from a
        ''' missing element.
        ''' </summary>
        Private userEnabledField As Boolean
        
        ''' <summary>
        ''' Example: userEnabled True with this flag False writes nothing for userEnabled; reading a
        ''' userEnabled element sets this True, and its absence leaves it False.
        ''' </summary>
        Private userEnabledFieldSpecified As Boolean
        
        ''' <summary>
        ''' Written third, after userBranchId and the optional userEnabled, as the Order values fix.
        ''' </summary>
        Private userIdField As String
        
        Private userNameField As String
        
        Private userOrganisationIdField As String
        
        Private userProfileField As String
        
        Private userSecondNameField As String
        
        Private userSurnameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property userBranchId() As String
            Get
                ' First element in the item, since baseDTO contributes none.
                Return Me.userBranchIdField
            End Get
            Set
                Me.userBranchIdField = value
                Me.RaisePropertyChanged("userBranchId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userEnabled() As Boolean
            Get
                ' Returns False both when the service sent False and when it sent nothing;
                ' userEnabledSpecified tells the two apart.
                Return Me.userEnabledField
            End Get
            Set
                ' Does not touch userEnabledSpecified, so a caller that wants this value written
                ' must set both.
                Me.userEnabledField = value
                Me.RaisePropertyChanged("userEnabled")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property userEnabledSpecified() As Boolean
            Get
                ' XmlIgnore keeps this out of the XML; it only reflects and controls whether
                ' userEnabled is present.
                Return Me.userEnabledFieldSpecified
            End Get
            Set
                ' Raising its own name lets a bound view react separately to the presence flag and
                ' the value.
                Me.userEnabledFieldSpecified = value
                Me.RaisePropertyChanged("userEnabledSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property userId() As String
            Get
                ' Returns Nothing when the element was absent in the XML that was read.
                Return Me.userIdField
            End Get
            Set
                Me.userIdField = value
                Me.RaisePropertyChanged("userId")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property userProfile() As String
            Get
                ' Returns whatever string was sent; no set of allowed values is checked here.
                Return Me.userProfileField
            End Get
            Set
                Me.userProfileField = value
                Me.RaisePropertyChanged("userProfile")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class systemProcessVersionResponse
        Inherits response
        
        ''' <summary>
        ''' Single object payload rather than a list; it follows the inherited code, message and
        ''' trace elements.
        ''' </summary>
        Private systemProcessVersionField As systemProcessVersion
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property systemProcessVersion() As systemProcessVersion
            Get
                ' Returns Nothing when the reply carried no systemProcessVersion element.
                Return Me.systemProcessVersionField
            End Get
            Set
                Me.systemProcessVersionField = value
                Me.RaisePropertyChanged("systemProcessVersion")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class systemProcessVersion
        Inherits baseDTO
        
        ''' <summary>
        ''' processName is a string omitted when Nothing; the two version numbers are Integers with
        ''' no presence flags.
        ''' </summary>
        Private processNameField As String
        
        ''' <summary>
        ''' With no Specified flag, this is always written, even when unset. Example: a new object
        ''' writes versionMajor 0 and versionMinor 0; reading XML without these elements also leaves
        ''' 0.
        ''' </summary>
        Private versionMajorField As Integer
        
        ''' <summary>
        ''' Same rule as versionMajor, so 0 cannot be told apart from a missing element.
        ''' </summary>
        Private versionMinorField As Integer
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property versionMajor() As Integer
            Get
                ' Returns 0 when the reply omitted the element.
                Return Me.versionMajorField
            End Get
            Set
                ' Any Integer is stored; no range check is done here.
                Me.versionMajorField = value
                Me.RaisePropertyChanged("versionMajor")
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class insurerIndexList
        Inherits response
        
        ''' <summary>
        ''' Derives from response even though its name lacks the Response suffix, so it still
        ''' carries code, message and trace ahead of its list.
        ''' </summary>
        Private insurerInfoListField() As insurerInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("insurerInfoList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property insurerInfoList() As insurerInfo()
            Get
                ' Returns the received array, or Nothing when the reply listed no items.
                Return Me.insurerInfoListField
            End Get
            Set
                ' Assigning Nothing makes a later write emit no insurerInfoList elements.
                Me.insurerInfoListField = value
                Me.RaisePropertyChanged("insurerInfoList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class insurerInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Five string fields written in declared order, each omitted when Nothing.
        ''' </summary>
        Private contactNameField As String
        
        Private insurerNameField As String
        
        Private rapidInsurerIdField As String
        
        Private rapidInsurerNameField As String
        
        Private rapidInsurerPathField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property contactName() As String
            Get
                ' First element of each item, since baseDTO contributes no elements.
                Return Me.contactNameField
            End Get
            Set
                Me.contactNameField = value
                Me.RaisePropertyChanged("contactName")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class organisationInfosListResponse
        Inherits response
        
        ''' <summary>
        ''' Items are declared as organisationInfo, but organisationInfo lists organisation in its
        ''' XmlInclude, so an entry may be a full organisation tagged with xsi:type and will be read
        ''' back as that subclass.
        ''' </summary>
        Private organisationInfosListField() As organisationInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("organisationInfosList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property organisationInfosList() As organisationInfo()
            Get
                ' Entries may be organisationInfo or organisation objects; test the type before
                ' reading address.
                Return Me.organisationInfosListField
            End Get
            Set
                ' Replacing the array raises the event; editing entries in place does not.
                Me.organisationInfosListField = value
                Me.RaisePropertyChanged("organisationInfosList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(organisation))>  _
    Public Class organisationInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' Base for organisation as well as a standalone item; its XmlInclude of organisation lets
        ''' a member declared as organisationInfo carry the richer type.
        ''' </summary>
        Private organisationIdField As String
        
        Private organisationNameField As String
        
        Private organisationPathField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisationId() As String
            Get
                ' Returns Nothing when the element was absent.
                Return Me.organisationIdField
            End Get
            Set
                Me.organisationIdField = value
                Me.RaisePropertyChanged("organisationId")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class organisation
        Inherits organisationInfo
        
        ''' <summary>
        ''' Inherited members are written first, so the order on the wire is organisationId,
        ''' organisationName, organisationPath, then address, even though address has Order 0 within
        ''' this class.
        ''' </summary>
        Private addressField As address
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property address() As address
            Get
                ' Returns the stored address reference; edits through it are not reported by this
                ' object.
                Return Me.addressField
            End Get
            Set
                ' Nothing here omits the address element on writing.
                Me.addressField = value
                ' Uses the raiser inherited through organisationInfo from baseDTO.
                Me.RaisePropertyChanged("address")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class address
        Inherits baseDTO
        
        ''' <summary>
        ''' Ten string fields written in declared order from addressType to street2; each is omitted
        ''' when Nothing and written as an empty element when empty.
        ''' </summary>
        Private addressTypeField As String
        
        Private cityField As String
        
        Private countryField As String
        
        Private countyField As String
        
        Private districtField As String
        
        Private houseNameField As String
        
        Private houseNumberField As String
        
        ''' <summary>
        ''' Written eighth, after houseNumber and before the two street lines.
        ''' </summary>
        Private postCodeField As String
        
        Private street1Field As String
        
        Private street2Field As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property addressType() As String
            Get
                ' Returns the string as received; no allowed set of values is checked here.
                Return Me.addressTypeField
            End Get
            Set
                Me.addressTypeField = value
                Me.RaisePropertyChanged("addressType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property city() As String
            Get
                Return Me.cityField
            End Get
            Set
                ' Stores any string, including an empty one, which is then written as an empty
                ' city element.
                Me.cityField = value
                Me.RaisePropertyChanged("city")
            End Set
        End Property
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property street1() As String
            Get
                ' street1 and street2 are separate elements written in that order; nothing here
                ' joins them.
                Return Me.street1Field
            End Get
            Set
                Me.street1Field = value
                Me.RaisePropertyChanged("street1")
            End Set
        End Property
        
        '''<remarks/>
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
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class notificationsListResponse
        Inherits response
        
        ''' <summary>
        ''' Same unwrapped-array shape as the other list responses: one notificationsList element
        ''' per entry after code, message and trace, with Nothing entries written as xsi:nil.
        ''' </summary>
        Private notificationsListField() As notification
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("notificationsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property notificationsList() As notification()
            Get
                ' Returns Nothing, not an empty array, when the reply held no notificationsList
                ' elements.
                Return Me.notificationsListField
            End Get
            Set
                ' Only assigning a whole array raises the change event; changes inside the current
                ' array do not.
                Me.notificationsListField = value
                Me.RaisePropertyChanged("notificationsList")
            End Set
        End Property
    End Class
    
End Namespace

' Holds the XML message classes exchanged with the PIP web service. Request wrappers pair a
' payload (search criteria, claim data, claim XML) with a userAuth element. Response wrappers each
' carry one result object, and searchClaimCriteria is the search filter. XmlSerializer maps each
' public property to a child element in the service namespace and writes those elements in the
' sequence fixed by each Order value. Every property setter stores the value and then raises
' PropertyChanged with the property's own name, and optional value-type fields are sent only when
' their paired Specified flag is True.
Namespace PIPWSServiceReference

    ''' <summary>
    ''' The XmlType namespace places the type in the service's schema namespace. The Unqualified
    ''' form on each element below means child elements are written without that namespace, so
    ''' changing either setting alters the XML exchanged with the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchClaimsResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the deserialized claims list. It stays Nothing when the incoming XML has no
        ''' claimInfosListResponse element, because XmlSerializer leaves unmatched properties at
        ''' their default.
        ''' </summary>
        Private claimInfosListResponseField As claimsListResponse

        ''' <summary>
        ''' Order 0 is required because XmlSerializer rejects a type where some serialized members
        ''' carry Order and others do not. Any property added to this class therefore needs an Order
        ''' as well.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfosListResponse() As claimsListResponse
            Get
                Return Me.claimInfosListResponseField
            End Get
            Set
                Me.claimInfosListResponseField = value
                ' The event fires on every assignment, including during deserialization and when
                ' the new value equals the old one, since the setter makes no comparison.
                Me.RaisePropertyChanged("claimInfosListResponse")
            End Set
        End Property

        ''' <summary>
        ''' Each wrapper declares its own event to satisfy INotifyPropertyChanged. The setters work
        ''' the same whether or not a handler is attached.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is subscribed. Setting properties before
            ' anyone listens therefore needs no null check.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchClaims
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Written first in the request (Order 0), ahead of the credentials element.
        ''' </summary>
        Private searchClaimCriteriaField As searchClaimCriteria

        ''' <summary>
        ''' Credentials sent alongside the criteria. The same userAuth type appears as the last
        ''' element of each request wrapper in this file.
        ''' </summary>
        Private userAuthField As userAuth

        ''' <summary>
        ''' The element name comes from the property name because no ElementName is given. Renaming
        ''' this property would rename the element on the wire.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property searchClaimCriteria() As searchClaimCriteria
            Get
                Return Me.searchClaimCriteriaField
            End Get
            Set
                Me.searchClaimCriteriaField = value
                Me.RaisePropertyChanged("searchClaimCriteria")
            End Set
        End Property

        ''' <summary>
        ''' Order 1 makes userAuth follow searchClaimCriteria in the serialized request, whatever
        ''' order the properties are assigned in code.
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Search filter with thirteen serialized elements, Order 0 through 12: five strings, three
    ''' date ranges (dispatch, sent, start), and a sort column and direction. It inherits from
    ''' baseDTO instead of Object and declares no PropertyChanged event of its own.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class searchClaimCriteria
        Inherits baseDTO

        ''' <summary>
        ''' String filters are reference types, so XmlSerializer leaves out their element while they
        ''' are Nothing. They need no Specified flag.
        ''' </summary>
        Private applicationIdField As String

        Private branchPathField As String

        Private cMReferenceNumberField As String

        Private cRReferenceNumberField As String

        ''' <summary>
        ''' Date is a value type and can't be Nothing, so an unset value is Date.MinValue.
        ''' dispatchDateFromFieldSpecified, not the date itself, decides whether the element is
        ''' sent.
        ''' </summary>
        Private dispatchDateFromField As Date

        ''' <summary>
        ''' Like every Specified flag in this class, it starts False. A freshly created criteria
        ''' object therefore sends none of its date or sort elements until the matching flags are
        ''' set.
        ''' </summary>
        Private dispatchDateFromFieldSpecified As Boolean

        Private dispatchDateToField As Date

        Private dispatchDateToFieldSpecified As Boolean

        Private phaseCacheIdField As String

        Private sentDateFromField As Date

        Private sentDateFromFieldSpecified As Boolean

        Private sentDateToField As Date

        Private sentDateToFieldSpecified As Boolean

        ''' <summary>
        ''' The field is enum-typed, so like the dates it cannot be Nothing. It starts at the enum's
        ''' zero value and relies on sortFieldFieldSpecified to be sent.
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
        ''' applicationId is the first element of the criteria (Order 0). A Nothing value omits it
        ''' entirely rather than sending an empty element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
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

        ''' <summary>
        ''' The property name begins with uppercase CM while its field does not. The serialized
        ''' element follows the property, so it is written as CMReferenceNumber.
        ''' </summary>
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
        ''' Assigning a date here is not enough to send it; dispatchDateFromSpecified must also be
        ''' True. For example, a date assigned with the flag left False produces a request with no
        ''' dispatchDateFrom element at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property dispatchDateFrom() As Date
            Get
                Return Me.dispatchDateFromField
            End Get
            Set
                Me.dispatchDateFromField = value
                Me.RaisePropertyChanged("dispatchDateFrom")
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. XmlSerializer recognizes the name pattern
        ''' memberSpecified, reads the flag to decide whether dispatchDateFrom is written, and sets
        ''' it to True when it reads that element back.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateFromSpecified() As Boolean
            Get
                Return Me.dispatchDateFromFieldSpecified
            End Get
            Set
                ' The flag raises its own notification, separate from the date's, so setting both
                ' a value and its flag produces two PropertyChanged events.
                Me.dispatchDateFromFieldSpecified = value
                Me.RaisePropertyChanged("dispatchDateFromSpecified")
            End Set
        End Property

        ''' <summary>
        ''' The upper bound is paired with dispatchDateToSpecified in the same way. The two ends of
        ''' the range are independent, so one bound can be sent without the other.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property dispatchDateTo() As Date
            Get
                Return Me.dispatchDateToField
            End Get
            Set
                Me.dispatchDateToField = value
                Me.RaisePropertyChanged("dispatchDateTo")
            End Set
        End Property

        ''' <summary>
        ''' Setting this flag to False later removes dispatchDateTo from the next serialization even
        ''' though the stored date is kept.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dispatchDateToSpecified() As Boolean
            Get
                Return Me.dispatchDateToFieldSpecified
            End Get
            Set
                Me.dispatchDateToFieldSpecified = value
                Me.RaisePropertyChanged("dispatchDateToSpecified")
            End Set
        End Property

        ''' <summary>
        ''' phaseCacheId sits at Order 6, between the dispatch and sent date ranges. Element
        ''' position follows Order rather than declaration, so a new member must not reuse an
        ''' existing number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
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
        ''' sentDateFrom follows the same value-plus-flag rule as the dispatch dates, with
        ''' sentDateFromSpecified controlling output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property sentDateFrom() As Date
            Get
                Return Me.sentDateFromField
            End Get
            Set
                Me.sentDateFromField = value
                Me.RaisePropertyChanged("sentDateFrom")
            End Set
        End Property

        ''' <summary>
        ''' When a response or stored XML containing sentDateFrom is deserialized, XmlSerializer
        ''' sets this flag to True alongside the date.
        ''' </summary>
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
        ''' The upper bound of the sent range is written only while sentDateToSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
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
        ''' Sort column. It is sent only when sortFieldSpecified is True, so by default the request
        ''' carries no sort element and the zero enum value never goes out unintentionally.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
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
        ''' The serializer reads this flag before writing sortField, so it must be set to True in
        ''' addition to assigning the enum value.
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
        ''' Sort direction, independent of sortField. Either may be sent without the other, each
        ''' controlled by its own Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property sortOrder() As sortOrder
            Get
                Return Me.sortOrderField
            End Get
            Set
                Me.sortOrderField = value
                Me.RaisePropertyChanged("sortOrder")
            End Set
        End Property

        ''' <summary>
        ''' This flag starts False like the others, so a direction assigned without setting it is
        ''' silently dropped from the request.
        ''' </summary>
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
        ''' startDateFrom and startDateTo, at Order 11 and 12, close the element sequence of the
        ''' criteria.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property startDateFrom() As Date
            Get
                Return Me.startDateFromField
            End Get
            Set
                Me.startDateFromField = value
                Me.RaisePropertyChanged("startDateFrom")
            End Set
        End Property

        ''' <summary>
        ''' The flag for startDateFrom has the same role as the dispatch and sent flags and starts
        ''' False.
        ''' </summary>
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

        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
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
        ''' Flags have no link to their value properties. Resetting startDateTo to Date.MinValue
        ''' does not clear this flag, and Date.MinValue would then still be sent.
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
    ''' Result wrapper holding a single claimInfoResponse element. It has the same shape as
    ''' resendRejectedClaimResponse, so code reading either one can share the same claimInfoResponse
    ''' handling.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class returnToStartOfStage21Response
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Stays Nothing if the reply lacks a claimInfoResponse element, so callers should test it
        ''' before use.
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Request carrying a claimData payload followed by userAuth, with Order 0 and then 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class returnToStartOfStage21
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' The claimData type is also the first element of resendRejectedClaim, so a claimData
        ''' built for one request can be assigned to the other.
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Result wrapper with the same single-element shape and notification pattern as
    ''' returnToStartOfStage21Response.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Request with three elements written in the order claimData, claimXML, then userAuth.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class resendRejectedClaim
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        Private claimDataField As claimData

        ''' <summary>
        ''' claimXML is a plain String, so any XML markup it holds is written as escaped text inside
        ''' the claimXML element, not as nested child elements.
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
        ''' Order 1 places the claim text between claimData and userAuth. A Nothing value omits the
        ''' element.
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

        ''' <summary>
        ''' The credentials element comes last (Order 2), matching its position at the end of the
        ''' other request wrappers.
        ''' </summary>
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
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

    ''' <summary>
    ''' Wraps a single response object. As with the other wrappers, a missing element leaves it
    ''' Nothing after deserialization.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class removeNotificationResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged

        ''' <summary>
        ''' Holds the deserialized result and is set through the property so that the change
        ''' notification fires.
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

        ''' <summary>
        ''' The event is raised with the property name passed by the setter, so the "response"
        ''' string must match the property name for bound observers to react.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class

End Namespace

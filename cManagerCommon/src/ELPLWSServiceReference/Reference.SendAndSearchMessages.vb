' Defines the request and reply payloads for four XML web-service operations (a liability decision
' send, two compensator searches and a claim search), each one a plain property bag that the XML
' serializer turns into SOAP body elements. Each class is tagged with one fixed XML namespace.
' Each child element is written unqualified, in the sequence set by its XmlElement Order value.
' Every property setter stores the value and then raises PropertyChanged through the class's own
' RaisePropertyChanged, so data-bound callers see every change. None of the classes share state;
' nested types such as userAuth and claimData are only referenced here.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSServiceReference
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class sendLiabilityDecisionResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds the only child of this reply; it stays Nothing when the incoming message has no
        ''' claimInfoResponse element.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                ' Returns the stored reference itself, so a caller that edits the returned object
                ' edits this response's content without raising PropertyChanged here.
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' The event fires after the field is written, so a handler that reads the property
                ' sees the new value; it fires on every assignment, even when the same value is
                ' set again, and the string must match the property name exactly for bindings to
                ' react.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        ''' <summary>
        ''' Implements binds this event to INotifyPropertyChanged, so code that holds the object
        ''' only through that interface can subscribe; a new instance starts with no subscribers.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Each class here declares its own copy of this helper, since they share no base class;
        ''' Protected lets a derived class raise the event for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' In VB, RaiseEvent does nothing when no handler is attached, so the setters also run
            ' without error while the deserializer fills a fresh object.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class sendLiabilityDecision
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0), ahead of insurerResponseXml and userAuth; with Order set, the
        ''' serializer writes and expects the elements in 0, 1, 2 sequence.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' Held as a plain string, so the serializer escapes any markup in it; XML stored here
        ''' travels as escaped text inside one element, not as nested child elements.
        ''' </summary>
        Private insurerResponseXmlField As String
        
        ''' <summary>
        ''' userAuth is the last element in every request class in this namespace, at Order 2 here
        ''' and Order 1 in searchClaims.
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
                Me.RaisePropertyChanged("claimData")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property insurerResponseXml() As String
            Get
                Return Me.insurerResponseXmlField
            End Get
            Set
                Me.insurerResponseXmlField = value
                ' A Nothing string is left out of the output entirely rather than written as an
                ' empty element, because the attribute does not set IsNullable.
                Me.RaisePropertyChanged("insurerResponseXml")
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
                ' Assigning Nothing still raises the event, so handlers must allow a null value.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndexResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The public property is named InsurerIndexList with a capital I. Because the XmlElement
        ''' attribute gives no ElementName, the wire element takes that capitalised name, not this
        ''' type's lowercase name.
        ''' </summary>
        Private insurerIndexListField As insurerIndexList
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property InsurerIndexList() As insurerIndexList
            Get
                Return Me.insurerIndexListField
            End Get
            Set
                Me.insurerIndexListField = value
                ' The notification string matches the capitalised property name, not the field or
                ' type name; a lowercase string here would not match any binding.
                Me.RaisePropertyChanged("InsurerIndexList")
            End Set
        End Property
        
        ''' <summary>
        ''' Each class declares its own event, so a subscriber on one payload hears nothing from
        ''' another payload it references.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchCompensatorsByInsurerIndex
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Any string is accepted with no check against allowed values; the service alone decides
        ''' whether it is valid.
        ''' </summary>
        Private compensatorTypeField As String
        
        ''' <summary>
        ''' Order 1 places this element between compensatorType and userAuth; for example, a request
        ''' with compensatorType and userAuth set but this field Nothing writes only those two
        ''' elements.
        ''' </summary>
        Private organisationNameField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                Me.compensatorTypeField = value
                ' Raised after the store, the same as every other setter here.
                Me.RaisePropertyChanged("compensatorType")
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchCompensatorsResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The sole child of the compensator search reply; it is Nothing if the reply omits that
        ''' element.
        ''' </summary>
        Private organisationInfosListResponseField As organisationInfosListResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisationInfosListResponse() As organisationInfosListResponse
            Get
                Return Me.organisationInfosListResponseField
            End Get
            Set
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchCompensators
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This request has the same three fields, element names and order as
        ''' searchCompensatorsByInsurerIndex, so the two are told apart only by their own type
        ''' names.
        ''' </summary>
        Private compensatorTypeField As String
        
        Private organisationNameField As String
        
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property compensatorType() As String
            Get
                Return Me.compensatorTypeField
            End Get
            Set
                Me.compensatorTypeField = value
                ' Changing this name string without renaming the property would break
                ' notifications for this field alone.
                Me.RaisePropertyChanged("compensatorType")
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchClaimsResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The field type is claimsListResponse, but the property and its wire element are named
        ''' claimInfosListResponse; renaming the property would change the element the serializer
        ''' looks for.
        ''' </summary>
        Private claimInfosListResponseField As claimsListResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfosListResponse() As claimsListResponse
            Get
                Return Me.claimInfosListResponseField
            End Get
            Set
                Me.claimInfosListResponseField = value
                ' The notification uses the property name, not the type name.
                Me.RaisePropertyChanged("claimInfosListResponse")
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Public Class searchClaims
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Written first (Order 0); with only two fields here, userAuth follows at Order 1.
        ''' </summary>
        Private searchClaimCriteriaField As searchClaimCriteria
        
        ''' <summary>
        ''' For example, if only this field is set and searchClaimCriteria is Nothing, the
        ''' serialized request holds just the userAuth element.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property searchClaimCriteria() As searchClaimCriteria
            Get
                Return Me.searchClaimCriteriaField
            End Get
            Set
                Me.searchClaimCriteriaField = value
                ' Replacing the criteria object raises the event, but editing members of the
                ' existing criteria object does not reach this class.
                Me.RaisePropertyChanged("searchClaimCriteria")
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
            ' Matches the helper in the other classes: it builds fresh event arguments on each
            ' call and passes this instance as the sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace

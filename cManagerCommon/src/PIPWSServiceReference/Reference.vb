' Defines the XML data contracts exchanged with a SOAP web service: each class maps its properties
' onto XML elements through XmlSerializer attributes, and each property setter stores its backing
' field and then raises a change notification. Classes that inherit response wrap a payload for
' the caller, either a single object (claimInfo, organisation, attachment, a string) or a flat
' array of records (hospitals, claims, attachments). The record types inherit baseDTO, and
' attachment extends attachmentInput. unlockClaim and stateFraud pair an identifier or claimData
' with a nested userAuth block. The attributes fix the element names, their order, the unqualified
' namespace form and the optional-value flags, so any change to them changes the XML that is sent
' or accepted.
Option Strict On
Option Explicit On


Namespace PIPWSServiceReference
    
    ''' <summary>
    ''' One notification record. Its elements are written in the Order values below, after the
    ''' elements its base class contributes. Unqualified form means the child elements carry no
    ''' namespace prefix, even though the type itself belongs to the service namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class notification
        Inherits baseDTO
        
        Private applicationIdField As String
        
        Private formattedDateField As String
        
        ''' <summary>
        ''' Date is a value type and can never be Nothing. Whether it reaches the XML at all is
        ''' decided by the notificationDateTimeSpecified flag, not by its value.
        ''' </summary>
        Private notificationDateTimeField As Date
        
        ''' <summary>
        ''' XmlSerializer reads this flag to decide whether to write notificationDateTime, and sets
        ''' it to True when that element is present in incoming XML. A default Date.MinValue is
        ''' therefore not sent unless the flag is True.
        ''' </summary>
        Private notificationDateTimeFieldSpecified As Boolean
        
        Private notificationGuidField As String
        
        Private notificationMessageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId() As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                ' The field is stored before the event is raised, so a handler that reads the
                ' property sees the new value. There is no equality check, so assigning the same
                ' string again still raises PropertyChanged.
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property formattedDate() As String
            Get
                Return Me.formattedDateField
            End Get
            Set
                ' A String needs no Specified companion: a Nothing value is simply left out of the
                ' serialized element sequence.
                Me.formattedDateField = value
                Me.RaisePropertyChanged("formattedDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property notificationDateTime() As Date
            Get
                Return Me.notificationDateTimeField
            End Get
            Set
                ' Assigning a date here leaves notificationDateTimeSpecified untouched. Code that
                ' builds a notification to send must also set that flag to True, or the date is
                ' silently omitted.
                Me.notificationDateTimeField = value
                Me.RaisePropertyChanged("notificationDateTime")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notificationDateTimeSpecified() As Boolean
            Get
                Return Me.notificationDateTimeFieldSpecified
            End Get
            Set
                ' The notification names the flag itself, so anything bound to
                ' notificationDateTime is not told when only the flag changes.
                Me.notificationDateTimeFieldSpecified = value
                Me.RaisePropertyChanged("notificationDateTimeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property notificationGuid() As String
            Get
                ' Carried as a String, so no GUID format is checked here. Whatever text the
                ' service sends is returned unchanged.
                Return Me.notificationGuidField
            End Get
            Set
                Me.notificationGuidField = value
                Me.RaisePropertyChanged("notificationGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property notificationMessage() As String
            Get
                Return Me.notificationMessageField
            End Get
            Set
                Me.notificationMessageField = value
                Me.RaisePropertyChanged("notificationMessage")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class hospitalsListResponse
        Inherits response
        
        ''' <summary>
        ''' The array uses XmlElementAttribute rather than XmlArrayAttribute. Each hospital is
        ''' therefore written as a repeated sibling element named hospitalsList directly inside the
        ''' response, with no wrapping list element. IsNullable lets a Nothing entry be written as
        ''' an element marked xsi:nil instead of being skipped.
        ''' </summary>
        Private hospitalsListField() As hospital
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("hospitalsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property hospitalsList() As hospital()
            Get
                ' Returns the stored array instance itself, so a caller that changes its elements
                ' alters this response without any PropertyChanged being raised.
                Return Me.hospitalsListField
            End Get
            Set
                ' Only replacing the whole array raises the notification. Element-level edits go
                ' unannounced.
                Me.hospitalsListField = value
                Me.RaisePropertyChanged("hospitalsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class hospital
        Inherits baseDTO
        
        ''' <summary>
        ''' Order fixes the written sequence as addressLine1 through addressLine4, then name, then
        ''' postCode. Once any member of a class has an Order, XmlSerializer requires every
        ''' serialized member of that class to have one. A new property must therefore get its own
        ''' Order number, or serializer construction fails.
        ''' </summary>
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private addressLine3Field As String
        
        Private addressLine4Field As String
        
        Private nameField As String
        
        Private postCodeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property addressLine1() As String
            Get
                ' All six hospital members are plain strings with no Specified flags. An unset
                ' member is Nothing and is dropped from the output rather than sent empty.
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
                Me.RaisePropertyChanged("addressLine1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property addressLine2() As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
                Me.RaisePropertyChanged("addressLine2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property addressLine3() As String
            Get
                Return Me.addressLine3Field
            End Get
            Set
                Me.addressLine3Field = value
                Me.RaisePropertyChanged("addressLine3")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property addressLine4() As String
            Get
                Return Me.addressLine4Field
            End Get
            Set
                Me.addressLine4Field = value
                Me.RaisePropertyChanged("addressLine4")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property name() As String
            Get
                ' No ElementName is given, so the wire element is named exactly like the property.
                ' Renaming this property therefore renames the XML element too.
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                Me.RaisePropertyChanged("name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property postCode() As String
            Get
                ' postCode is held as free text. No format or length rule is applied on either get
                ' or set.
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
                Me.RaisePropertyChanged("postCode")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class claimsListResponse
        Inherits response
        
        ''' <summary>
        ''' Same flattened layout as hospitalsListResponse: the claim records repeat as claimsList
        ''' elements directly under the response. Code that reads this property should handle both
        ''' Nothing and a zero-length array before looping over it.
        ''' </summary>
        Private claimsListField() As claim
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("claimsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property claimsList() As claim()
            Get
                Return Me.claimsListField
            End Get
            Set
                ' Storing a new array raises claimsList once, however many claims it holds.
                Me.claimsListField = value
                Me.RaisePropertyChanged("claimsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class claim
        Inherits baseDTO
        
        ''' <summary>
        ''' One claim record with thirteen serialized members. Only creationTime has a Specified
        ''' flag. The five Integer members (attachmentsCount, lockStatus, printableDocumentsCount,
        ''' versionMajor, versionMinor) are always written, and they read back as 0 when absent.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private applicationReferencesField As String
        
        ''' <summary>
        ''' Because this Integer has no Specified companion, a count of 0 cannot be told apart from
        ''' an element the service never sent.
        ''' </summary>
        Private attachmentsCountField As Integer
        
        ''' <summary>
        ''' creationTime follows the same optional-date rule as notificationDateTime: it is written
        ''' only when creationTimeSpecified is True.
        ''' </summary>
        Private creationTimeField As Date
        
        ''' <summary>
        ''' Set to True by the deserializer only when a creationTime element actually arrives. It
        ''' stays False otherwise, and creationTime keeps Date.MinValue.
        ''' </summary>
        Private creationTimeFieldSpecified As Boolean
        
        Private currentUserIDField As String
        
        Private lockStatusField As Integer
        
        Private lockUserIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
        Private printableDocumentsCountField As Integer
        
        Private versionMajorField As Integer
        
        Private versionMinorField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property activityEngineGuid() As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = value
                Me.RaisePropertyChanged("activityEngineGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property applicationId() As String
            Get
                ' applicationId is also a plain String element in notification, attachmentInput,
                ' claimInfo and unlockClaim. Here it sits at Order 1, after activityEngineGuid.
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property applicationReferences() As String
            Get
                Return Me.applicationReferencesField
            End Get
            Set
                Me.applicationReferencesField = value
                Me.RaisePropertyChanged("applicationReferences")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property attachmentsCount() As Integer
            Get
                Return Me.attachmentsCountField
            End Get
            Set
                Me.attachmentsCountField = value
                Me.RaisePropertyChanged("attachmentsCount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property creationTime() As Date
            Get
                Return Me.creationTimeField
            End Get
            Set
                ' Setting creationTime does not switch on creationTimeSpecified. Both must be set
                ' for the time to be serialized.
                Me.creationTimeField = value
                Me.RaisePropertyChanged("creationTime")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property creationTimeSpecified() As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set
                Me.creationTimeFieldSpecified = value
                Me.RaisePropertyChanged("creationTimeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property currentUserID() As String
            Get
                Return Me.currentUserIDField
            End Get
            Set
                Me.currentUserIDField = value
                Me.RaisePropertyChanged("currentUserID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property lockStatus() As Integer
            Get
                ' lockStatus is passed through as a raw Integer. This class attaches no meaning or
                ' range to its values.
                Return Me.lockStatusField
            End Get
            Set
                Me.lockStatusField = value
                Me.RaisePropertyChanged("lockStatus")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property lockUserId() As String
            Get
                ' lockUserId is independent of lockStatus here. No setter keeps the two
                ' consistent, so callers must update both if they change together.
                Return Me.lockUserIdField
            End Get
            Set
                Me.lockUserIdField = value
                Me.RaisePropertyChanged("lockUserId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property phaseCacheId() As String
            Get
                ' phaseCacheId and phaseCacheName sit at Orders 8 and 9 in claim but at 2 and 3 in
                ' claimInfo. The two types share field names but not element positions.
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
                Me.RaisePropertyChanged("phaseCacheId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property phaseCacheName() As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
                Me.RaisePropertyChanged("phaseCacheName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property printableDocumentsCount() As Integer
            Get
                ' Like attachmentsCount, this Integer defaults to 0 when the element is missing.
                Return Me.printableDocumentsCountField
            End Get
            Set
                Me.printableDocumentsCountField = value
                Me.RaisePropertyChanged("printableDocumentsCount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property versionMajor() As Integer
            Get
                ' versionMajor and versionMinor are separate Integers, each always serialized, and
                ' neither setter checks the other.
                Return Me.versionMajorField
            End Get
            Set
                Me.versionMajorField = value
                Me.RaisePropertyChanged("versionMajor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class attachmentsListResponse
        Inherits response
        
        ''' <summary>
        ''' The XML element name comes from the explicit string in the attribute, not from the
        ''' property name. Renaming the property leaves the wire name unchanged, while editing the
        ''' string changes which elements the serializer collects.
        ''' </summary>
        Private attachemntsListField() As attachment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("attachemntsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property attachemntsList() As attachment()
            Get
                ' Returns the stored attachment array itself. Each entry can carry its file bytes,
                ' so this array can be large.
                Return Me.attachemntsListField
            End Get
            Set
                Me.attachemntsListField = value
                Me.RaisePropertyChanged("attachemntsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class attachment
        Inherits attachmentInput
        
        ''' <summary>
        ''' Adds date and owner to attachmentInput. Base members are serialized first, so an
        ''' attachment's XML lists the six attachmentInput elements before these two. Order restarts
        ''' at 0 here because Order is counted per class.
        ''' </summary>
        Private dataAttachmentDateField As String
        
        Private dataAttachmentOwnerField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dataAttachmentDate() As String
            Get
                ' dataAttachmentDate is a String, not a Date. It is returned exactly as received,
                ' with no parsing and no Specified flag.
                Return Me.dataAttachmentDateField
            End Get
            Set
                Me.dataAttachmentDateField = value
                Me.RaisePropertyChanged("dataAttachmentDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataAttachmentOwner() As String
            Get
                ' Owner is free text with no link to userAuth or any user field in this file.
                Return Me.dataAttachmentOwnerField
            End Get
            Set
                Me.dataAttachmentOwnerField = value
                Me.RaisePropertyChanged("dataAttachmentOwner")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment))>  _
    Public Class attachmentInput
        Inherits baseDTO
        
        ''' <summary>
        ''' The XmlInclude(attachment) on this class registers the derived type. Wherever
        ''' attachmentInput is declared, the serializer can therefore write or read an attachment
        ''' instance, marked with xsi:type.
        ''' </summary>
        Private applicationIdField As String
        
        Private dataAttachmentDescField As String
        
        Private dataAttachmentFileNameField As String
        
        ''' <summary>
        ''' Raw file bytes. DataType base64Binary makes XmlSerializer write them as base64 text, so
        ''' the element grows to about four thirds of the byte count: 3,000 bytes become 4,000
        ''' characters.
        ''' </summary>
        Private dataAttachmentFileZipField() As Byte
        
        Private dataAttachmentGuidField As String
        
        Private dataAttachmentTitleField As String
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataAttachmentDesc() As String
            Get
                Return Me.dataAttachmentDescField
            End Get
            Set
                Me.dataAttachmentDescField = value
                Me.RaisePropertyChanged("dataAttachmentDesc")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dataAttachmentFileName() As String
            Get
                Return Me.dataAttachmentFileNameField
            End Get
            Set
                Me.dataAttachmentFileNameField = value
                Me.RaisePropertyChanged("dataAttachmentFileName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary", Order:=3)>  _
        Public Property dataAttachmentFileZip() As Byte()
            Get
                ' Hands back the same byte array that was stored, not a copy. Changing its
                ' contents alters the payload with no notification.
                Return Me.dataAttachmentFileZipField
            End Get
            Set
                ' A Nothing array simply omits the element. Assigning a new array, even one with
                ' identical contents, raises dataAttachmentFileZip.
                Me.dataAttachmentFileZipField = value
                Me.RaisePropertyChanged("dataAttachmentFileZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property dataAttachmentGuid() As String
            Get
                ' The attachment's identifier is kept as text, alongside the applicationId of the
                ' owning application.
                Return Me.dataAttachmentGuidField
            End Get
            Set
                Me.dataAttachmentGuidField = value
                Me.RaisePropertyChanged("dataAttachmentGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property dataAttachmentTitle() As String
            Get
                Return Me.dataAttachmentTitleField
            End Get
            Set
                Me.dataAttachmentTitleField = value
                Me.RaisePropertyChanged("dataAttachmentTitle")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class claimInfoResponse
        Inherits response
        
        ''' <summary>
        ''' Wraps a single claimInfo at Order 0, after any elements that response contributes.
        ''' </summary>
        Private claimInfoField As claimInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfo() As claimInfo
            Get
                Return Me.claimInfoField
            End Get
            Set
                Me.claimInfoField = value
                Me.RaisePropertyChanged("claimInfo")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class claimInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' A four-field subset of claim's string members with the same names, but at Orders 0 to 3.
        ''' XML for a claim therefore cannot be read as a claimInfo element sequence without
        ''' reordering.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property activityEngineGuid() As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = value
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
                Me.applicationIdField = value
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property phaseCacheId() As String
            Get
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
                Me.RaisePropertyChanged("phaseCacheId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property phaseCacheName() As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
                Me.RaisePropertyChanged("phaseCacheName")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class organisationResponse
        Inherits response
        
        ''' <summary>
        ''' Holds one organisation element at Order 0. Its XML shape is defined entirely by the
        ''' organisation type.
        ''' </summary>
        Private organisationField As organisation
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisation() As organisation
            Get
                Return Me.organisationField
            End Get
            Set
                Me.organisationField = value
                Me.RaisePropertyChanged("organisation")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class attachmentResponse
        Inherits response
        
        ''' <summary>
        ''' Declared as attachment rather than attachmentInput, so the date and owner elements are
        ''' always expected here, without relying on XmlInclude.
        ''' </summary>
        Private attachmentField As attachment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property attachment() As attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
                Me.RaisePropertyChanged("attachment")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class stringResponse
        Inherits response
        
        ''' <summary>
        ''' The single payload of a plain-text reply. Leaving it Nothing omits the value element.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property value() As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside the setter, value names the implicit setter parameter, which hides the
                ' property of the same name. The assignment therefore stores the incoming string.
                Me.valueField = value
                Me.RaisePropertyChanged("value")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class unlockClaim
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Unlike the baseDTO types, unlockClaim derives directly from Object and declares its own
        ''' PropertyChanged event and raiser. It carries exactly two serialized elements:
        ''' applicationId, then userAuth.
        ''' </summary>
        Private applicationIdField As String
        
        ''' <summary>
        ''' Nested credential block. Leaving it Nothing omits the userAuth element from the XML
        ''' entirely.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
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
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth() As userAuth
            Get
                ' Returns the stored userAuth instance. Edits to its username or password raise
                ' that object's PropertyChanged, not this one's.
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' VB's RaiseEvent does nothing when no handler is attached, so setters are safe to
            ' call on an unbound instance. The sender passed is always this unlockClaim.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class userAuth
        Inherits baseDTO
        
        ''' <summary>
        ''' Three credential strings serialized in Order asUser, password, username. All three are
        ''' written as ordinary element text, with no transformation in this class.
        ''' </summary>
        Private asUserField As String
        
        Private passwordField As String
        
        Private usernameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property asUser() As String
            Get
                ' asUser is independent of username here. The class neither requires nor checks
                ' that both are set.
                Return Me.asUserField
            End Get
            Set
                Me.asUserField = value
                Me.RaisePropertyChanged("asUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' The password is stored exactly as assigned. Its change event, like every other,
                ' carries only the property name and not the value.
                Me.passwordField = value
                Me.RaisePropertyChanged("password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
                Me.RaisePropertyChanged("username")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class stateFraudResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Wraps a complete claimInfoResponse as a nested element instead of inheriting response.
        ''' The response members and the claimInfo therefore sit one level deeper in the XML.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse() As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                ' Replacing the nested response raises this object's event only. Changes inside
                ' claimInfoResponse raise that object's own PropertyChanged.
                Me.claimInfoResponseField = value
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Same raiser as in unlockClaim: it sends Me and the given name, and does nothing
            ' without subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.pip.crif.com/")>  _
    Public Class stateFraud
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Order puts claimData first, then reasonCode and reasonDescription, then userAuth, so
        ''' credentials come last in this message. Every member is a reference type, so any left as
        ''' Nothing is omitted.
        ''' </summary>
        Private claimDataField As claimData
        
        ''' <summary>
        ''' reasonCode and reasonDescription are separate free-text strings. Nothing here ties a
        ''' code to its description.
        ''' </summary>
        Private reasonCodeField As String
        
        Private reasonDescriptionField As String
        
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
        Public Property reasonCode() As String
            Get
                Return Me.reasonCodeField
            End Get
            Set
                Me.reasonCodeField = value
                Me.RaisePropertyChanged("reasonCode")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property reasonDescription() As String
            Get
                Return Me.reasonDescriptionField
            End Get
            Set
                Me.reasonDescriptionField = value
                Me.RaisePropertyChanged("reasonDescription")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property userAuth() As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                ' Replacing the credential object raises userAuth. Callers that keep one userAuth
                ' for several messages share that instance between them.
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        '''<remarks/>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<remarks/>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The event arguments carry the property name passed by each setter, so a handler can
            ' switch on names such as reasonCode or claimData.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace

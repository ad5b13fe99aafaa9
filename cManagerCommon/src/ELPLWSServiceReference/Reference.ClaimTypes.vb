' Defines the XML data types exchanged with a web service: notifications, hospital lists, claims,
' attachments, claim details, organisations, string results, and the unlock and fraud-state
' messages. XmlSerializer maps each public property to an unqualified child element, and the Order
' values fix where that element sits in the sequence. Every setter first stores the value in its
' private backing field and then raises PropertyChanged. Most classes raise it through the
' inherited RaisePropertyChanged of baseDTO or response, while unlockClaim and stateFraudResponse
' declare their own. Optional value-type members are paired with an XmlIgnore'd Boolean
' ...Specified flag that controls whether the element is written. The response classes wrap either
' a single object or an array, so a reply is read by walking down from the response into its
' payload.
Namespace ELPLWSServiceReference
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class notification
        Inherits baseDTO
        
        ''' <summary>
        ''' Backing store for applicationId. It stays null until it is assigned or deserialized. A
        ''' null string is left out of the XML entirely rather than written as an empty element.
        ''' </summary>
        Private applicationIdField As String
        
        ''' <summary>
        ''' Holds a date as plain text, so the serializer passes any format through unchanged and
        ''' never validates it. notificationDateTime, by contrast, is a typed Date.
        ''' </summary>
        Private formattedDateField As String
        
        ''' <summary>
        ''' Starts at the default value of Date. Because Date is a value type it can never be null,
        ''' so only notificationDateTimeFieldSpecified can tell a real date apart from that default.
        ''' </summary>
        Private notificationDateTimeField As Date
        
        ''' <summary>
        ''' Follows the XmlSerializer "Specified" convention: while this is False,
        ''' notificationDateTime is not written at all, whatever date the field holds.
        ''' </summary>
        Private notificationDateTimeFieldSpecified As Boolean
        
        Private notificationGuidField As String
        
        Private notificationMessageField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                ' The event is raised after the field is written, so a handler that reads
                ' applicationId sees the new value. It fires on every assignment, including
                ' assigning the same value again, because no equality check is made.
                MyBase.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property formattedDate As String
            Get
                Return Me.formattedDateField
            End Get
            Set
                Me.formattedDateField = value
                ' Same store-then-notify order as applicationId. The string is not trimmed, parsed
                ' or checked before it is stored.
                MyBase.RaisePropertyChanged("formattedDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property notificationDateTime As Date
            Get
                Return Me.notificationDateTimeField
            End Get
            Set
                ' Setting a date here does not change notificationDateTimeSpecified. A caller that
                ' wants the date sent must also set notificationDateTimeSpecified to True,
                ' otherwise the element is silently dropped on output.
                Me.notificationDateTimeField = value
                ' PropertyChanged is raised only for notificationDateTime. Any listener watching
                ' notificationDateTimeSpecified is not told when only the date changes.
                MyBase.RaisePropertyChanged("notificationDateTime")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property notificationDateTimeSpecified As Boolean
            Get
                ' XmlSerializer reads this value just before writing notificationDateTime. For
                ' example, with a date assigned but this flag still False, the output goes
                ' straight from formattedDate to notificationGuid.
                Return Me.notificationDateTimeFieldSpecified
            End Get
            Set
                ' On deserialization, XmlSerializer sets this to True when a notificationDateTime
                ' element was present. After a read, False therefore means the date was absent and
                ' the field holds only its default.
                Me.notificationDateTimeFieldSpecified = value
                MyBase.RaisePropertyChanged("notificationDateTimeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property notificationGuid As String
            Get
                Return Me.notificationGuidField
            End Get
            Set
                ' Stored exactly as received. The value is not parsed as a Guid, so malformed text
                ' passes through without error.
                Me.notificationGuidField = value
                MyBase.RaisePropertyChanged("notificationGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property notificationMessage As String
            Get
                Return Me.notificationMessageField
            End Get
            Set
                ' Last element in the notification sequence (Order 4). Setting it raises
                ' PropertyChanged like every other property.
                Me.notificationMessageField = value
                MyBase.RaisePropertyChanged("notificationMessage")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class hospitalsListResponse
        Inherits response
        
        ''' <summary>
        ''' Because XmlElement is applied to an array, the items are written unwrapped. Two
        ''' hospitals become two sibling "hospitalsList" elements directly inside the response, with
        ''' no enclosing list element.
        ''' </summary>
        Private hospitalsListField() As hospital
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("hospitalsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property hospitalsList As hospital()
            Get
                ' Returns the stored array itself. Replacing an element inside that array changes
                ' this object but raises no PropertyChanged, because the event fires only when the
                ' whole array is assigned.
                Return Me.hospitalsListField
            End Get
            Set
                ' IsNullable:=True means a null item in the array is written as an empty element
                ' marked xsi:nil rather than being skipped. The positions of the other hospitals
                ' are therefore preserved.
                Me.hospitalsListField = value
                MyBase.RaisePropertyChanged("hospitalsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class hospital
        Inherits baseDTO
        
        ''' <summary>
        ''' Addresses are carried as four fixed lines rather than a collection. An unused line stays
        ''' null and its element is omitted.
        ''' </summary>
        Private addressLine1Field As String
        
        Private addressLine2Field As String
        
        Private addressLine3Field As String
        
        Private addressLine4Field As String
        
        ''' <summary>
        ''' The "name" element sits at Order 4, after all four address lines, even though the field
        ''' is declared here among them.
        ''' </summary>
        Private nameField As String
        
        ''' <summary>
        ''' The post code is a free string. The type enforces no format or length.
        ''' </summary>
        Private postCodeField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property addressLine1 As String
            Get
                Return Me.addressLine1Field
            End Get
            Set
                Me.addressLine1Field = value
                ' Each hospital setter follows the same pattern: the field is written first, then
                ' the inherited RaisePropertyChanged is called with the property name as a literal
                ' string.
                MyBase.RaisePropertyChanged("addressLine1")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property addressLine2 As String
            Get
                Return Me.addressLine2Field
            End Get
            Set
                Me.addressLine2Field = value
                MyBase.RaisePropertyChanged("addressLine2")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property addressLine3 As String
            Get
                Return Me.addressLine3Field
            End Get
            Set
                Me.addressLine3Field = value
                MyBase.RaisePropertyChanged("addressLine3")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property addressLine4 As String
            Get
                Return Me.addressLine4Field
            End Get
            Set
                Me.addressLine4Field = value
                MyBase.RaisePropertyChanged("addressLine4")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property name As String
            Get
                Return Me.nameField
            End Get
            Set
                Me.nameField = value
                ' The string passed to RaisePropertyChanged must match the property name exactly.
                ' Listeners that filter by name would miss a change if this text drifted from the
                ' property.
                MyBase.RaisePropertyChanged("name")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property postCode As String
            Get
                Return Me.postCodeField
            End Get
            Set
                Me.postCodeField = value
                MyBase.RaisePropertyChanged("postCode")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class claimsListResponse
        Inherits response
        
        ''' <summary>
        ''' Follows the same unwrapped-array mapping as hospitalsList. Each claim is written as its
        ''' own "claimsList" element inside the response.
        ''' </summary>
        Private claimsListField() As claim
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("claimsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property claimsList As claim()
            Get
                Return Me.claimsListField
            End Get
            Set
                Me.claimsListField = value
                ' Raised only when a new array is assigned. Edits to individual claim objects
                ' raise PropertyChanged on those claims instead, not on this response.
                MyBase.RaisePropertyChanged("claimsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class claim
        Inherits baseDTO
        
        ''' <summary>
        ''' The claim class carries 16 fields. Only 14 of them map to elements (Order 0 to 13),
        ''' because the two ...Specified flags are XmlIgnore'd.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private applicationReferencesField As String
        
        ''' <summary>
        ''' A plain Integer with no Specified flag, so it is always written. A default of 0 cannot
        ''' be told apart from a count that really is 0.
        ''' </summary>
        Private attachmentsCountField As Integer
        
        ''' <summary>
        ''' Paired with claimTypeFieldSpecified. A claimType value is sent only when that flag is
        ''' True, and after a read the flag shows whether the element arrived.
        ''' </summary>
        Private claimTypeField As claimType
        
        Private claimTypeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional in the same way as notificationDateTime. It is written only when
        ''' creationTimeFieldSpecified is True.
        ''' </summary>
        Private creationTimeField As Date
        
        Private creationTimeFieldSpecified As Boolean
        
        Private currentUserIDField As String
        
        ''' <summary>
        ''' Always serialized as a number, defaulting to 0. The class attaches no meaning to
        ''' particular values and does not check their range.
        ''' </summary>
        Private lockStatusField As Integer
        
        Private lockUserIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
        ''' <summary>
        ''' Always written, like attachmentsCount. The value is independent of any attachment array,
        ''' so nothing here keeps it in step with a real list.
        ''' </summary>
        Private printableDocumentsCountField As Integer
        
        ''' <summary>
        ''' Together with versionMinor, this gives two separate integer elements. For example, major
        ''' 2 and minor 5 are sent as versionMajor 2 followed by versionMinor 5, not as one combined
        ''' string.
        ''' </summary>
        Private versionMajorField As Integer
        
        Private versionMinorField As Integer
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property activityEngineGuid As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                Me.activityEngineGuidField = value
                MyBase.RaisePropertyChanged("activityEngineGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property applicationId As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                MyBase.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property applicationReferences As String
            Get
                Return Me.applicationReferencesField
            End Get
            Set
                Me.applicationReferencesField = value
                MyBase.RaisePropertyChanged("applicationReferences")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property attachmentsCount As Integer
            Get
                Return Me.attachmentsCountField
            End Get
            Set
                Me.attachmentsCountField = value
                MyBase.RaisePropertyChanged("attachmentsCount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property claimType As claimType
            Get
                Return Me.claimTypeField
            End Get
            Set
                ' As with the other Specified pairs, assigning claimType does not set
                ' claimTypeSpecified. Both must be set for the value to reach the XML.
                Me.claimTypeField = value
                MyBase.RaisePropertyChanged("claimType")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property claimTypeSpecified As Boolean
            Get
                Return Me.claimTypeFieldSpecified
            End Get
            Set
                ' XmlSerializer consults this flag before writing claimType (Order 4). When it is
                ' False, output jumps from attachmentsCount straight to creationTime or its
                ' successor.
                Me.claimTypeFieldSpecified = value
                MyBase.RaisePropertyChanged("claimTypeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property creationTime As Date
            Get
                Return Me.creationTimeField
            End Get
            Set
                ' Assigning a time leaves creationTimeSpecified unchanged, so the time is dropped
                ' on output until that flag is set to True.
                Me.creationTimeField = value
                MyBase.RaisePropertyChanged("creationTime")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property creationTimeSpecified As Boolean
            Get
                Return Me.creationTimeFieldSpecified
            End Get
            Set
                ' Set to True by XmlSerializer when a creationTime element is read. It is
                ' otherwise left as it was, which for a new object is False.
                Me.creationTimeFieldSpecified = value
                MyBase.RaisePropertyChanged("creationTimeSpecified")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=6)>  _
        Public Property currentUserID As String
            Get
                Return Me.currentUserIDField
            End Get
            Set
                Me.currentUserIDField = value
                MyBase.RaisePropertyChanged("currentUserID")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=7)>  _
        Public Property lockStatus As Integer
            Get
                Return Me.lockStatusField
            End Get
            Set
                ' Any Integer is accepted and stored unchanged before notification.
                Me.lockStatusField = value
                MyBase.RaisePropertyChanged("lockStatus")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=8)>  _
        Public Property lockUserId As String
            Get
                Return Me.lockUserIdField
            End Get
            Set
                ' Stored as given. No link to lockStatus is enforced, so the two values can
                ' disagree.
                Me.lockUserIdField = value
                MyBase.RaisePropertyChanged("lockUserId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=9)>  _
        Public Property phaseCacheId As String
            Get
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
                MyBase.RaisePropertyChanged("phaseCacheId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=10)>  _
        Public Property phaseCacheName As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
                MyBase.RaisePropertyChanged("phaseCacheName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=11)>  _
        Public Property printableDocumentsCount As Integer
            Get
                Return Me.printableDocumentsCountField
            End Get
            Set
                Me.printableDocumentsCountField = value
                MyBase.RaisePropertyChanged("printableDocumentsCount")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=12)>  _
        Public Property versionMajor As Integer
            Get
                Return Me.versionMajorField
            End Get
            Set
                ' Each of the 14 serialized claim properties notifies through the base class using
                ' its own property name. The two Specified flags notify under their own names as
                ' well.
                Me.versionMajorField = value
                MyBase.RaisePropertyChanged("versionMajor")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=13)>  _
        Public Property versionMinor As Integer
            Get
                Return Me.versionMinorField
            End Get
            Set
                Me.versionMinorField = value
                MyBase.RaisePropertyChanged("versionMinor")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class attachmentsListResponse
        Inherits response
        
        ''' <summary>
        ''' The element name string here must stay exactly as written so it matches the element
        ''' names in the XML. The property and field carry the same spelling.
        ''' </summary>
        Private attachemntsListField() As attachment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("attachemntsList", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable:=true, Order:=0)>  _
        Public Property attachemntsList As attachment()
            Get
                ' Returns the stored array without copying it, so the caller and this response
                ' share the same attachment objects.
                Return Me.attachemntsListField
            End Get
            Set
                Me.attachemntsListField = value
                ' Unwrapped-array mapping as in the other list responses. IsNullable:=True makes
                ' null entries appear as nil elements.
                MyBase.RaisePropertyChanged("attachemntsList")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class attachment
        Inherits attachmentInput
        
        ''' <summary>
        ''' attachment extends attachmentInput. XmlSerializer writes the base class's six elements
        ''' first and then these, so the full order is applicationId, dataAttachmentDesc,
        ''' dataAttachmentFileName, dataAttachmentFileZip, dataAttachmentGuid, dataAttachmentTitle,
        ''' dataAttachmentDate, dataAttachmentOwner.
        ''' </summary>
        Private dataAttachmentDateField As String
        
        ''' <summary>
        ''' Its Order numbering restarts at 0 here because it is counted within this derived class
        ''' only. The base class's elements still come first on the wire.
        ''' </summary>
        Private dataAttachmentOwnerField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property dataAttachmentDate As String
            Get
                Return Me.dataAttachmentDateField
            End Get
            Set
                ' Kept as text with no date parsing, unlike the Date-typed members elsewhere.
                Me.dataAttachmentDateField = value
                MyBase.RaisePropertyChanged("dataAttachmentDate")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataAttachmentOwner As String
            Get
                Return Me.dataAttachmentOwnerField
            End Get
            Set
                Me.dataAttachmentOwnerField = value
                MyBase.RaisePropertyChanged("dataAttachmentOwner")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(attachment))>  _
    Partial Public Class attachmentInput
        Inherits baseDTO
        
        Private applicationIdField As String
        
        Private dataAttachmentDescField As String
        
        Private dataAttachmentFileNameField As String
        
        ''' <summary>
        ''' Serialized as base64 text because of DataType:="base64Binary". For example, 3 bytes
        ''' become 4 characters and 6 bytes become 8. A null array leaves the element out.
        ''' </summary>
        Private dataAttachmentFileZipField() As Byte
        
        Private dataAttachmentGuidField As String
        
        Private dataAttachmentTitleField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                MyBase.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property dataAttachmentDesc As String
            Get
                Return Me.dataAttachmentDescField
            End Get
            Set
                Me.dataAttachmentDescField = value
                MyBase.RaisePropertyChanged("dataAttachmentDesc")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property dataAttachmentFileName As String
            Get
                Return Me.dataAttachmentFileNameField
            End Get
            Set
                Me.dataAttachmentFileNameField = value
                MyBase.RaisePropertyChanged("dataAttachmentFileName")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property dataAttachmentFileZip As Byte()
            Get
                ' Hands back the stored byte array itself. Changing bytes in it alters what is
                ' sent but raises no PropertyChanged.
                Return Me.dataAttachmentFileZipField
            End Get
            Set
                ' Only the array reference is stored. Nothing here checks that the bytes are
                ' actually a zip archive.
                Me.dataAttachmentFileZipField = value
                MyBase.RaisePropertyChanged("dataAttachmentFileZip")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=4)>  _
        Public Property dataAttachmentGuid As String
            Get
                Return Me.dataAttachmentGuidField
            End Get
            Set
                Me.dataAttachmentGuidField = value
                MyBase.RaisePropertyChanged("dataAttachmentGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=5)>  _
        Public Property dataAttachmentTitle As String
            Get
                Return Me.dataAttachmentTitleField
            End Get
            Set
                Me.dataAttachmentTitleField = value
                MyBase.RaisePropertyChanged("dataAttachmentTitle")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class claimInfoResponse
        Inherits response
        
        ''' <summary>
        ''' Holds a single claimInfo rather than an array. A null value means no claimInfo element
        ''' is written.
        ''' </summary>
        Private claimInfoField As claimInfo
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfo As claimInfo
            Get
                Return Me.claimInfoField
            End Get
            Set
                Me.claimInfoField = value
                MyBase.RaisePropertyChanged("claimInfo")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class claimInfo
        Inherits baseDTO
        
        ''' <summary>
        ''' These four fields share names and types with the matching fields of claim. The two
        ''' classes are separate types, however, and no conversion between them exists in this
        ''' class.
        ''' </summary>
        Private activityEngineGuidField As String
        
        Private applicationIdField As String
        
        Private phaseCacheIdField As String
        
        Private phaseCacheNameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property activityEngineGuid As String
            Get
                Return Me.activityEngineGuidField
            End Get
            Set
                ' Setters follow the same store-then-notify order through baseDTO.
                Me.activityEngineGuidField = value
                MyBase.RaisePropertyChanged("activityEngineGuid")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property applicationId As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                MyBase.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property phaseCacheId As String
            Get
                Return Me.phaseCacheIdField
            End Get
            Set
                Me.phaseCacheIdField = value
                MyBase.RaisePropertyChanged("phaseCacheId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property phaseCacheName As String
            Get
                Return Me.phaseCacheNameField
            End Get
            Set
                Me.phaseCacheNameField = value
                MyBase.RaisePropertyChanged("phaseCacheName")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class organisationResponse
        Inherits response
        
        ''' <summary>
        ''' A single nested organisation. When it is null the element is omitted, so a caller
        ''' reading the reply should check for Nothing before using it.
        ''' </summary>
        Private organisationField As organisation
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property organisation As organisation
            Get
                Return Me.organisationField
            End Get
            Set
                Me.organisationField = value
                MyBase.RaisePropertyChanged("organisation")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class attachmentResponse
        Inherits response
        
        ''' <summary>
        ''' Typed as attachment, not attachmentInput, so a reply carries both the input fields and
        ''' the date and owner fields.
        ''' </summary>
        Private attachmentField As attachment
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property attachment As attachment
            Get
                Return Me.attachmentField
            End Get
            Set
                Me.attachmentField = value
                MyBase.RaisePropertyChanged("attachment")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class stringResponse
        Inherits response
        
        ''' <summary>
        ''' Backing store for the one string result this response returns.
        ''' </summary>
        Private valueField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property value As String
            Get
                Return Me.valueField
            End Get
            Set
                ' Inside this setter, the word value refers to the implicit setter parameter, not
                ' to the property of the same name. The line therefore copies the incoming string
                ' into the field.
                Me.valueField = value
                MyBase.RaisePropertyChanged("value")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class unlockClaim
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' unlockClaim inherits from neither baseDTO nor response. It implements
        ''' INotifyPropertyChanged directly and raises the event with its own RaisePropertyChanged.
        ''' </summary>
        Private applicationIdField As String
        
        ''' <summary>
        ''' Credentials travel nested inside the request as a userAuth object. If this is null, the
        ''' userAuth element is omitted from the message.
        ''' </summary>
        Private userAuthField As userAuth
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property applicationId As String
            Get
                Return Me.applicationIdField
            End Get
            Set
                Me.applicationIdField = value
                ' Calls this class's own RaisePropertyChanged via Me rather than a base-class
                ' version, since no such base class exists here.
                Me.RaisePropertyChanged("applicationId")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property userAuth As userAuth
            Get
                Return Me.userAuthField
            End Get
            Set
                Me.userAuthField = value
                Me.RaisePropertyChanged("userAuth")
            End Set
        End Property
        
        '''<summary>
        ''' Property changed notification event.
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        ''' Raises the <see cref="PropertyChanged"/> event.
        '''</summary>
        '''<param name="propertyName">Name of the changed property.</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached. Otherwise it creates a new
            ' PropertyChangedEventArgs for each call and passes this object as the sender.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class userAuth
        Inherits baseDTO
        
        ''' <summary>
        ''' The three credential strings serialize in the order asUser, password, username, fixed by
        ''' Order 0 to 2 rather than by alphabet or meaning.
        ''' </summary>
        Private asUserField As String
        
        ''' <summary>
        ''' Held as an ordinary string and written as element text exactly as it was assigned.
        ''' </summary>
        Private passwordField As String
        
        Private usernameField As String
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property asUser As String
            Get
                Return Me.asUserField
            End Get
            Set
                Me.asUserField = value
                MyBase.RaisePropertyChanged("asUser")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property password As String
            Get
                Return Me.passwordField
            End Get
            Set
                ' Like the other userAuth setters, this stores the value and then notifies through
                ' baseDTO.
                Me.passwordField = value
                MyBase.RaisePropertyChanged("password")
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property username As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
                MyBase.RaisePropertyChanged("username")
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.elpl.crif.com/")>  _
    Partial Public Class stateFraudResponse
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Nests a whole claimInfoResponse, so the claim data is reached as
        ''' claimInfoResponse.claimInfo.phaseCacheName. Each level can be Nothing and should be
        ''' checked before it is used.
        ''' </summary>
        Private claimInfoResponseField As claimInfoResponse
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property claimInfoResponse As claimInfoResponse
            Get
                Return Me.claimInfoResponseField
            End Get
            Set
                Me.claimInfoResponseField = value
                ' Uses this class's own RaisePropertyChanged, because stateFraudResponse
                ' implements INotifyPropertyChanged itself instead of inheriting response.
                Me.RaisePropertyChanged("claimInfoResponse")
            End Set
        End Property
        
        '''<summary>
        ''' Property changed notification event.
        '''</summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        '''<summary>
        ''' Raises the <see cref="PropertyChanged"/> event.
        '''</summary>
        '''<param name="propertyName">Name of the changed property.</param>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' Behaves the same as unlockClaim's version: a fresh event-args object per call, and
            ' no effect when there are no subscribers.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace

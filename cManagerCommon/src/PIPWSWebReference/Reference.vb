' A SOAP-over-HTTP client for the PIP claims service: it inherits request sending and reply
' parsing from SoapHttpClientProtocol and registers baseDTO so derived message types can be
' serialized. Each remote operation has a private SendOrPostCallback slot for its asynchronous
' completion and a matching public Completed event. The constructor reads the endpoint address
' from application settings. The shadowed Url and UseDefaultCredentials properties share one flag,
' so that default Windows credentials chosen automatically for a local file-system address are
' dropped when the client moves to another address, unless a caller set them on purpose.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="PIPBinding", [Namespace]:="http://wstk.pip.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(baseDTO))>  _
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Per-operation completion callbacks, one field per remote operation, named after that
        ''' operation. They start as Nothing, and nothing shown here assigns them. They are kept
        ''' separate so that asynchronous completions of different operations reach their own
        ''' Completed event and do not share one delegate.
        ''' </summary>
        Private acceptClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acceptPartialInterimPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeAdditionalDamagesAgreementOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeAdditionalDamagesDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeAllDamagesAgreedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeCPPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeDeniedLiabilityOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeExitProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeFraudStatedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeInterimPaymentDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeLiabilityAdmittedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeLiabilityAdmittedForChildOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeLiabilityAdmittedWithNegOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeLiabilityDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgePartialPaymentDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeRejectedClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeRejectedInterimSettlementPackOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeStage2SPFAgreedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeStage2SPFConfirmationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeStage2SPFDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeStage2SPFNotAgreedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeStage2SPFRepudiationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addCPPFRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addCPPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addInterimSPFRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addInterimSPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addS2SPFAdditionalDamagesRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addS2SPFAdditionalDamagesResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFCounterOfferByCMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFCounterOfferByCROperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private allocateClaimToBranchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private allocateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private applyArticle75OperationCompleted As System.Threading.SendOrPostCallback
        
        Private deallocateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exitProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exitRejectedClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private extendAdditionalDamagesDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private extendInterimPaymentDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private extendStage2SPFCounterOfferTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private extendStage2SPFDecisionTimeoutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private forceUnlockClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAttachmentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getAttachmentsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getBranchesListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private refreshTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private changePasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getClaimsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getClaimsStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getHospitalsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getMyUsersListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getNotificationsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getOrganisationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPrintableDocumentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getPrintableDocumentsListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getSystemProcessVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private lockClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private reassignToAnotherCMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private rejectClaimToCROperationCompleted As System.Threading.SendOrPostCallback
        
        Private rejectInterimSettlementPackOperationCompleted As System.Threading.SendOrPostCallback
        
        Private removeNotificationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private resendRejectedClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private returnToStartOfStage21OperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchClaimsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchCompensatorsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private searchCompensatorsByInsurerIndexOperationCompleted As System.Threading.SendOrPostCallback
        
        Private sendLiabilityDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setAdditionalDamagesExistenceOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setInterimPaymentNeededOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setS2SPFAdditionalDamagesDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setStage1PaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setStage21PaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setStage2SPFAgreementDecisionOperationCompleted As System.Threading.SendOrPostCallback
        
        Private setStage2SPFCounterOfferNeededOperationCompleted As System.Threading.SendOrPostCallback
        
        Private stateFraudOperationCompleted As System.Threading.SendOrPostCallback
        
        Private unlockClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Whether UseDefaultCredentials counts as the caller's own choice. While it is False, the
        ''' Url setter may turn default credentials off. It is True once anyone assigns
        ''' UseDefaultCredentials through this class, or when the constructor starts with a
        ''' non-local address. Like any Boolean field, it starts as False.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            ' The base constructor runs first, so the protocol's state exists before the shadowed
            ' Url setter reads MyBase.Url.
            MyBase.New
            ' The address comes from the application's settings entry, so the endpoint can be
            ' changed without touching this class. The assignment goes through the shadowed Url
            ' setter below, while the explicit flag is still False.
            Me.Url = My.MySettings.Default.cManagerCommon_PIPWSWebReference_PIPService
            ' A local file-system address gets default credentials, and the flag is marked as not
            ' explicit, so a later switch to a remote Url can undo them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets the explicit flag to True as a
                ' side effect. That is why the next line must come after it.
                Me.UseDefaultCredentials = true
                ' This resets the flag that the previous line just set. If these two lines were
                ' swapped, the flag would stay True, and a later move to a remote address would
                ' keep sending default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote starting address, the credential setting is treated as already
                ' decided, so Url changes never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for calls made through a PIPService reference. Code
        ''' that sets Url through a SoapHttpClientProtocol reference skips the credential check
        ''' below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are dropped only when all three conditions hold. Example: the
                ' current address is a local file path, the flag is False (set by the
                ' constructor), and the new value is an http address. Then UseDefaultCredentials
                ' becomes False before the switch. If the caller had assigned
                ' UseDefaultCredentials at any point, the flag is True and the setting is left
                ' alone. A move from one local address to another local address also leaves it
                ' unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' MyBase is used here instead of Me, so the explicit flag stays False. A later
                    ' return to a local address and back would then still be handled by this rule.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored after the credential check, because the check has to read
                ' the old MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadowed so that every assignment made through this class is recorded as deliberate.
        ''' Reading the value simply returns the base setting.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' After any assignment here, including False, the Url setter will never change the
                ' credential choice again for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised when the asynchronous acceptClaim call finishes, through the event handler type
        ''' of the same name. The other operations' events below follow the same pattern. Handlers
        ''' should be attached before the asynchronous call starts so that they are present when it
        ''' completes.
        ''' </summary>
        Public Event acceptClaimCompleted As acceptClaimCompletedEventHandler
        
        Public Event acceptPartialInterimPaymentCompleted As acceptPartialInterimPaymentCompletedEventHandler
        
        Public Event acknowledgeAdditionalDamagesAgreementCompleted As acknowledgeAdditionalDamagesAgreementCompletedEventHandler
        
        Public Event acknowledgeAdditionalDamagesDecisionTimeoutCompleted As acknowledgeAdditionalDamagesDecisionTimeoutCompletedEventHandler
        
        Public Event acknowledgeAllDamagesAgreedCompleted As acknowledgeAllDamagesAgreedCompletedEventHandler
        
        Public Event acknowledgeCPPFResponseCompleted As acknowledgeCPPFResponseCompletedEventHandler
        
    End Class
    
End Namespace

' A SOAP client for the "ELPLBinding" web service binding, built on SoapHttpClientProtocol, whose
' endpoint URL comes from application settings when the client is constructed. The shadowed Url
' and UseDefaultCredentials properties share one flag. Default Windows credentials are switched on
' automatically only when the endpoint is a local file-system service. Those credentials are
' switched off again when the URL later moves away from such a service, unless the caller has set
' the credential choice. One SendOrPostCallback field per service operation is declared alongside
' public Completed events that carry the names of those operations.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ELPLBinding", [Namespace]:="http://wstk.elpl.crif.com/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(baseDTO))>  _
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback field shares its name stem with one service operation, such as acceptClaim
        ''' here, and has the same type as all the fields that follow it.
        ''' </summary>
        Private acceptClaimOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acceptPartialInterimPaymentOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeCPPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private acknowledgeClaimOperationCompleted As System.Threading.SendOrPostCallback
        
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
        
        Private addStage2SPFCounterOfferByCMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFCounterOfferByCROperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFRequestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private addStage2SPFResponseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private allocateClaimToBranchOperationCompleted As System.Threading.SendOrPostCallback
        
        Private allocateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private deallocateUserOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exitProcessOperationCompleted As System.Threading.SendOrPostCallback
        
        Private exitRejectedClaimOperationCompleted As System.Threading.SendOrPostCallback
        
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
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials counts as the caller's choice. While it is False,
        ''' the Url setter may clear default credentials when the endpoint stops being local. Once
        ''' it is True, URL changes leave credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below, while
            ' useDefaultCredentialsSetExplicitly still holds its default value of False.
            Me.Url = My.MySettings.Default.cManagerCommon_ELPLWSWebReference_ELPLService
            ' The branch decides whether default credentials are automatic or left to the caller.
            ' Only the local file-system case turns them on and keeps them revocable.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed UseDefaultCredentials setter, which sets the
                ' explicit flag to True. The next line must therefore come after it, to put the
                ' flag back to False so the automatic choice can still be undone later.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credential setting counts as already decided. As a
                ' result, later Url assignments never change UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The property is Shadows, not Overrides, so the credential logic runs only when the
        ''' object is used through an ELPLService reference. Setting Url through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference reaches the base property directly
        ''' and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are cleared only when all three conditions hold: the current URL is
                ' local, the flag is False, and the new URL is not local. Example: after
                ' construction with a local settings URL, UseDefaultCredentials is True and the
                ' flag is False. Assigning a non-local URL then turns credentials off. If the
                ' caller had assigned UseDefaultCredentials in between, even to True, the flag
                ' would be True and nothing would change.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writing through MyBase bypasses the shadowed setter, so the flag stays False
                    ' and this automatic change is not mistaken for the caller's choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The URL is stored only after the test above, so that test still sees the old URL
                ' through MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here is treated as the caller's decision, which stops the Url setter from
        ''' overriding it later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value goes to the base property first. The flag is then set whatever the
                ' value, so assigning False also counts as explicit.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event acceptClaimCompleted As acceptClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event acceptPartialInterimPaymentCompleted As acceptPartialInterimPaymentCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeCPPFResponseCompleted As acknowledgeCPPFResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeClaimCompleted As acknowledgeClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeDeniedLiabilityCompleted As acknowledgeDeniedLiabilityCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeExitProcessCompleted As acknowledgeExitProcessCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeFraudStatedCompleted As acknowledgeFraudStatedCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeInterimPaymentDecisionTimeoutCompleted As acknowledgeInterimPaymentDecisionTimeoutCompletedEventHandler
        
    End Class
    
End Namespace

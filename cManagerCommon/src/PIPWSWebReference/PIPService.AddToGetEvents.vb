Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event addClaimCompleted As addClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event addInterimSPFRequestCompleted As addInterimSPFRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event addInterimSPFResponseCompleted As addInterimSPFResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event addS2SPFAdditionalDamagesRequestCompleted As addS2SPFAdditionalDamagesRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event addS2SPFAdditionalDamagesResponseCompleted As addS2SPFAdditionalDamagesResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event addStage2SPFCounterOfferByCMCompleted As addStage2SPFCounterOfferByCMCompletedEventHandler
        
        '''<remarks/>
        Public Event addStage2SPFCounterOfferByCRCompleted As addStage2SPFCounterOfferByCRCompletedEventHandler
        
        '''<remarks/>
        Public Event addStage2SPFRequestCompleted As addStage2SPFRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event addStage2SPFResponseCompleted As addStage2SPFResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event allocateClaimToBranchCompleted As allocateClaimToBranchCompletedEventHandler
        
        '''<remarks/>
        Public Event allocateUserCompleted As allocateUserCompletedEventHandler
        
        '''<remarks/>
        Public Event applyArticle75Completed As applyArticle75CompletedEventHandler
        
        '''<remarks/>
        Public Event deallocateUserCompleted As deallocateUserCompletedEventHandler
        
        '''<remarks/>
        Public Event exitProcessCompleted As exitProcessCompletedEventHandler
        
        '''<remarks/>
        Public Event exitRejectedClaimCompleted As exitRejectedClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event extendAdditionalDamagesDecisionTimeoutCompleted As extendAdditionalDamagesDecisionTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event extendInterimPaymentDecisionTimeoutCompleted As extendInterimPaymentDecisionTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event extendStage2SPFCounterOfferTimeoutCompleted As extendStage2SPFCounterOfferTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event extendStage2SPFDecisionTimeoutCompleted As extendStage2SPFDecisionTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event forceUnlockClaimCompleted As forceUnlockClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event getAttachmentCompleted As getAttachmentCompletedEventHandler
        
    End Class
    
End Namespace

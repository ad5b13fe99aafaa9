Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event acknowledgeLiabilityAdmittedCompleted As acknowledgeLiabilityAdmittedCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeLiabilityAdmittedForChildCompleted As acknowledgeLiabilityAdmittedForChildCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeLiabilityAdmittedWithNegCompleted As acknowledgeLiabilityAdmittedWithNegCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeLiabilityDecisionTimeoutCompleted As acknowledgeLiabilityDecisionTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgePartialPaymentDecisionCompleted As acknowledgePartialPaymentDecisionCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeRejectedClaimCompleted As acknowledgeRejectedClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeRejectedInterimSettlementPackCompleted As acknowledgeRejectedInterimSettlementPackCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeStage2SPFAgreedCompleted As acknowledgeStage2SPFAgreedCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeStage2SPFConfirmationCompleted As acknowledgeStage2SPFConfirmationCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeStage2SPFDecisionTimeoutCompleted As acknowledgeStage2SPFDecisionTimeoutCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeStage2SPFNotAgreedCompleted As acknowledgeStage2SPFNotAgreedCompletedEventHandler
        
        '''<remarks/>
        Public Event acknowledgeStage2SPFRepudiationCompleted As acknowledgeStage2SPFRepudiationCompletedEventHandler
        
        '''<remarks/>
        Public Event addAttachmentCompleted As addAttachmentCompletedEventHandler
        
        '''<remarks/>
        Public Event addCPPFRequestCompleted As addCPPFRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event addCPPFResponseCompleted As addCPPFResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event addClaimCompleted As addClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event addInterimSPFRequestCompleted As addInterimSPFRequestCompletedEventHandler
        
        '''<remarks/>
        Public Event addInterimSPFResponseCompleted As addInterimSPFResponseCompletedEventHandler
        
        '''<remarks/>
        Public Event addStage2SPFCounterOfferByCMCompleted As addStage2SPFCounterOfferByCMCompletedEventHandler
        
    End Class
    
End Namespace

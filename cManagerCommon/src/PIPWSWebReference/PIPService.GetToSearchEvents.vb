Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Event getAttachmentsListCompleted As getAttachmentsListCompletedEventHandler
        
        '''<remarks/>
        Public Event getBranchesListCompleted As getBranchesListCompletedEventHandler
        
        '''<remarks/>
        Public Event getClaimCompleted As getClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event getTokenCompleted As getTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event refreshTokenCompleted As refreshTokenCompletedEventHandler
        
        '''<remarks/>
        Public Event changePasswordCompleted As changePasswordCompletedEventHandler
        
        '''<remarks/>
        Public Event getClaimsListCompleted As getClaimsListCompletedEventHandler
        
        '''<remarks/>
        Public Event getClaimsStatusCompleted As getClaimsStatusCompletedEventHandler
        
        '''<remarks/>
        Public Event getHospitalsListCompleted As getHospitalsListCompletedEventHandler
        
        '''<remarks/>
        Public Event getMyUsersListCompleted As getMyUsersListCompletedEventHandler
        
        '''<remarks/>
        Public Event getNotificationsListCompleted As getNotificationsListCompletedEventHandler
        
        '''<remarks/>
        Public Event getOrganisationCompleted As getOrganisationCompletedEventHandler
        
        '''<remarks/>
        Public Event getPrintableDocumentCompleted As getPrintableDocumentCompletedEventHandler
        
        '''<remarks/>
        Public Event getPrintableDocumentsListCompleted As getPrintableDocumentsListCompletedEventHandler
        
        '''<remarks/>
        Public Event getSystemProcessVersionCompleted As getSystemProcessVersionCompletedEventHandler
        
        '''<remarks/>
        Public Event lockClaimCompleted As lockClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event reassignToAnotherCMCompleted As reassignToAnotherCMCompletedEventHandler
        
        '''<remarks/>
        Public Event rejectClaimToCRCompleted As rejectClaimToCRCompletedEventHandler
        
        '''<remarks/>
        Public Event rejectInterimSettlementPackCompleted As rejectInterimSettlementPackCompletedEventHandler
        
        '''<remarks/>
        Public Event removeNotificationCompleted As removeNotificationCompletedEventHandler
        
        '''<remarks/>
        Public Event resendRejectedClaimCompleted As resendRejectedClaimCompletedEventHandler
        
        '''<remarks/>
        Public Event returnToStartOfStage21Completed As returnToStartOfStage21CompletedEventHandler
        
        '''<remarks/>
        Public Event searchClaimsCompleted As searchClaimsCompletedEventHandler
        
        '''<remarks/>
        Public Event searchCompensatorsCompleted As searchCompensatorsCompletedEventHandler
    End Class
    
End Namespace

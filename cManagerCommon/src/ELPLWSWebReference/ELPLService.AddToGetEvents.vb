Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace ELPLWSWebReference
    
    Partial Public Class ELPLService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each event below is raised when the matching asynchronous call completes. A handler
        ''' stays attached after it runs, and adding the same handler again makes it run once per
        ''' attachment. Add handlers once, or remove them inside the handler, so that repeated calls
        ''' are not handled twice.
        ''' </summary>
        Public Event addStage2SPFCounterOfferByCRCompleted As addStage2SPFCounterOfferByCRCompletedEventHandler
        
        ''' <summary>
        ''' Separate events for the request and response variants mean that a handler attached to
        ''' one is never called for the other, so a caller that needs both must attach to each.
        ''' </summary>
        Public Event addStage2SPFRequestCompleted As addStage2SPFRequestCompletedEventHandler
        
        Public Event addStage2SPFResponseCompleted As addStage2SPFResponseCompletedEventHandler
        
        ''' <summary>
        ''' In Visual Basic, raising an event that has no handler attached does nothing, so the
        ''' result of a call made with no subscriber here is simply dropped.
        ''' </summary>
        Public Event allocateClaimToBranchCompleted As allocateClaimToBranchCompletedEventHandler
        
        Public Event allocateUserCompleted As allocateUserCompletedEventHandler
        
        ''' <summary>
        ''' The allocate and deallocate events are independent, and code that tracks both must add a
        ''' handler to each.
        ''' </summary>
        Public Event deallocateUserCompleted As deallocateUserCompletedEventHandler
        
        Public Event exitProcessCompleted As exitProcessCompletedEventHandler
        
        Public Event exitRejectedClaimCompleted As exitRejectedClaimCompletedEventHandler
        
        Public Event extendInterimPaymentDecisionTimeoutCompleted As extendInterimPaymentDecisionTimeoutCompletedEventHandler
        
        Public Event extendStage2SPFCounterOfferTimeoutCompleted As extendStage2SPFCounterOfferTimeoutCompletedEventHandler
        
        Public Event extendStage2SPFDecisionTimeoutCompleted As extendStage2SPFDecisionTimeoutCompletedEventHandler
        
        Public Event forceUnlockClaimCompleted As forceUnlockClaimCompletedEventHandler
        
        Public Event getAttachmentCompleted As getAttachmentCompletedEventHandler
        
        ''' <summary>
        ''' A handler on getAttachmentsListCompleted is not called for single getAttachment calls,
        ''' because each of these events carries only its own call's completion.
        ''' </summary>
        Public Event getAttachmentsListCompleted As getAttachmentsListCompletedEventHandler
        
        Public Event getBranchesListCompleted As getBranchesListCompletedEventHandler
        
        Public Event getClaimCompleted As getClaimCompletedEventHandler
        
        Public Event getTokenCompleted As getTokenCompletedEventHandler
        
        ''' <summary>
        ''' getToken and refreshToken complete through different events, so code that must react to
        ''' either call needs a handler on both.
        ''' </summary>
        Public Event refreshTokenCompleted As refreshTokenCompletedEventHandler
        
        Public Event changePasswordCompleted As changePasswordCompletedEventHandler
        
        Public Event getClaimsListCompleted As getClaimsListCompletedEventHandler
        
        Public Event getClaimsStatusCompleted As getClaimsStatusCompletedEventHandler
        
        Public Event getHospitalsListCompleted As getHospitalsListCompletedEventHandler
        
        ''' <summary>
        ''' Each event is typed by its own delegate, and a handler added here must fit that
        ''' delegate's signature.
        ''' </summary>
        Public Event getMyUsersListCompleted As getMyUsersListCompletedEventHandler
        
    End Class
    
End Namespace

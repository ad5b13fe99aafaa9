' Declares a SOAP web service client class, built on the framework's SoapHttpClientProtocol, that
' publishes one completion event per service operation: sixteen acknowledge operations and three
' that add attachments or CPPF requests and responses. Because the class is Partial, these events
' join any members declared in other Partial declarations of the same class. Option Strict Off
' lets this file use late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace PIPWSWebReference
    
    Partial Public Class PIPService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each event has its own delegate type, so a handler must match the signature of that
        ''' event's delegate. Handlers attached with AddHandler run only when the event is raised
        ''' after they are attached, and raising an event that has no handlers does nothing.
        ''' </summary>
        Public Event acknowledgeDeniedLiabilityCompleted As acknowledgeDeniedLiabilityCompletedEventHandler
        
        Public Event acknowledgeExitProcessCompleted As acknowledgeExitProcessCompletedEventHandler
        
        Public Event acknowledgeFraudStatedCompleted As acknowledgeFraudStatedCompletedEventHandler
        
        Public Event acknowledgeInterimPaymentDecisionTimeoutCompleted As acknowledgeInterimPaymentDecisionTimeoutCompletedEventHandler
        
        Public Event acknowledgeLiabilityAdmittedCompleted As acknowledgeLiabilityAdmittedCompletedEventHandler
        
        Public Event acknowledgeLiabilityAdmittedForChildCompleted As acknowledgeLiabilityAdmittedForChildCompletedEventHandler
        
        Public Event acknowledgeLiabilityAdmittedWithNegCompleted As acknowledgeLiabilityAdmittedWithNegCompletedEventHandler
        
        Public Event acknowledgeLiabilityDecisionTimeoutCompleted As acknowledgeLiabilityDecisionTimeoutCompletedEventHandler
        
        Public Event acknowledgePartialPaymentDecisionCompleted As acknowledgePartialPaymentDecisionCompletedEventHandler
        
        Public Event acknowledgeRejectedClaimCompleted As acknowledgeRejectedClaimCompletedEventHandler
        
        Public Event acknowledgeRejectedInterimSettlementPackCompleted As acknowledgeRejectedInterimSettlementPackCompletedEventHandler
        
        Public Event acknowledgeStage2SPFAgreedCompleted As acknowledgeStage2SPFAgreedCompletedEventHandler
        
        Public Event acknowledgeStage2SPFConfirmationCompleted As acknowledgeStage2SPFConfirmationCompletedEventHandler
        
        Public Event acknowledgeStage2SPFDecisionTimeoutCompleted As acknowledgeStage2SPFDecisionTimeoutCompletedEventHandler
        
        Public Event acknowledgeStage2SPFNotAgreedCompleted As acknowledgeStage2SPFNotAgreedCompletedEventHandler
        
        Public Event acknowledgeStage2SPFRepudiationCompleted As acknowledgeStage2SPFRepudiationCompletedEventHandler
        
        ''' <summary>
        ''' These three events are declared the same way as the acknowledge events, so subscribing
        ''' and unsubscribing follow the same rules.
        ''' </summary>
        Public Event addAttachmentCompleted As addAttachmentCompletedEventHandler
        
        Public Event addCPPFRequestCompleted As addCPPFRequestCompletedEventHandler
        
        Public Event addCPPFResponseCompleted As addCPPFResponseCompletedEventHandler

    End Class

End Namespace

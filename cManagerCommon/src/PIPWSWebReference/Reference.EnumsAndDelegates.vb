Option Strict Off
Option Explicit On

Namespace PIPWSWebReference
    
    ''' <summary>
    ''' Values of responseCode travel as XML text equal to the member name, in the XML namespace
    ''' given below, because no member carries an XmlEnum attribute. Renaming Ok, Error or Failure
    ''' therefore changes the text written and expected on the wire. XmlSerializer rejects any reply
    ''' whose text matches none of the serialized names.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Enum responseCode
        ''' <summary>
        ''' Ok takes the underlying value 0, so a responseCode field that is never assigned reads as
        ''' Ok. The ignored alias further down shares this same value, so both names compare equal.
        ''' </summary>
        Ok
        ''' <summary>
        ''' The brackets are needed because Error is a Visual Basic keyword. The member's value is
        ''' 1, and its XML text is still plain Error.
        ''' </summary>
        [Error]
        ''' <summary>
        ''' Failure has the value 2. A test of equality with Ok or its alias is false for both Error
        ''' and Failure, so any handling that must tell those two apart needs its own comparison.
        ''' </summary>
        Failure
        ' cManagerRapidUpdate tests replies against success: the same value as Ok, kept off the wire.
        <System.Xml.Serialization.XmlIgnoreAttribute()> success = Ok
    End Enum
    
    ''' <summary>
    ''' sortField declares only ApplicationId, so the one sortable value is also the default of an
    ''' unset field. No other sort key can be sent until a member is added whose name matches the
    ''' XML text exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Enum sortField
        ''' <summary>
        ''' ApplicationId is 0 because it comes first. It keeps that value only while later members
        ''' are declared after it, since unassigned enum values follow declaration order.
        ''' </summary>
        ApplicationId
    End Enum
    
    ''' <summary>
    ''' sortOrder likewise holds a single member, Asc, so an unset sortOrder and the only possible
    ''' value are the same. This type has no way to express a descending order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wstk.pip.crif.com/")>  _
    Public Enum sortOrder
        ''' <summary>
        ''' Asc is serialized as the text Asc in the namespace above. Its numeric value 0 stays tied
        ''' to it as long as it remains the first member.
        ''' </summary>
        Asc
    End Enum
    
    ''' <summary>
    ''' Each delegate below is the Sub signature a handler must have for one operation's completion.
    ''' It takes the raising object as sender and an argument type named after the same operation.
    ''' The pairing is one to one, so changing a delegate's parameter list breaks every AddHandler
    ''' or Handles clause that uses it.
    ''' </summary>
    Public Delegate Sub acceptClaimCompletedEventHandler(ByVal sender As Object, ByVal e As acceptClaimCompletedEventArgs)
    ''' <summary>
    ''' Because these are Sub delegates, a handler returns nothing. Whatever the finished operation
    ''' produced has to be read from the e argument, not from a return value.
    ''' </summary>
    Public Delegate Sub acceptPartialInterimPaymentCompletedEventHandler(ByVal sender As Object, ByVal e As acceptPartialInterimPaymentCompletedEventArgs)
    Public Delegate Sub acknowledgeAdditionalDamagesAgreementCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeAdditionalDamagesAgreementCompletedEventArgs)
    ''' <summary>
    ''' Delegates in Visual Basic are multicast: when several handlers are attached to one event,
    ''' all of them run in the order they were attached. An exception thrown by one handler stops
    ''' the handlers after it from running.
    ''' </summary>
    Public Delegate Sub acknowledgeAdditionalDamagesDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeAdditionalDamagesDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub acknowledgeAllDamagesAgreedCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeAllDamagesAgreedCompletedEventArgs)
    Public Delegate Sub acknowledgeCPPFResponseCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeCPPFResponseCompletedEventArgs)
    Public Delegate Sub acknowledgeDeniedLiabilityCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeDeniedLiabilityCompletedEventArgs)
    Public Delegate Sub acknowledgeExitProcessCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeExitProcessCompletedEventArgs)
    Public Delegate Sub acknowledgeFraudStatedCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeFraudStatedCompletedEventArgs)
    Public Delegate Sub acknowledgeInterimPaymentDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeInterimPaymentDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub acknowledgeLiabilityAdmittedCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeLiabilityAdmittedCompletedEventArgs)
    Public Delegate Sub acknowledgeLiabilityAdmittedForChildCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeLiabilityAdmittedForChildCompletedEventArgs)
    Public Delegate Sub acknowledgeLiabilityAdmittedWithNegCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeLiabilityAdmittedWithNegCompletedEventArgs)
    Public Delegate Sub acknowledgeLiabilityDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeLiabilityDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub acknowledgePartialPaymentDecisionCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgePartialPaymentDecisionCompletedEventArgs)
    ''' <summary>
    ''' A delegate instance is immutable. Attaching or detaching a handler builds a new combined
    ''' delegate, so a copy taken before the change keeps the old list of handlers.
    ''' </summary>
    Public Delegate Sub acknowledgeRejectedClaimCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeRejectedClaimCompletedEventArgs)
    Public Delegate Sub acknowledgeRejectedInterimSettlementPackCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeRejectedInterimSettlementPackCompletedEventArgs)
    Public Delegate Sub acknowledgeStage2SPFAgreedCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeStage2SPFAgreedCompletedEventArgs)
    Public Delegate Sub acknowledgeStage2SPFConfirmationCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeStage2SPFConfirmationCompletedEventArgs)
    Public Delegate Sub acknowledgeStage2SPFDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeStage2SPFDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub acknowledgeStage2SPFNotAgreedCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeStage2SPFNotAgreedCompletedEventArgs)
    Public Delegate Sub acknowledgeStage2SPFRepudiationCompletedEventHandler(ByVal sender As Object, ByVal e As acknowledgeStage2SPFRepudiationCompletedEventArgs)
    ''' <summary>
    ''' RemoveHandler detaches a handler only when it is given the same method on the same target
    ''' that AddHandler attached. A lambda added inline therefore cannot be removed later unless it
    ''' was stored in a variable first.
    ''' </summary>
    Public Delegate Sub addAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As addAttachmentCompletedEventArgs)
    Public Delegate Sub addCPPFRequestCompletedEventHandler(ByVal sender As Object, ByVal e As addCPPFRequestCompletedEventArgs)
    Public Delegate Sub addCPPFResponseCompletedEventHandler(ByVal sender As Object, ByVal e As addCPPFResponseCompletedEventArgs)
    Public Delegate Sub addClaimCompletedEventHandler(ByVal sender As Object, ByVal e As addClaimCompletedEventArgs)
    Public Delegate Sub addInterimSPFRequestCompletedEventHandler(ByVal sender As Object, ByVal e As addInterimSPFRequestCompletedEventArgs)
    Public Delegate Sub addInterimSPFResponseCompletedEventHandler(ByVal sender As Object, ByVal e As addInterimSPFResponseCompletedEventArgs)
    Public Delegate Sub addS2SPFAdditionalDamagesRequestCompletedEventHandler(ByVal sender As Object, ByVal e As addS2SPFAdditionalDamagesRequestCompletedEventArgs)
    Public Delegate Sub addS2SPFAdditionalDamagesResponseCompletedEventHandler(ByVal sender As Object, ByVal e As addS2SPFAdditionalDamagesResponseCompletedEventArgs)
    Public Delegate Sub addStage2SPFCounterOfferByCMCompletedEventHandler(ByVal sender As Object, ByVal e As addStage2SPFCounterOfferByCMCompletedEventArgs)
    Public Delegate Sub addStage2SPFCounterOfferByCRCompletedEventHandler(ByVal sender As Object, ByVal e As addStage2SPFCounterOfferByCRCompletedEventArgs)
    Public Delegate Sub addStage2SPFRequestCompletedEventHandler(ByVal sender As Object, ByVal e As addStage2SPFRequestCompletedEventArgs)
    Public Delegate Sub addStage2SPFResponseCompletedEventHandler(ByVal sender As Object, ByVal e As addStage2SPFResponseCompletedEventArgs)
    ''' <summary>
    ''' These delegates are declared at namespace level, not inside a class. Code outside the
    ''' namespace refers to them as PIPWSWebReference followed by the delegate name, or through an
    ''' Imports statement.
    ''' </summary>
    Public Delegate Sub allocateClaimToBranchCompletedEventHandler(ByVal sender As Object, ByVal e As allocateClaimToBranchCompletedEventArgs)
    Public Delegate Sub allocateUserCompletedEventHandler(ByVal sender As Object, ByVal e As allocateUserCompletedEventArgs)
    Public Delegate Sub applyArticle75CompletedEventHandler(ByVal sender As Object, ByVal e As applyArticle75CompletedEventArgs)
    Public Delegate Sub deallocateUserCompletedEventHandler(ByVal sender As Object, ByVal e As deallocateUserCompletedEventArgs)
    Public Delegate Sub exitProcessCompletedEventHandler(ByVal sender As Object, ByVal e As exitProcessCompletedEventArgs)
    Public Delegate Sub exitRejectedClaimCompletedEventHandler(ByVal sender As Object, ByVal e As exitRejectedClaimCompletedEventArgs)
    ''' <summary>
    ''' The extend delegates have near-identical names but distinct argument types. A handler must
    ''' therefore be written against the exact args type of the operation it listens to.
    ''' </summary>
    Public Delegate Sub extendAdditionalDamagesDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As extendAdditionalDamagesDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub extendInterimPaymentDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As extendInterimPaymentDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub extendStage2SPFCounterOfferTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As extendStage2SPFCounterOfferTimeoutCompletedEventArgs)
    Public Delegate Sub extendStage2SPFDecisionTimeoutCompletedEventHandler(ByVal sender As Object, ByVal e As extendStage2SPFDecisionTimeoutCompletedEventArgs)
    Public Delegate Sub forceUnlockClaimCompletedEventHandler(ByVal sender As Object, ByVal e As forceUnlockClaimCompletedEventArgs)
    Public Delegate Sub getAttachmentCompletedEventHandler(ByVal sender As Object, ByVal e As getAttachmentCompletedEventArgs)
    Public Delegate Sub getAttachmentsListCompletedEventHandler(ByVal sender As Object, ByVal e As getAttachmentsListCompletedEventArgs)
    Public Delegate Sub getBranchesListCompletedEventHandler(ByVal sender As Object, ByVal e As getBranchesListCompletedEventArgs)
    Public Delegate Sub getClaimCompletedEventHandler(ByVal sender As Object, ByVal e As getClaimCompletedEventArgs)
    ''' <summary>
    ''' getToken and refreshToken have separate delegate types. With Option Strict Off, Visual Basic
    ''' relaxed delegate conversion lets one method with wider parameters, for example two Object
    ''' parameters, be the target of both.
    ''' </summary>
    Public Delegate Sub getTokenCompletedEventHandler(ByVal sender As Object, ByVal e As getTokenCompletedEventArgs)
    Public Delegate Sub refreshTokenCompletedEventHandler(ByVal sender As Object, ByVal e As refreshTokenCompletedEventArgs)
    Public Delegate Sub changePasswordCompletedEventHandler(ByVal sender As Object, ByVal e As changePasswordCompletedEventArgs)
    ''' <summary>
    ''' Each list and status operation has its own handler type, so a handler for one list cannot be
    ''' attached to another list operation's event without a conversion.
    ''' </summary>
    Public Delegate Sub getClaimsListCompletedEventHandler(ByVal sender As Object, ByVal e As getClaimsListCompletedEventArgs)
    Public Delegate Sub getClaimsStatusCompletedEventHandler(ByVal sender As Object, ByVal e As getClaimsStatusCompletedEventArgs)
    Public Delegate Sub getHospitalsListCompletedEventHandler(ByVal sender As Object, ByVal e As getHospitalsListCompletedEventArgs)
    Public Delegate Sub getMyUsersListCompletedEventHandler(ByVal sender As Object, ByVal e As getMyUsersListCompletedEventArgs)
    Public Delegate Sub getNotificationsListCompletedEventHandler(ByVal sender As Object, ByVal e As getNotificationsListCompletedEventArgs)
    Public Delegate Sub getOrganisationCompletedEventHandler(ByVal sender As Object, ByVal e As getOrganisationCompletedEventArgs)
    Public Delegate Sub getPrintableDocumentCompletedEventHandler(ByVal sender As Object, ByVal e As getPrintableDocumentCompletedEventArgs)
    Public Delegate Sub getPrintableDocumentsListCompletedEventHandler(ByVal sender As Object, ByVal e As getPrintableDocumentsListCompletedEventArgs)
    Public Delegate Sub getSystemProcessVersionCompletedEventHandler(ByVal sender As Object, ByVal e As getSystemProcessVersionCompletedEventArgs)
    ''' <summary>
    ''' lockClaim, forceUnlockClaim and unlockClaim each get their own delegate. A handler attached
    ''' for one of them is not run when either of the others completes.
    ''' </summary>
    Public Delegate Sub lockClaimCompletedEventHandler(ByVal sender As Object, ByVal e As lockClaimCompletedEventArgs)
    Public Delegate Sub reassignToAnotherCMCompletedEventHandler(ByVal sender As Object, ByVal e As reassignToAnotherCMCompletedEventArgs)
    Public Delegate Sub rejectClaimToCRCompletedEventHandler(ByVal sender As Object, ByVal e As rejectClaimToCRCompletedEventArgs)
    Public Delegate Sub rejectInterimSettlementPackCompletedEventHandler(ByVal sender As Object, ByVal e As rejectInterimSettlementPackCompletedEventArgs)
    Public Delegate Sub removeNotificationCompletedEventHandler(ByVal sender As Object, ByVal e As removeNotificationCompletedEventArgs)
    Public Delegate Sub resendRejectedClaimCompletedEventHandler(ByVal sender As Object, ByVal e As resendRejectedClaimCompletedEventArgs)
    Public Delegate Sub returnToStartOfStage21CompletedEventHandler(ByVal sender As Object, ByVal e As returnToStartOfStage21CompletedEventArgs)
    ''' <summary>
    ''' Calling a delegate's Invoke runs its handlers synchronously on the calling thread. Any
    ''' thread switch has to happen in the code that raises the event, not in these declarations.
    ''' </summary>
    Public Delegate Sub searchClaimsCompletedEventHandler(ByVal sender As Object, ByVal e As searchClaimsCompletedEventArgs)
    Public Delegate Sub searchCompensatorsCompletedEventHandler(ByVal sender As Object, ByVal e As searchCompensatorsCompletedEventArgs)
    Public Delegate Sub searchCompensatorsByInsurerIndexCompletedEventHandler(ByVal sender As Object, ByVal e As searchCompensatorsByInsurerIndexCompletedEventArgs)
    Public Delegate Sub sendLiabilityDecisionCompletedEventHandler(ByVal sender As Object, ByVal e As sendLiabilityDecisionCompletedEventArgs)
    ''' <summary>
    ''' The set delegates follow the same two-parameter pattern as all the others in this file, so
    ''' they can share a common handler only through relaxed conversion.
    ''' </summary>
    Public Delegate Sub setAdditionalDamagesExistenceCompletedEventHandler(ByVal sender As Object, ByVal e As setAdditionalDamagesExistenceCompletedEventArgs)
    Public Delegate Sub setInterimPaymentNeededCompletedEventHandler(ByVal sender As Object, ByVal e As setInterimPaymentNeededCompletedEventArgs)
    Public Delegate Sub setS2SPFAdditionalDamagesDecisionCompletedEventHandler(ByVal sender As Object, ByVal e As setS2SPFAdditionalDamagesDecisionCompletedEventArgs)
    Public Delegate Sub setStage1PaymentCompletedEventHandler(ByVal sender As Object, ByVal e As setStage1PaymentCompletedEventArgs)
    Public Delegate Sub setStage21PaymentCompletedEventHandler(ByVal sender As Object, ByVal e As setStage21PaymentCompletedEventArgs)
    Public Delegate Sub setStage2SPFAgreementDecisionCompletedEventHandler(ByVal sender As Object, ByVal e As setStage2SPFAgreementDecisionCompletedEventArgs)
    Public Delegate Sub setStage2SPFCounterOfferNeededCompletedEventHandler(ByVal sender As Object, ByVal e As setStage2SPFCounterOfferNeededCompletedEventArgs)
    Public Delegate Sub stateFraudCompletedEventHandler(ByVal sender As Object, ByVal e As stateFraudCompletedEventArgs)
    ''' <summary>
    ''' A delegate declared here compiles only if an argument type with the name it uses exists in
    ''' this namespace. Adding an operation therefore means adding both its delegate and its args
    ''' type.
    ''' </summary>
    Public Delegate Sub unlockClaimCompletedEventHandler(ByVal sender As Object, ByVal e As unlockClaimCompletedEventArgs)
    
End Namespace

/*
 * Defines the tree a fetched claim is read into: a wrapper whose Data holds ClaimData, which
 * splits into application data, claim and claimant details, insurer response, interim settlement
 * packs, the stage 2 and court packs, and timeouts. Each nested class is named after its dotted
 * contract path, so ClaimDataInterimSettlementPackLossesToDate sits at
 * claimData.interimSettlementPackList.interimSettlementPack.lossesToDate. No class here has a
 * constructor or initializers, so any section missing from the response stays null, and callers
 * must check each level before going deeper.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The claim as the GET claims/{id} route returns it.
    /// </summary>
    [DataContract(Name = "getClaim_claimData")]
    public class GetClaimClaimData
    {
        /// <summary>
        /// The whole claim sits one level down under "data", so sections are reached as
        /// Data.ApplicationData, Data.InsurerResponse and so on.
        /// </summary>
        [DataMember(Name = "data", EmitDefaultValue = false)]
        public ClaimData Data { get; set; }
    }

    [DataContract(Name = "claimData")]
    public class ClaimData
    {
        [DataMember(Name = "applicationData", EmitDefaultValue = false)]
        public ClaimDataApplicationData ApplicationData { get; set; }

        [DataMember(Name = "claimAndClaimantDetails", EmitDefaultValue = false)]
        public ClaimDataClaimAndClaimantDetails ClaimAndClaimantDetails { get; set; }

        [DataMember(Name = "insurerResponse", EmitDefaultValue = false)]
        public ClaimDataInsurerResponse InsurerResponse { get; set; }

        /// <summary>
        /// The packs are a list wrapped in its own object, so reaching one pack takes
        /// InterimSettlementPackList.InterimSettlementPack[i], and either level may be null.
        /// </summary>
        [DataMember(Name = "interimSettlementPackList", EmitDefaultValue = false)]
        public ClaimDataInterimSettlementPackList InterimSettlementPackList { get; set; }

        [DataMember(Name = "stage2SettlementPack", EmitDefaultValue = false)]
        public Stage2SettlementPack Stage2SettlementPack { get; set; }

        [DataMember(Name = "stage2AdditionalDamagesPack", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPack Stage2AdditionalDamagesPack { get; set; }

        [DataMember(Name = "courtProceedingsPack", EmitDefaultValue = false)]
        public CourtProceedingsPack CourtProceedingsPack { get; set; }

        [DataMember(Name = "timeouts", EmitDefaultValue = false)]
        public Timeouts Timeouts { get; set; }
    }

    /// <summary>
    /// Collects the claim's process state as separate nullable sections: ids, exit details, a fraud
    /// statement and an interim pack rejection comment.
    /// </summary>
    [DataContract(Name = "claimData.applicationData")]
    public class ClaimDataApplicationData
    {
        [DataMember(Name = "applicationIds", EmitDefaultValue = false)]
        public CtApplicationIds ApplicationIds { get; set; }

        [DataMember(Name = "exitProcess", EmitDefaultValue = false)]
        public ClaimDataApplicationDataExitProcess ExitProcess { get; set; }

        [DataMember(Name = "fraudStated", EmitDefaultValue = false)]
        public CtReject2 FraudStated { get; set; }

        [DataMember(Name = "interimPackRejected", EmitDefaultValue = false)]
        public ClaimDataApplicationDataInterimPackRejected InterimPackRejected { get; set; }
    }

    [DataContract(Name = "claimData.applicationData.exitProcess")]
    public class ClaimDataApplicationDataExitProcess
    {
        [DataMember(Name = "exitCm", EmitDefaultValue = false)]
        public CtExitCm ExitCm { get; set; }

        /// <summary>
        /// Uses the same CtExitCm type as ExitCm, so both exits carry the same set of fields.
        /// </summary>
        [DataMember(Name = "exitCr", EmitDefaultValue = false)]
        public CtExitCm ExitCr { get; set; }
    }

    [DataContract(Name = "claimData.applicationData.interimPackRejected")]
    public class ClaimDataApplicationDataInterimPackRejected
    {
        [DataMember(Name = "interimPackRejectionComment", EmitDefaultValue = false)]
        public string InterimPackRejectionComment { get; set; }
    }

    [DataContract(Name = "claimData.claimAndClaimantDetails")]
    public class ClaimDataClaimAndClaimantDetails
    {
        [DataMember(Name = "claimantDetails", EmitDefaultValue = false)]
        public CtClaimantDetails ClaimantDetails { get; set; }

        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public CtClaimantRepresentative ClaimantRepresentative { get; set; }

        [DataMember(Name = "defendantDetails", EmitDefaultValue = false)]
        public CtDefendantDetails DefendantDetails { get; set; }
    }

    /// <summary>
    /// The insurer's reply reuses the liability and services types, but its defendant details are a
    /// local class holding only a date of birth, not the CtDefendantDetails used in the claimant
    /// section.
    /// </summary>
    [DataContract(Name = "claimData.insurerResponse")]
    public class ClaimDataInsurerResponse
    {
        [DataMember(Name = "defendantDetails", EmitDefaultValue = false)]
        public ClaimDataInsurerResponseDefendantDetails DefendantDetails { get; set; }

        [DataMember(Name = "liabilityCausation", EmitDefaultValue = false)]
        public CtLiabilityCausation LiabilityCausation { get; set; }

        [DataMember(Name = "providedServices", EmitDefaultValue = false)]
        public CtProvidedServices ProvidedServices { get; set; }
    }

    [DataContract(Name = "claimData.insurerResponse.defendantDetails")]
    public class ClaimDataInsurerResponseDefendantDetails
    {
        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public ClaimDataInsurerResponseDefendantDetailsPersonalDetails PersonalDetails { get; set; }
    }

    [DataContract(Name = "claimData.insurerResponse.defendantDetails.personalDetails")]
    public class ClaimDataInsurerResponseDefendantDetailsPersonalDetails
    {
        /// <summary>
        /// A non-nullable DateTime, so an absent date reads back as DateTime.MinValue, and that
        /// same value is what is left out when writing.
        /// </summary>
        [DataMember(Name = "defendantsDob", EmitDefaultValue = false)]
        public DateTime DefendantsDob { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList")]
    public class ClaimDataInterimSettlementPackList
    {
        /// <summary>
        /// Null rather than empty when the response has no interim packs, because nothing creates
        /// the list.
        /// </summary>
        [DataMember(Name = "interimSettlementPack", EmitDefaultValue = false)]
        public List<ClaimDataInterimSettlementPack> InterimSettlementPack { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList.interimSettlementPack")]
    public class ClaimDataInterimSettlementPack
    {
        /// <summary>
        /// A zero is omitted on output because this int has EmitDefaultValue false, so a pack read
        /// without this member also shows 0.
        /// </summary>
        [DataMember(Name = "interimPaymentNumber", EmitDefaultValue = false)]
        public int InterimPaymentNumber { get; set; }

        [DataMember(Name = "interimPayment", EmitDefaultValue = false)]
        public ClaimDataInterimSettlementPackInterimPayment InterimPayment { get; set; }

        [DataMember(Name = "lossesToDate", EmitDefaultValue = false)]
        public ClaimDataInterimSettlementPackLossesToDate LossesToDate { get; set; }

        /// <summary>
        /// Reuses the stage 2 pack's representative type, so the defendant representative in each
        /// interim pack has the same fields.
        /// </summary>
        [DataMember(Name = "defendantRepresentative", EmitDefaultValue = false)]
        public Stage2SettlementPackDefendantRepresentative DefendantRepresentative { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList.interimSettlementPack.interimPayment")]
    public class ClaimDataInterimSettlementPackInterimPayment
    {
        [DataMember(Name = "claimantRequestForInterimPayment", EmitDefaultValue = false)]
        public CtClaimantRequestForInterimPayment ClaimantRequestForInterimPayment { get; set; }

        [DataMember(Name = "defendantResponsesToInterimPaymentRequest", EmitDefaultValue = false)]
        public CtDefendantResponsesToInterimPaymentRequest DefendantResponsesToInterimPaymentRequest { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList.interimSettlementPack.lossesToDate")]
    public class ClaimDataInterimSettlementPackLossesToDate
    {
        [DataMember(Name = "defendantReplies", EmitDefaultValue = false)]
        public ClaimDataInterimSettlementPackLossesToDateDefendantReplies DefendantReplies { get; set; }

        [DataMember(Name = "total", EmitDefaultValue = false)]
        public ClaimDataInterimSettlementPackLossesToDateTotal Total { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList.interimSettlementPack.lossesToDate.defendantReplies")]
    public class ClaimDataInterimSettlementPackLossesToDateDefendantReplies
    {
        /// <summary>
        /// Elements use the interim-pack subclass of CurrentDefendantResponse, so each carries the
        /// shared loss type, offered value, contribution and dispute fields.
        /// </summary>
        [DataMember(Name = "defendantResponse", EmitDefaultValue = false)]
        public List<InterimSettlementPackLossesToDateDefendantRepliesDefendantResponse> DefendantResponse { get; set; }
    }

    [DataContract(Name = "claimData.interimSettlementPackList.interimSettlementPack.lossesToDate.total")]
    public class ClaimDataInterimSettlementPackLossesToDateTotal
    {
        /// <summary>
        /// The totals are nested twice, as lossesToDate.total.lossesTotal, before the CtTotal
        /// values are reached.
        /// </summary>
        [DataMember(Name = "lossesTotal", EmitDefaultValue = false)]
        public CtTotal LossesTotal { get; set; }
    }
}

/*
 * Data contracts for the stage-2 settlement pack and the additional damages pack as the claims
 * portal returns them, each type named after its dotted path in the message. Only the CRU
 * reference and losses-to-date types carry members; the rest are empty, so data sent under those
 * paths is not kept on deserialisation. Every member sets EmitDefaultValue false, so a null
 * property is left out of serialised output rather than written as null.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Used by the defendant representative type below; each of its two strings is omitted when
    /// null.
    /// </summary>
    [DataContract(Name = "ctCruReference")]
    public class CtCruReference
    {
        [DataMember(Name = "cruReferenceNumber", EmitDefaultValue = false)]
        public string CruReferenceNumber { get; set; }

        [DataMember(Name = "cruComment", EmitDefaultValue = false)]
        public string CruComment { get; set; }
    }

    [DataContract(Name = "stage2SettlementPack.defendantRepresentative")]
    public class Stage2SettlementPackDefendantRepresentative
    {
        [DataMember(Name = "cruReference", EmitDefaultValue = false)]
        public CtCruReference CruReference { get; set; }
    }

    /// <summary>
    /// The losses-to-date block holds the defendant's replies and the running total, each nested
    /// one level down under its own wrapper type.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.lossesToDate")]
    public class Stage2SettlementPackLossesToDate
    {
        [DataMember(Name = "defendantReplies", EmitDefaultValue = false)]
        public Stage2SettlementPackLossesToDateDefendantReplies DefendantReplies { get; set; }

        [DataMember(Name = "total", EmitDefaultValue = false)]
        public Stage2SettlementPackLossesToDateTotal Total { get; set; }
    }

    [DataContract(Name = "stage2SettlementPack.lossesToDate.defendantReplies")]
    public class Stage2SettlementPackLossesToDateDefendantReplies
    {
        /// <summary>
        /// A list, so the portal may return several responses. A null list is left out, but an
        /// empty list is still written.
        /// </summary>
        [DataMember(Name = "currentDefendantResponse", EmitDefaultValue = false)]
        public List<CurrentDefendantResponse> CurrentDefendantResponse { get; set; }
    }

    [DataContract(Name = "stage2SettlementPack.lossesToDate.total")]
    public class Stage2SettlementPackLossesToDateTotal
    {
        [DataMember(Name = "currentTotal", EmitDefaultValue = false)]
        public CtTotal CurrentTotal { get; set; }
    }

    /// <summary>
    /// An empty contract: the class exists only for its name, and any fields sent under it are not
    /// kept.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.lastExtendedTime")]
    public class Stage2SettlementPackLastExtendedTime
    {
    }

    [DataContract(Name = "stage2SettlementPack.medicalReport")]
    public class Stage2SettlementPackMedicalReport
    {
    }

    [DataContract(Name = "stage2SettlementPack.claimantRepresentative.companyDetails.address")]
    public class Stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress
    {
    }

    /// <summary>
    /// Inherits both losses-to-date members, so the additional damages pack reads the same
    /// defendant replies and total under its own contract name.
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack.lossesToDate")]
    public class Stage2AdditionalDamagesPackLossesToDate : Stage2SettlementPackLossesToDate
    {
    }

    /// <summary>
    /// Adds nothing to its base, so it carries whatever members the settlement-pack final agreement
    /// details define.
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack.agreementData.finalAgreementDetails")]
    public class Stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails : Stage2SettlementPackAgreementDataFinalAgreementDetails
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPack.claimantRepresentative")]
    public class Stage2AdditionalDamagesPackClaimantRepresentative
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPack.defendantRepresentative")]
    public class Stage2AdditionalDamagesPackDefendantRepresentative
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPack.lastExtendedTime")]
    public class Stage2AdditionalDamagesPackLastExtendedTime
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPack.medicalReport")]
    public class Stage2AdditionalDamagesPackMedicalReport
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPack.phase2ClaimantDefendantDates")]
    public class Stage2AdditionalDamagesPackPhase2ClaimantDefendantDates
    {
    }

    /// <summary>
    /// Empty like the other shells, so preCalculatedTimeouts data for either pack is not kept.
    /// </summary>
    [DataContract(Name = "timeouts.preCalculatedTimeouts.stage2SettlementPack")]
    public class TimeoutsPreCalculatedTimeoutsStage2SettlementPack
    {
    }

    [DataContract(Name = "timeouts.preCalculatedTimeouts.stage2AdditionalDamagesPack")]
    public class TimeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack
    {
    }
}

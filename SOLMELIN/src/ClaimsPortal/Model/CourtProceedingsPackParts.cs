/*
 * Parts of the court proceedings pack as returned by the claims service. They cover losses to date
 * with the defendant's replies and the disputed disbursements list. Three further named parts have
 * no members of their own.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "courtProceedingsPack.lossesToDate")]
    public class CourtProceedingsPackLossesToDate
    {
        [DataMember(Name = "defendantReplies", EmitDefaultValue = false)]
        public CourtProceedingsPackLossesToDateDefendantReplies DefendantReplies { get; set; }
    }

    [DataContract(Name = "courtProceedingsPack.disbursmentDisputed")]
    public class CourtProceedingsPackDisbursmentDisputed
    {
        /// <summary>
        /// Holds the shared base type, which the request side extends. A null list is omitted on
        /// write, and an empty one is written as [].
        /// </summary>
        [DataMember(Name = "disbursementDisputedRequestResponse", EmitDefaultValue = false)]
        public List<CtDisbursementDisputedRequestResponse> DisbursementDisputedRequestResponse { get; set; }
    }

    [DataContract(Name = "courtProceedingsPack.defendantRepresentative.defendantsInsurer")]
    public class CourtProceedingsPackDefendantRepresentativeDefendantsInsurer
    {
    }

    [DataContract(Name = "courtProceedingsPack.phase2ClaimantDefendantDates.claimantRepresentativeDates")]
    public class CourtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates
    {
    }

    [DataContract(Name = "courtProceedingsPack.phase2ClaimantDefendantDates.defendantRepresentativeDates")]
    public class CourtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates
    {
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// This is an &#x27;aggregate&#x27; that includes all data exchanged between claimant and defendant up to the point of final agreement.  Either the claimant or the defendant can set the (aggregated) &#x27;agreed amount&#x27; as correct prior to completing the previous attribute payload and the system must not enforce a record in every array e.g. &#x27;claimant replies&#x27; or \&quot;defendant \&quot;to claimant replies&#x27;
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack.agreementData")]
    public class Stage2AdditionalDamagesPackAgreementData : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2AdditionalDamagesPackAgreementData" /> class.
        /// </summary>
        /// <param name="claimantResponsesToDefendantReplies">claimantResponsesToDefendantReplies (default to null).</param>
        /// <param name="defendantResponsesToClaimantReplies">defendantResponsesToClaimantReplies (default to null).</param>
        /// <param name="finalAgreementDetails">finalAgreementDetails (default to null).</param>
        public Stage2AdditionalDamagesPackAgreementData(List<Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies> claimantResponsesToDefendantReplies = default(List<Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies>), List<Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies> defendantResponsesToClaimantReplies = default(List<Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies>), Stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails finalAgreementDetails = default(Stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails))
        {
            // Any of the three may be null, and the lists need not hold a record each. A null
            // member is left out of the JSON, while an empty list is written as [].
            ClaimantResponsesToDefendantReplies = claimantResponsesToDefendantReplies;
            DefendantResponsesToClaimantReplies = defendantResponsesToClaimantReplies;
            FinalAgreementDetails = finalAgreementDetails;
        }

        /// <summary>
        /// Gets or Sets ClaimantResponsesToDefendantReplies
        /// </summary>
        [DataMember(Name = "claimantResponsesToDefendantReplies", EmitDefaultValue = false)]
        public List<Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies> ClaimantResponsesToDefendantReplies { get; set; }

        /// <summary>
        /// Gets or Sets DefendantResponsesToClaimantReplies
        /// </summary>
        [DataMember(Name = "defendantResponsesToClaimantReplies", EmitDefaultValue = false)]
        public List<Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies> DefendantResponsesToClaimantReplies { get; set; }

        /// <summary>
        /// Gets or Sets FinalAgreementDetails
        /// </summary>
        [DataMember(Name = "finalAgreementDetails", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails FinalAgreementDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2AdditionalDamagesPackAgreementData {\n");
            // The reply lists print as their type name, not their entries; ToJson shows each
            // reply.
            sb.Append("  ClaimantResponsesToDefendantReplies: ").Append(ClaimantResponsesToDefendantReplies).Append("\n");
            sb.Append("  DefendantResponsesToClaimantReplies: ").Append(DefendantResponsesToClaimantReplies).Append("\n");
            sb.Append("  FinalAgreementDetails: ").Append(FinalAgreementDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Each reply is written as an object in its list, in the order the caller added it.
            // Nothing here sorts replies by date.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields nothing. The 500-character comment rule on each reply is not checked through
            // this aggregate, only by validating that reply.
            yield break;
        }
    }
}

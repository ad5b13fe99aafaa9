/*
 * Holds the defendant side's dates: the insurer's first offer and the reply to the claimant, both
 * as plain DateTime values. DateTime.MinValue marks an unset date and is left out when serialized.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The explicit contract name nests under the parent's name with a dotted path, mirroring where
    /// this object sits.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"stage2SettlementPack.phase2ClaimantDefendantDates.defendantRepresentativeDates")]
    public class Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both parameters default to DateTime.MinValue. Passing only dateOfInsurerFirstOffer
        /// produces JSON with that single key.
        /// </summary>
        public Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates(System.DateTime dateOfInsurerFirstOffer = default(System.DateTime), System.DateTime dateOfReplyToClaimant = default(System.DateTime))
        {
            // DateTime is a value type, so the stored dates are copies and later changes by the
            // caller do not affect them.
            this.DateOfInsurerFirstOffer = dateOfInsurerFirstOffer;
            this.DateOfReplyToClaimant = dateOfReplyToClaimant;
        }

        /// <summary>
        /// A date of exactly 0001-01-01T00:00:00 is treated as the default and omitted; any other
        /// value is written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"dateOfInsurerFirstOffer", EmitDefaultValue = false)]
        public System.DateTime DateOfInsurerFirstOffer { get; set; }

        /// <summary>
        /// Same default rule as the first offer date: MinValue produces no key.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"dateOfReplyToClaimant", EmitDefaultValue = false)]
        public System.DateTime DateOfReplyToClaimant { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates {\n");
            // Each date is formatted with the current culture through Append(object). An unset
            // date prints as MinValue instead of being skipped as in JSON.
            sb.Append("  DateOfInsurerFirstOffer: ").Append(this.DateOfInsurerFirstOffer).Append("\n");
            sb.Append("  DateOfReplyToClaimant: ").Append(this.DateOfReplyToClaimant).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Indented JSON with ISO dates; unset dates do not appear at all.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Explicit interface member with an empty iterator, so Validator reports no errors
            // from it for any dates.
            yield break;
        }
    }

}

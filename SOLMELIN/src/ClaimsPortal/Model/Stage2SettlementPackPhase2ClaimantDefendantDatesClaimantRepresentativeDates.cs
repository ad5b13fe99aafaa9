/*
 * Carries the two claimant-side dates as non-nullable DateTime values. A DateTime cannot be null,
 * so an unset date is DateTime.MinValue. That is what the constructor defaults to, and the
 * serializers leave it out.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The contract name is given explicitly, so renaming the class does not change the name
    /// written by DataContractSerializer.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"stage2SettlementPack.phase2ClaimantDefendantDates.claimantRepresentativeDates")]
    public class Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// With no arguments both dates are 0001-01-01. Passing only dateOfClaimantFirstOffer
        /// leaves DateOfClaimantReplyToInsurer at MinValue.
        /// </summary>
        public Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates(System.DateTime dateOfClaimantFirstOffer = default(System.DateTime), System.DateTime dateOfClaimantReplyToInsurer = default(System.DateTime))
        {
            this.DateOfClaimantFirstOffer = dateOfClaimantFirstOffer;
            this.DateOfClaimantReplyToInsurer = dateOfClaimantReplyToInsurer;
        }

        /// <summary>
        /// With EmitDefaultValue = false, a date equal to DateTime.MinValue is skipped. So JSON
        /// holding only dateOfClaimantFirstOffer means the reply date was left at its default.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"dateOfClaimantFirstOffer", EmitDefaultValue = false)]
        public System.DateTime DateOfClaimantFirstOffer { get; set; }

        /// <summary>
        /// Only exactly 0001-01-01T00:00:00 counts as the default; any later value is written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"dateOfClaimantReplyToInsurer", EmitDefaultValue = false)]
        public System.DateTime DateOfClaimantReplyToInsurer { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates {\n");
            // The DateTime goes through Append(object) and is formatted with the current culture.
            // The text therefore varies with machine settings and includes the time part even for
            // a date-only value.
            sb.Append("  DateOfClaimantFirstOffer: ").Append(this.DateOfClaimantFirstOffer).Append("\n");
            sb.Append("  DateOfClaimantReplyToInsurer: ").Append(this.DateOfClaimantReplyToInsurer).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Non-default dates are written in Newtonsoft's ISO 8601 form, not the culture format
            // used by ToString.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Yields no results, so neither a date left at MinValue nor the order of the two dates
            // is checked here.
            yield break;
        }
    }

}

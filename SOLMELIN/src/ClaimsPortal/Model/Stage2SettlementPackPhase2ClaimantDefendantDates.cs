/*
 * Groups the claimant-side and defendant-side date objects into one node that serializes under
 * camel-case names. The constructor only stores the two references it is given. ToString and
 * ToJson walk down into the nested objects, while Validate reports nothing, so no rule ties the
 * two groups together.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// DataContractSerializer writes this type under the explicit contract name. Newtonsoft also
    /// honours DataContract, so only members marked DataMember reach the JSON.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"stage2SettlementPack.phase2ClaimantDefendantDates")]
    public class Stage2SettlementPackPhase2ClaimantDefendantDates : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both arguments default to null, so the object can be built empty and filled later
        /// through the public setters.
        /// </summary>
        public Stage2SettlementPackPhase2ClaimantDefendantDates(Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates claimantRepresentativeDates = default(Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates), Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates defendantRepresentativeDates = default(Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates))
        {
            // The caller's objects are stored by reference, so later changes to them show through
            // this object.
            this.ClaimantRepresentativeDates = claimantRepresentativeDates;
            this.DefendantRepresentativeDates = defendantRepresentativeDates;
        }

        /// <summary>
        /// EmitDefaultValue = false drops the key when the reference is null, so a missing side is
        /// absent from the output rather than written as null.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"claimantRepresentativeDates", EmitDefaultValue = false)]
        public Stage2SettlementPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates ClaimantRepresentativeDates { get; set; }

        /// <summary>
        /// Same rule as the claimant side: a null group produces no key.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"defendantRepresentativeDates", EmitDefaultValue = false)]
        public Stage2SettlementPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates DefendantRepresentativeDates { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class Stage2SettlementPackPhase2ClaimantDefendantDates {\n");
            // Append(object) calls the nested object's own ToString, so its multi-line block is
            // embedded after the label. A null side appends nothing and leaves the label empty.
            sb.Append("  ClaimantRepresentativeDates: ").Append(this.ClaimantRepresentativeDates).Append("\n");
            sb.Append("  DefendantRepresentativeDates: ").Append(this.DefendantRepresentativeDates).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Key names and the omission of null members come from the DataMember attributes, not
            // from the property names.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Because this is an explicit implementation, it is reachable only through an
            // IValidatableObject reference. It yields an empty sequence and does not descend into
            // the nested objects.
            yield break;
        }
    }

}

using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contract for the court proceedings stage. It wraps a single nested deadline group.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.courtProceedingsPack")]
    public class TimeoutsPreCalculatedTimeoutsCourtProceedingsPack : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// The only argument is optional, and a null group is left out of data-contract output.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsCourtProceedingsPack(TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings courtProceedings = default(TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings))
        {
            this.CourtProceedings = courtProceedings;
        }

        /// <summary>
        /// The extra nesting level is part of the contract path, so flattening it would change the
        /// serialized shape.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"courtProceedings", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings CourtProceedings { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsCourtProceedingsPack {\n");
            // The nested group prints as its own block, or as nothing when it is null.
            sb.Append("  CourtProceedings: ").Append(this.CourtProceedings).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Validation always succeeds, including when the group is null.
            yield break;
        }
    }

}

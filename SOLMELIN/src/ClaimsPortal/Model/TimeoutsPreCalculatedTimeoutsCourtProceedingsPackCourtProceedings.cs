using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contract for the deadline to issue court proceedings.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.courtProceedingsPack.courtProceedings")]
    public class TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// The deadline is free text. No date format is enforced.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings(string courtProceedingsTimeout = default(string))
        {
            this.CourtProceedingsTimeout = courtProceedingsTimeout;
        }

        /// <summary>
        /// A null deadline is omitted, but an empty string is still written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"courtProceedingsTimeout", EmitDefaultValue = false)]
        public string CourtProceedingsTimeout { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsCourtProceedingsPackCourtProceedings {\n");
            // A null value prints only the label.
            sb.Append("  CourtProceedingsTimeout: ").Append(this.CourtProceedingsTimeout).Append("\n");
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
            // Validation always succeeds. Format is not checked.
            yield break;
        }
    }

}

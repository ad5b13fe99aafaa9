/*
 * Holds two timeout values for the insurer case as raw strings. No parsing or format check happens
 * here, so whatever text arrives is stored, printed and serialized unchanged, except that a null
 * value is left out of JSON.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The contract name places this type under the claim notification form path.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.claimNotificationForm.insurer")]
    public class TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both strings default to null, so a bare instance serializes to an empty object.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer(string liabilityDecisionTimeout = default(string), string stage1PaymentTimeout = default(string))
        {
            this.LiabilityDecisionTimeout = liabilityDecisionTimeout;
            this.Stage1PaymentTimeout = stage1PaymentTimeout;
        }

        /// <summary>
        /// This is a string, not a DateTime or TimeSpan, so reading its content is left to other
        /// code. An empty string is not the default and is still written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"liabilityDecisionTimeout", EmitDefaultValue = false)]
        public string LiabilityDecisionTimeout { get; set; }

        /// <summary>
        /// Same handling as the liability timeout: null is omitted and any other text is kept as
        /// is.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"stage1PaymentTimeout", EmitDefaultValue = false)]
        public string Stage1PaymentTimeout { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer {\n");
            // Strings are appended directly, so a null prints nothing after the label.
            sb.Append("  LiabilityDecisionTimeout: ").Append(this.LiabilityDecisionTimeout).Append("\n");
            sb.Append("  Stage1PaymentTimeout: ").Append(this.Stage1PaymentTimeout).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Values are written exactly as stored, with null ones left out.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Yields nothing, so neither timeout is required or format-checked.
            yield break;
        }
    }

}

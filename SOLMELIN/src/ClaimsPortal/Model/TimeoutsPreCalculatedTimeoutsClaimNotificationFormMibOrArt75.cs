/*
 * Holds the same two string timeouts as the insurer group, but under its own contract name and
 * JSON key. The two groups can be told apart only by which property of the claim notification form
 * holds them.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The dotted contract name ends in mibOrArt75 instead of insurer, which is the only wire-level
    /// difference from the insurer type.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.claimNotificationForm.mibOrArt75")]
    public class TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75 : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both parameters are optional and default to null.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75(string liabilityDecisionTimeout = default(string), string stage1PaymentTimeout = default(string))
        {
            this.LiabilityDecisionTimeout = liabilityDecisionTimeout;
            this.Stage1PaymentTimeout = stage1PaymentTimeout;
        }

        /// <summary>
        /// No parsing happens here, so an empty string is kept and written while null is omitted.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"liabilityDecisionTimeout", EmitDefaultValue = false)]
        public string LiabilityDecisionTimeout { get; set; }

        /// <summary>
        /// Stored and written as raw text, like the liability timeout.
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
            sb.Append("class TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75 {\n");
            // A null value leaves the label with nothing after it.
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
            // Output uses the camel-case keys from the DataMember attributes.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Empty iterator: values in any format pass.
            yield break;
        }
    }

}

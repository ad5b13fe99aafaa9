using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contract for the interim payment deadline in the high-payment branch.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.interimSettlementPack.highPayment")]
    public class TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// A single optional deadline stored as text.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment(string interimPaymentTimeout = default(string))
        {
            this.InterimPaymentTimeout = interimPaymentTimeout;
        }

        /// <summary>
        /// A null deadline is omitted, but an empty string is still written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"interimPaymentTimeout", EmitDefaultValue = false)]
        public string InterimPaymentTimeout { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment {\n");
            // A null value prints only the label.
            sb.Append("  InterimPaymentTimeout: ").Append(this.InterimPaymentTimeout).Append("\n");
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
            // Validation always succeeds.
            yield break;
        }
    }

}

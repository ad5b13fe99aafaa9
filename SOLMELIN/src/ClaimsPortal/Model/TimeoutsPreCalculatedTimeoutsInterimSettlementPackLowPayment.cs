using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contract for the interim payment deadline in the low-payment branch.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.interimSettlementPack.lowPayment")]
    public class TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// A single optional deadline stored as text.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment(string interimPaymentTimeout = default(string))
        {
            this.InterimPaymentTimeout = interimPaymentTimeout;
        }

        /// <summary>
        /// This has the same key name as the high-payment branch, so only the parent member tells
        /// the two apart.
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
            sb.Append("class TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment {\n");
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

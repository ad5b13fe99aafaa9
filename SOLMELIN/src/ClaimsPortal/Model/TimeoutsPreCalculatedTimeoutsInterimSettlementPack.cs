/*
 * Pairs a low-payment and a high-payment timeout object for the interim settlement pack. The two
 * are separate types with the same single interimPaymentTimeout member, so the branch a value
 * belongs to is carried only by which property holds it.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Named under the pre-calculated timeouts path with a dotted contract name.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.interimSettlementPack")]
    public class TimeoutsPreCalculatedTimeoutsInterimSettlementPack : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both default to null, so either branch can be supplied alone.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPack(TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment lowPayment = default(TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment), TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment highPayment = default(TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment))
        {
            // The caller's objects are stored by reference without copying.
            this.LowPayment = lowPayment;
            this.HighPayment = highPayment;
        }

        /// <summary>
        /// A null low-payment branch produces no key.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"lowPayment", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPackLowPayment LowPayment { get; set; }

        /// <summary>
        /// The high-payment branch follows the same omission rule and is independent of the low
        /// one.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"highPayment", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPackHighPayment HighPayment { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsInterimSettlementPack {\n");
            // The nested object's ToString text is inserted after the label, or nothing if it is
            // null.
            sb.Append("  LowPayment: ").Append(this.LowPayment).Append("\n");
            sb.Append("  HighPayment: ").Append(this.HighPayment).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // JSON nests lowPayment and highPayment objects when they are set.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Yields no results and does not check the nested branches.
            yield break;
        }
    }

}

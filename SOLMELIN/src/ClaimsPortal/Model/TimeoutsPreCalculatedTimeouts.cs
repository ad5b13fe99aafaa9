/*
 * Gathers five pre-calculated timeout groups, one per form or pack, into one node. Each group is
 * an independent reference: the constructor assigns whichever ones are passed, serialization
 * leaves out the null ones, and ToString embeds each group's own multi-line text. Nothing here
 * computes a timeout; the values arrive already filled in the nested objects.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The explicit contract name keeps the dotted path of this node under the timeouts contract.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts")]
    public class TimeoutsPreCalculatedTimeouts : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// All five parameters are optional and null by default. A caller can pass, for example,
        /// only claimNotificationForm and interimSettlementPack, and the JSON then contains just
        /// those two keys.
        /// </summary>
        public TimeoutsPreCalculatedTimeouts(TimeoutsPreCalculatedTimeoutsClaimNotificationForm claimNotificationForm = default(TimeoutsPreCalculatedTimeoutsClaimNotificationForm), TimeoutsPreCalculatedTimeoutsInterimSettlementPack interimSettlementPack = default(TimeoutsPreCalculatedTimeoutsInterimSettlementPack), TimeoutsPreCalculatedTimeoutsStage2SettlementPack stage2SettlementPack = default(TimeoutsPreCalculatedTimeoutsStage2SettlementPack), TimeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack stage2AdditionalDamagesPack = default(TimeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack), TimeoutsPreCalculatedTimeoutsCourtProceedingsPack courtProceedingsPack = default(TimeoutsPreCalculatedTimeoutsCourtProceedingsPack))
        {
            // Plain reference assignment: the nested objects are shared with the caller, so later
            // changes to them show up in this object.
            this.ClaimNotificationForm = claimNotificationForm;
            this.InterimSettlementPack = interimSettlementPack;
            this.Stage2SettlementPack = stage2SettlementPack;
            this.Stage2AdditionalDamagesPack = stage2AdditionalDamagesPack;
            this.CourtProceedingsPack = courtProceedingsPack;
        }

        /// <summary>
        /// Each of the five members is optional on output: a null group produces no key and no null
        /// value.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"claimNotificationForm", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsClaimNotificationForm ClaimNotificationForm { get; set; }

        /// <summary>
        /// Holds the low- and high-payment interim timeouts as one nested object.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"interimSettlementPack", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsInterimSettlementPack InterimSettlementPack { get; set; }

        /// <summary>
        /// Independent of the other groups; setting it does not require or clear any of them.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"stage2SettlementPack", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsStage2SettlementPack Stage2SettlementPack { get; set; }

        /// <summary>
        /// Same null-omission rule as the other four groups.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"stage2AdditionalDamagesPack", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack Stage2AdditionalDamagesPack { get; set; }

        /// <summary>
        /// The last of the five groups, serialized under courtProceedingsPack when not null.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"courtProceedingsPack", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsCourtProceedingsPack CourtProceedingsPack { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // The output lists all five labels every time, in declaration order.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeouts {\n");
            // Nested ToString output is inserted verbatim, so its inner lines keep their own
            // two-space indent instead of nesting deeper, and the trailing newline after it leaves
            // a blank line.
            sb.Append("  ClaimNotificationForm: ").Append(this.ClaimNotificationForm).Append("\n");
            sb.Append("  InterimSettlementPack: ").Append(this.InterimSettlementPack).Append("\n");
            sb.Append("  Stage2SettlementPack: ").Append(this.Stage2SettlementPack).Append("\n");
            sb.Append("  Stage2AdditionalDamagesPack: ").Append(this.Stage2AdditionalDamagesPack).Append("\n");
            // A null group shows as its label with nothing after it, unlike JSON, where the key
            // disappears.
            sb.Append("  CourtProceedingsPack: ").Append(this.CourtProceedingsPack).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Indented JSON nests each non-null group as an object under its camel-case key.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Returns no results and does not descend into the five groups, so problems inside
            // them are not reported through this object.
            yield break;
        }
    }

}

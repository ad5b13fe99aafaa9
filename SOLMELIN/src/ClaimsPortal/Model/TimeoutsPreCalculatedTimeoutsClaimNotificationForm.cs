/*
 * Splits the claim notification form timeouts into an insurer group and a group named MibOrArt75.
 * Both are separate objects of the same shape, each holding a liability-decision timeout and a
 * stage-1 payment timeout. Either may be null, in which case its key is omitted and its ToString
 * label stays empty.
 */
using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Named as a child of the pre-calculated timeouts contract with a dotted path.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.preCalculatedTimeouts.claimNotificationForm")]
    public class TimeoutsPreCalculatedTimeoutsClaimNotificationForm : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both groups default to null, so the form can carry one, both or neither.
        /// </summary>
        public TimeoutsPreCalculatedTimeoutsClaimNotificationForm(TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer insurer = default(TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer), TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75 mibOrArt75 = default(TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75))
        {
            // References are stored as given; the caller's objects are shared, not copied.
            this.Insurer = insurer;
            this.MibOrArt75 = mibOrArt75;
        }

        /// <summary>
        /// A null insurer group is omitted from the serialized output.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"insurer", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsClaimNotificationFormInsurer Insurer { get; set; }

        /// <summary>
        /// Same null-omission rule; the name is used as it stands.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"mibOrArt75", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeoutsClaimNotificationFormMibOrArt75 MibOrArt75 { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsPreCalculatedTimeoutsClaimNotificationForm {\n");
            // Each nested group prints its own class header and fields under this label.
            sb.Append("  Insurer: ").Append(this.Insurer).Append("\n");
            sb.Append("  MibOrArt75: ").Append(this.MibOrArt75).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The JSON holds up to two child objects, insurer and mibOrArt75.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Empty iterator; the nested groups are not validated from here.
            yield break;
        }
    }

}

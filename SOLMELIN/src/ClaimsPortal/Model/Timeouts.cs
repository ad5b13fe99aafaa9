using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Root contract for a claim's deadlines. It holds the deadline currently in force and the
    /// deadlines computed ahead of time.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts")]
    public class Timeouts : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Either part may be null. A null part is left out of data-contract output.
        /// </summary>
        public Timeouts(TimeoutsCurrentTimeout currentTimeout = default(TimeoutsCurrentTimeout), TimeoutsPreCalculatedTimeouts preCalculatedTimeouts = default(TimeoutsPreCalculatedTimeouts))
        {
            this.CurrentTimeout = currentTimeout;
            this.PreCalculatedTimeouts = preCalculatedTimeouts;
        }

        /// <summary>
        /// Child contract names extend "timeouts." with the property path, so renaming a property
        /// here means renaming the child contracts to match.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"currentTimeout", EmitDefaultValue = false)]
        public TimeoutsCurrentTimeout CurrentTimeout { get; set; }

        [System.Runtime.Serialization.DataMember(Name = @"preCalculatedTimeouts", EmitDefaultValue = false)]
        public TimeoutsPreCalculatedTimeouts PreCalculatedTimeouts { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class Timeouts {\n");
            // Nested models print with their own ToString, so each appears as a multi-line block
            // inside this one.
            sb.Append("  CurrentTimeout: ").Append(this.CurrentTimeout).Append("\n");
            sb.Append("  PreCalculatedTimeouts: ").Append(this.PreCalculatedTimeouts).Append("\n");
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
            // Validation always succeeds and does not look inside the nested models.
            yield break;
        }
    }

}

using System.Text.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contract for the deadline in force on a claim.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"timeouts.currentTimeout")]
    public class TimeoutsCurrentTimeout : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Both values are free text with no format enforced. A deadline is not parsed as a date
        /// here.
        /// </summary>
        public TimeoutsCurrentTimeout(string selectedTimeOut = default(string), string timeOutType = default(string))
        {
            this.SelectedTimeOut = selectedTimeOut;
            this.TimeOutType = timeOutType;
        }

        /// <summary>
        /// EmitDefaultValue false leaves out a null, but an empty string is still written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"selectedTimeOut", EmitDefaultValue = false)]
        public string SelectedTimeOut { get; set; }

        [System.Runtime.Serialization.DataMember(Name = @"timeOutType", EmitDefaultValue = false)]
        public string TimeOutType { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class TimeoutsCurrentTimeout {\n");
            // A null value appends nothing, so the line shows only its label.
            sb.Append("  SelectedTimeOut: ").Append(this.SelectedTimeOut).Append("\n");
            sb.Append("  TimeOutType: ").Append(this.TimeOutType).Append("\n");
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
            // Validation always succeeds. The two values are not checked against each other.
            yield break;
        }
    }

}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Marks whether stage 1 has been paid for the given activity.
    /// </summary>
    [DataContract(Name = "setStage1PaymentRequest")]
    public class SetStage1PaymentRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage1PaymentRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetStage1PaymentRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage1PaymentRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isStage1Paid">isStage1Paid (required) (default to false).</param>
        public SetStage1PaymentRequest(Guid activityEngineGuid = default(Guid), bool isStage1Paid = false)
        {
            // Defaults to Guid.Empty when not given. No check is made here.
            this.ActivityEngineGuid = activityEngineGuid;
            // False is sent explicitly, so "not paid" is not confused with a missing key.
            this.IsStage1Paid = isStage1Paid;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsStage1Paid
        /// </summary>
        [DataMember(Name = "isStage1Paid", IsRequired = true, EmitDefaultValue = true)]
        public bool IsStage1Paid { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetStage1PaymentRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints True or False. JSON writes lowercase.
            sb.Append("  IsStage1Paid: ").Append(IsStage1Paid).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both members are always written, because EmitDefaultValue is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so even an empty GUID passes validation.
            yield break;
        }
    }
}

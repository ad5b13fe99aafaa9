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
    /// Marks whether stage 21 has been paid for the given activity.
    /// </summary>
    [DataContract(Name = "setStage21PaymentRequest")]
    public class SetStage21PaymentRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage21PaymentRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetStage21PaymentRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage21PaymentRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isStage21Paid">isStage21Paid (required) (default to false).</param>
        public SetStage21PaymentRequest(Guid activityEngineGuid = default(Guid), bool isStage21Paid = false)
        {
            // Defaults to Guid.Empty when omitted, and is stored unchecked.
            this.ActivityEngineGuid = activityEngineGuid;
            // False is always serialized, so the receiver sees an explicit "not paid".
            this.IsStage21Paid = isStage21Paid;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsStage21Paid
        /// </summary>
        [DataMember(Name = "isStage21Paid", IsRequired = true, EmitDefaultValue = true)]
        public bool IsStage21Paid { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetStage21PaymentRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints True or False. JSON writes lowercase.
            sb.Append("  IsStage21Paid: ").Append(IsStage21Paid).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both keys are always emitted, and both are needed when deserializing.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so this object never fails validation.
            yield break;
        }
    }
}

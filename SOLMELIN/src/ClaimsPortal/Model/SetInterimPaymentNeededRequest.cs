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
    /// Sets whether an interim payment is needed for the given activity.
    /// </summary>
    [DataContract(Name = "setInterimPaymentNeededRequest")]
    public class SetInterimPaymentNeededRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetInterimPaymentNeededRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetInterimPaymentNeededRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetInterimPaymentNeededRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isInterimPaymentNeeded">isInterimPaymentNeeded (required) (default to false).</param>
        public SetInterimPaymentNeededRequest(Guid activityEngineGuid = default(Guid), bool isInterimPaymentNeeded = false)
        {
            // Defaults to Guid.Empty when omitted. No check is made here.
            this.ActivityEngineGuid = activityEngineGuid;
            // False means "not needed" and is still serialized, so the key is always present.
            this.IsInterimPaymentNeeded = isInterimPaymentNeeded;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsInterimPaymentNeeded
        /// </summary>
        [DataMember(Name = "isInterimPaymentNeeded", IsRequired = true, EmitDefaultValue = true)]
        public bool IsInterimPaymentNeeded { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetInterimPaymentNeededRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints True or False. JSON uses lowercase true and false.
            sb.Append("  IsInterimPaymentNeeded: ").Append(IsInterimPaymentNeeded).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both keys are always written. When deserializing, both must be present, because
            // IsRequired is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so the required markers bind only during deserialization.
            yield break;
        }
    }
}

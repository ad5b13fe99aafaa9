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
    /// Agreement decision on S2 SPF additional damages for one activity.
    /// </summary>
    [DataContract(Name = "setS2SpfAdditionalDamagesDecisionRequest")]
    public class SetS2SpfAdditionalDamagesDecisionRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetS2SpfAdditionalDamagesDecisionRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetS2SpfAdditionalDamagesDecisionRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetS2SpfAdditionalDamagesDecisionRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isAgreed">isAgreed (required) (default to false).</param>
        public SetS2SpfAdditionalDamagesDecisionRequest(Guid activityEngineGuid = default(Guid), bool isAgreed = false)
        {
            // An omitted GUID becomes Guid.Empty. Nothing here rejects it.
            this.ActivityEngineGuid = activityEngineGuid;
            // The default false means "not agreed" and is sent explicitly, never omitted.
            this.IsAgreed = isAgreed;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsAgreed
        /// </summary>
        [DataMember(Name = "isAgreed", IsRequired = true, EmitDefaultValue = true)]
        public bool IsAgreed { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetS2SpfAdditionalDamagesDecisionRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints the .NET bool form, True or False.
            sb.Append("  IsAgreed: ").Append(IsAgreed).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both keys are always present in the JSON, because EmitDefaultValue is true on both.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so no rule ties the decision to the GUID.
            yield break;
        }
    }
}

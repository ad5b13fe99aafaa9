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
    /// Agreement decision for stage 2 SPF on one activity. It has the same shape as the S2 SPF
    /// additional-damages decision.
    /// </summary>
    [DataContract(Name = "setStage2spfAgreementDecisionRequest")]
    public class SetStage2spfAgreementDecisionRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage2spfAgreementDecisionRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetStage2spfAgreementDecisionRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage2spfAgreementDecisionRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isAgreed">isAgreed (required) (default to false).</param>
        public SetStage2spfAgreementDecisionRequest(Guid activityEngineGuid = default(Guid), bool isAgreed = false)
        {
            // An omitted GUID becomes Guid.Empty and is not rejected.
            this.ActivityEngineGuid = activityEngineGuid;
            // The default false ("not agreed") is still written to the JSON.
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
            sb.Append("class SetStage2spfAgreementDecisionRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints True or False. JSON writes lowercase.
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
            // Both members are always present in the output.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so only presence of the keys is enforced, and only by the
            // serializer.
            yield break;
        }
    }
}

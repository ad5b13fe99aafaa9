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
    /// Records whether a stage 2 SPF counter-offer is needed for the given activity.
    /// </summary>
    [DataContract(Name = "setStage2spfCounterOfferNeededRequest")]
    public class SetStage2spfCounterOfferNeededRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage2spfCounterOfferNeededRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetStage2spfCounterOfferNeededRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetStage2spfCounterOfferNeededRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isStage2SpfCounterOfferNeeded">isStage2SpfCounterOfferNeeded (required) (default to false).</param>
        public SetStage2spfCounterOfferNeededRequest(Guid activityEngineGuid = default(Guid), bool isStage2SpfCounterOfferNeeded = false)
        {
            // Defaults to Guid.Empty when the caller omits it. No check is made here.
            this.ActivityEngineGuid = activityEngineGuid;
            // The JSON key is isStage2SpfCounterOfferNeeded, with a capital S in Spf, unlike the
            // class name. Keep the DataMember name as it is.
            this.IsStage2SpfCounterOfferNeeded = isStage2SpfCounterOfferNeeded;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsStage2SpfCounterOfferNeeded
        /// </summary>
        [DataMember(Name = "isStage2SpfCounterOfferNeeded", IsRequired = true, EmitDefaultValue = true)]
        public bool IsStage2SpfCounterOfferNeeded { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetStage2spfCounterOfferNeededRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // Prints True or False. JSON writes lowercase.
            sb.Append("  IsStage2SpfCounterOfferNeeded: ").Append(IsStage2SpfCounterOfferNeeded).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both keys are always written, because EmitDefaultValue is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors.
            yield break;
        }
    }
}

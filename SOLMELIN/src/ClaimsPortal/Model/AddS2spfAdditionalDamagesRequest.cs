using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// AddS2spfAdditionalDamagesRequest
    /// </summary>
    [DataContract(Name = "addS2spfAdditionalDamagesRequest")]
    public class AddS2spfAdditionalDamagesRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddS2spfAdditionalDamagesRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="stage2SettlementPackAdditionalDamagesRequest">stage2SettlementPackAdditionalDamagesRequest (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected AddS2spfAdditionalDamagesRequest() { }
        /// <summary>
        /// Guid.Empty is allowed. Only a null additional-damages request is refused.
        /// </summary>
        public AddS2spfAdditionalDamagesRequest(Guid activityEngineGuid = default(Guid), Stage2SettlementPackAdditionalDamagesRequest stage2SettlementPackAdditionalDamagesRequest = default(Stage2SettlementPackAdditionalDamagesRequest))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            // to ensure "stage2SettlementPackAdditionalDamagesRequest" is required (not null)
            if (stage2SettlementPackAdditionalDamagesRequest == null)
            {
                // This check rejects only null. An empty nested request object still passes.
                throw new ArgumentNullException("stage2SettlementPackAdditionalDamagesRequest is a required property for AddS2spfAdditionalDamagesRequest and cannot be null");
            }
            else
            {
                this.Stage2SettlementPackAdditionalDamagesRequest = stage2SettlementPackAdditionalDamagesRequest;
            }
        }
        
        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets Stage2SettlementPackAdditionalDamagesRequest
        /// </summary>
        [DataMember(Name = "stage2SettlementPackAdditionalDamagesRequest", IsRequired = true, EmitDefaultValue = true)]
        public Stage2SettlementPackAdditionalDamagesRequest Stage2SettlementPackAdditionalDamagesRequest { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddS2spfAdditionalDamagesRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // This line embeds the nested request's multi-line text dump.
            sb.Append("  Stage2SettlementPackAdditionalDamagesRequest: ").Append(Stage2SettlementPackAdditionalDamagesRequest).Append("\n");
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
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validation does not cascade to the nested request.
            yield break;
        }
    }
}

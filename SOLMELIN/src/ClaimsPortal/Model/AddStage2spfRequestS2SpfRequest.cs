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
    /// AddStage2spfRequestS2SpfRequest
    /// </summary>
    [DataContract(Name = "addStage2spfRequest_s2SpfRequest")]
    public class AddStage2spfRequestS2SpfRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddStage2spfRequestS2SpfRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="stage2SettlementPackRequest">stage2SettlementPackRequest (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected AddStage2spfRequestS2SpfRequest() { }
        /// <summary>
        /// The Guid is stored first and unchecked. The pack argument must be non-null or
        /// construction fails.
        /// </summary>
        public AddStage2spfRequestS2SpfRequest(Guid activityEngineGuid = default(Guid), Stage2SettlementPackRequest stage2SettlementPackRequest = default(Stage2SettlementPackRequest))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            // to ensure "stage2SettlementPackRequest" is required (not null)
            if (stage2SettlementPackRequest == null)
            {
                // A null pack throws here, so objects from this constructor always hold a pack.
                throw new ArgumentNullException("stage2SettlementPackRequest is a required property for AddStage2spfRequestS2SpfRequest and cannot be null");
            }
            else
            {
                this.Stage2SettlementPackRequest = stage2SettlementPackRequest;
            }
        }
        
        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets Stage2SettlementPackRequest
        /// </summary>
        [DataMember(Name = "stage2SettlementPackRequest", IsRequired = true, EmitDefaultValue = true)]
        public Stage2SettlementPackRequest Stage2SettlementPackRequest { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddStage2spfRequestS2SpfRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // This line embeds the nested pack's own multi-line text.
            sb.Append("  Stage2SettlementPackRequest: ").Append(Stage2SettlementPackRequest).Append("\n");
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
            // This type has no rules, and the nested pack is not validated from here.
            yield break;
        }
    }
}

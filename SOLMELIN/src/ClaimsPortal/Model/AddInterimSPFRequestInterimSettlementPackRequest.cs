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
    /// AddInterimSPFRequestInterimSettlementPackRequest
    /// </summary>
    [DataContract(Name = "addInterimSPFRequest_interimSettlementPackRequest")]
    public class AddInterimSPFRequestInterimSettlementPackRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddInterimSPFRequestInterimSettlementPackRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="interimSettlementPackRequest">interimSettlementPackRequest (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected AddInterimSPFRequestInterimSettlementPackRequest() { }
        /// <summary>
        /// Same shape as the other add requests: the Guid is stored unchecked and the pack must be
        /// non-null.
        /// </summary>
        public AddInterimSPFRequestInterimSettlementPackRequest(Guid activityEngineGuid = default(Guid), InterimSettlementPackRequest interimSettlementPackRequest = default(InterimSettlementPackRequest))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            // to ensure "interimSettlementPackRequest" is required (not null)
            if (interimSettlementPackRequest == null)
            {
                // This throw prevents construction entirely, so no object exists with a null pack
                // from this path.
                throw new ArgumentNullException("interimSettlementPackRequest is a required property for AddInterimSPFRequestInterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.InterimSettlementPackRequest = interimSettlementPackRequest;
            }
        }
        
        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets InterimSettlementPackRequest
        /// </summary>
        [DataMember(Name = "interimSettlementPackRequest", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequest InterimSettlementPackRequest { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddInterimSPFRequestInterimSettlementPackRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // This line embeds the nested pack's own multi-line text.
            sb.Append("  InterimSettlementPackRequest: ").Append(InterimSettlementPackRequest).Append("\n");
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
            // Nothing is checked here, and the nested pack needs its own validation pass if it has
            // rules.
            yield break;
        }
    }
}

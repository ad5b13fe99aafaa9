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
    /// AddCppfRequestCppfRequest
    /// </summary>
    [DataContract(Name = "addCppfRequest_cppfRequest")]
    public class AddCppfRequestCppfRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddCppfRequestCppfRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="courtProceedingPackRequest">courtProceedingPackRequest (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected AddCppfRequestCppfRequest() { }
        /// <summary>
        /// The Guid is assigned before the null check, but the throw still discards the whole
        /// object.
        /// </summary>
        public AddCppfRequestCppfRequest(Guid activityEngineGuid = default(Guid), CourtProceedingPackRequest courtProceedingPackRequest = default(CourtProceedingPackRequest))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            // to ensure "courtProceedingPackRequest" is required (not null)
            if (courtProceedingPackRequest == null)
            {
                // A null pack throws ArgumentNullException, so objects built through this
                // constructor always carry a pack. The protected JSON constructor skips this
                // guard.
                throw new ArgumentNullException("courtProceedingPackRequest is a required property for AddCppfRequestCppfRequest and cannot be null");
            }
            else
            {
                this.CourtProceedingPackRequest = courtProceedingPackRequest;
            }
        }
        
        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets CourtProceedingPackRequest
        /// </summary>
        [DataMember(Name = "courtProceedingPackRequest", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequest CourtProceedingPackRequest { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddCppfRequestCppfRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // This line embeds the pack's full multi-line text dump.
            sb.Append("  CourtProceedingPackRequest: ").Append(CourtProceedingPackRequest).Append("\n");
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
            // The nested pack is not validated from here.
            yield break;
        }
    }
}

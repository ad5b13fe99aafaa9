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
    /// Resend payload for a rejected claim. It carries the activity GUID and an optional document.
    /// </summary>
    [DataContract(Name = "resendRejectedClaim_claimData")]
    public class ResendRejectedClaimClaimDataElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ResendRejectedClaimClaimDataElpl" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected ResendRejectedClaimClaimDataElpl() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="ResendRejectedClaimClaimDataElpl" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="documentInput">documentInput.</param>
        public ResendRejectedClaimClaimDataElpl(Guid activityEngineGuid = default(Guid), DocumentInputElpl documentInput = default(DocumentInputElpl))
        {
            // The GUID defaults to Guid.Empty. It is stored and written as given, with no check
            // that it is non-empty.
            this.ActivityEngineGuid = activityEngineGuid;
            // A null document is allowed and is left out of the JSON.
            this.DocumentInput = documentInput;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets DocumentInput
        /// </summary>
        [DataMember(Name = "documentInput", EmitDefaultValue = false)]
        public DocumentInputElpl DocumentInput { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ResendRejectedClaimClaimData {\n");
            // A Guid prints in its standard hyphenated 36-character form.
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            sb.Append("  DocumentInput: ").Append(DocumentInput).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // ActivityEngineGuid is always emitted, even as the all-zero GUID, because
            // EmitDefaultValue is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so an empty GUID or a missing document still passes.
            yield break;
        }
    }
}

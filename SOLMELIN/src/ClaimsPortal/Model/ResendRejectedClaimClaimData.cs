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
    /// Resend payload for a rejected claim. It uses the same wire contract name as the Elpl model,
    /// but its document is a DocumentInput.
    /// </summary>
    [DataContract(Name = "resendRejectedClaim_claimData")]
    public class ResendRejectedClaimClaimData : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ResendRejectedClaimClaimData" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected ResendRejectedClaimClaimData() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="ResendRejectedClaimClaimData" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="documentInput">documentInput.</param>
        public ResendRejectedClaimClaimData(Guid activityEngineGuid = default(Guid), DocumentInput documentInput = default(DocumentInput))
        {
            // Defaults to Guid.Empty. Nothing here rejects that value, though the member is marked
            // required.
            this.ActivityEngineGuid = activityEngineGuid;
            // The document is optional. When null, it is left out of serialized output.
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
        public DocumentInput DocumentInput { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ResendRejectedClaimClaimData {\n");
            // The GUID prints in its standard 36-character hyphenated form.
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
            // The GUID is always written, even when empty, and DocumentInput only when it is not
            // null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so only the serializer's required-key rule applies, and
            // only on deserialize.
            yield break;
        }
    }
}

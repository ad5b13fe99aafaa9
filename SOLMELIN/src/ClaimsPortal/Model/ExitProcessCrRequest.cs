using System;
using System.Linq;
using System.Text.Json;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Only exitComment is null-checked. The guid and the reason code are value types and cannot be
    /// null.
    /// </summary>
    [DataContract(Name = "exitProcessCrRequest")]
    public class ExitProcessCrRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ExitProcessCrRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="exitReasonCode">exitReasonCode (required).</param>
        /// <param name="exitComment">exitComment (required).</param>
        [JsonConstructorAttribute]
        protected ExitProcessCrRequest() { }
        /// <summary>
        /// The defaults give Guid.Empty and 0, and neither is rejected here or in Validate. Only a
        /// null comment throws. An empty comment is accepted.
        /// </summary>
        public ExitProcessCrRequest(Guid activityEngineGuid = default, int exitReasonCode = default, string exitComment = default)
        {
            // These are assigned before the comment check, but nothing escapes if the constructor
            // throws.
            this.ActivityEngineGuid = activityEngineGuid;
            this.ExitReasonCode = exitReasonCode;
            // to ensure "exitComment" is required (not null)
            if (exitComment == null)
            {
                // The text goes into paramName.
                throw new ArgumentNullException("exitComment is a required property for ExitProcessCrRequest and cannot be null");
            }
            else
            {
                this.ExitComment = exitComment;
            }
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets ExitReasonCode
        /// </summary>
        [DataMember(Name = "exitReasonCode", IsRequired = true, EmitDefaultValue = true)]
        public int ExitReasonCode { get; set; }

        /// <summary>
        /// Gets or Sets ExitComment
        /// </summary>
        [DataMember(Name = "exitComment", IsRequired = true, EmitDefaultValue = true)]
        public string ExitComment { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ExitProcessCrRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            sb.Append("  ExitReasonCode: ").Append(ExitReasonCode).Append("\n");
            sb.Append("  ExitComment: ").Append(ExitComment).Append("\n");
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
            // ExitComment (string) maxLength
            if (this.ExitComment != null && this.ExitComment.Length > 500)
            {
                // This fires only above 500 characters, so a comment of exactly 500 characters
                // passes; 501 fails. A null comment skips both length checks.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExitComment, length must be less than 500.", new [] { "ExitComment" });
            }

            // ExitComment (string) minLength
            if (this.ExitComment != null && this.ExitComment.Length < 0)
            {
                // Length is never negative, so this branch yields nothing. An empty comment passes
                // validation.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExitComment, length must be greater than 0.", new [] { "ExitComment" });
            }

            // The results above are independent, and at most one of them can be produced.
            yield break;
        }
    }
}

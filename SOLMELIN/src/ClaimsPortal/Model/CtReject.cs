using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtReject
    /// </summary>
    [DataContract(Name = "ctReject")]
    public partial class CtReject : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtReject" /> class.
        /// </summary>
        /// <param name="rejectReasonCode">rejectReasonCode.</param>
        /// <param name="rejectComment">rejectComment.</param>
        public CtReject(string rejectReasonCode = null, string rejectComment = null)
        {
            // Both values are optional and stored as given.
            this.RejectReasonCode = rejectReasonCode;
            this.RejectComment = rejectComment;
        }

        /// <summary>
        /// Gets or Sets RejectReasonCode
        /// </summary>
        [DataMember(Name = "rejectReasonCode", EmitDefaultValue = false)]
        public string RejectReasonCode { get; set; }

        /// <summary>
        /// Gets or Sets RejectComment
        /// </summary>
        [DataMember(Name = "rejectComment", EmitDefaultValue = false)]
        public string RejectComment { get; set; }
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtReject {\n");
            // A null code prints as an empty value after its label.
            sb.Append("  RejectReasonCode: ").Append(RejectReasonCode).Append("\n");
            sb.Append("  RejectComment: ").Append(RejectComment).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No field rules exist here, so validation always succeeds, whatever the code or
            // comment contains.
            yield break;
        }
    }
}

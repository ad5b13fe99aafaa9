using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// If send.operation &#x4D;anualRequest.cmExitInfo.manualExitRequest.manualExitMoveToOtherQueueRequest.cmExitInfo
    /// </summary>
    [DataContract(Name = "ctExitCm")]
    public class CtExitCm : IValidatableObject
    {
        /// <summary>
        /// Defines ExitReasonCode
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum ExitReasonCodeEnum
        {
            /// <summary>
            /// Enum _1 for &quot;1&quot;
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,

            /// <summary>
            /// Enum _2 for &quot;2&quot;
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2,

            /// <summary>
            /// Enum _3 for &quot;3&quot;
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3,

            /// <summary>
            /// Enum _6 for &quot;6&quot;
            /// </summary>
            [EnumMember(Value = "6")]
            _6 = 4,

            /// <summary>
            /// Enum _7 for &quot;7&quot;
            /// </summary>
            [EnumMember(Value = "7")]
            _7 = 5,

            /// <summary>
            /// Enum _9 for &quot;9&quot;
            /// </summary>
            [EnumMember(Value = "9")]
            _9 = 6,

            /// <summary>
            /// Enum _10 for &quot;10&quot;
            /// </summary>
            [EnumMember(Value = "10")]
            _10 = 7,

            /// <summary>
            /// Enum _16 for &quot;16&quot;
            /// </summary>
            [EnumMember(Value = "16")]
            _16 = 8
        }

        /// <summary>
        /// Gets or Sets ExitReasonCode
        /// </summary>
        [DataMember(Name = "exitReasonCode", EmitDefaultValue = false)]
        public ExitReasonCodeEnum? ExitReasonCode { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtExitCm" /> class.
        /// </summary>
        /// <param name="exitReasonCode">exitReasonCode.</param>
        /// <param name="exitComment">exitComment.</param>
        public CtExitCm(ExitReasonCodeEnum? exitReasonCode = default(ExitReasonCodeEnum?), string exitComment = default(string))
        {
            // The enum's integer values (1 to 8) differ from its wire strings. For example, _6 is
            // 4 but serialises as "6", so never cast the enum to int to get the code.
            this.ExitReasonCode = exitReasonCode;
            // A null ExitReasonCode is omitted from the output, because the member is marked
            // EmitDefaultValue false.
            this.ExitComment = exitComment;
        }

        /// <summary>
        /// Gets or Sets ExitComment
        /// </summary>
        [DataMember(Name = "exitComment", EmitDefaultValue = false)]
        public string ExitComment { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Appending the enum prints its member name, such as "_6", not the wire value "6".
            var sb = new StringBuilder();
            sb.Append("class CtExitCm {\n");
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
            // StringEnumConverter writes the EnumMember value, so _10 becomes "10" in the JSON.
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
                // Up to 500 characters inclusive is accepted.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExitComment, length must be less than 500.", new [] { "ExitComment" });
            }

            // ExitComment (string) minLength
            if (this.ExitComment != null && this.ExitComment.Length < 0)
            {
                // This branch never yields, so an empty or null exit comment passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExitComment, length must be greater than 0.", new [] { "ExitComment" });
            }

            // ExitReasonCode is not checked, so a null code passes validation.
            yield break;
        }
    }
}

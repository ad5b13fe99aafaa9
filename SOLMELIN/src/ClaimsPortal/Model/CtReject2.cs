using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctReject2
    /// </summary>
    [DataContract(Name = "ctReject2")]
    public class CtReject2 : IValidatableObject
    {
        /// <summary>
        /// Defines FraudReasonCode
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum FraudReasonCodeEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,
            
            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,
            
            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3        }
        /// <summary>
        /// Gets or Sets FraudReasonCode
        /// </summary>
        [DataMember(Name="fraudReasonCode", EmitDefaultValue=false)]
        public FraudReasonCodeEnum? FraudReasonCode { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtReject2" /> class.
        /// </summary>
        /// <param name="fraudReasonCode">&#x39;&#x31;&#x20;-&#x20;This&#x20;allegation&#x20;is&#x20;fraudulent.&#x20;All&#x20;reasons&#x20;outlined&#x20;in&#x20;the&#x20;fraudComment&#x20;element&#x20;3.0&#x27;.</param>
        /// <param name="fraudComment">A&#x20;free&#x20;text&#x20;field&#x20;to&#x20;detail&#x20;the&#x20;reasons&#x20;for&#x20;the&#x20;rejection..</param>
        public CtReject2(FraudReasonCodeEnum? fraudReasonCode = default(FraudReasonCodeEnum?), string fraudComment = default(string))
        {
            // Each enum member's number is one higher than its wire text, so "0" is stored as 1.
            // An unset value therefore stays null and never lands on a real code.
            // StringEnumConverter writes the EnumMember text, so _0 goes out as "0".
            this.FraudReasonCode = fraudReasonCode;
            // No trimming or length check happens here. The 500-character limit is applied only
            // when Validate is run.
            this.FraudComment = fraudComment;
        }
        
        /// <summary>
        /// A free text field to detail the reasons for the rejection.
        /// </summary>
        /// <value>A free text field to detail the reasons for the rejection.</value>
        [DataMember(Name="fraudComment", EmitDefaultValue=false)]
        public string FraudComment { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // StringBuilder.Append of a null nullable or string adds nothing, so an unset field
            // shows as an empty value after its label. An enum prints its member name, such as _1,
            // not the wire text "1".
            var sb = new StringBuilder();
            sb.Append("class CtReject2 {\n");
            sb.Append("  FraudReasonCode: ").Append(FraudReasonCode).Append("\n");
            sb.Append("  FraudComment: ").Append(FraudComment).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both members have EmitDefaultValue=false, so Json.NET leaves out a null code or
            // comment. An empty object comes out as {}.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // FraudComment (string) maxLength
            if (this.FraudComment != null && this.FraudComment.Length > 500)
            {
                // The check is a strict greater-than, so a comment of exactly 500 characters
                // passes. A null comment is never reported.
                yield return new ValidationResult("Invalid value for FraudComment, length must be less than 500.", new [] { "FraudComment" });
            }
            
            // FraudComment (string) minLength
            if (this.FraudComment != null && this.FraudComment.Length < 0)
            {
                yield return new ValidationResult("Invalid value for FraudComment, length must be greater than 0.", new [] { "FraudComment" });
            }
            
            // Results are produced lazily, so nothing is checked until the caller enumerates them.
            // Every failed rule is reported, not just the first.
            yield break;
        }
    }

}

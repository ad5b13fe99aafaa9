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
    /// ctRejection
    /// </summary>
    [DataContract(Name = "ctRejection")]
    public class CtRejection : IValidatableObject
    {
        /// <summary>
        /// Defines RejectionReasonCode
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum RejectionReasonCodeEnum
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
        /// Gets or Sets RejectionReasonCode
        /// </summary>
        [DataMember(Name="rejectionReasonCode", EmitDefaultValue=false)]
        public RejectionReasonCodeEnum? RejectionReasonCode { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtRejection" /> class.
        /// </summary>
        /// <param name="rejectionReasonCode">&#x30;&#x2d;The&#x20;Claimant&#x20;and&#x20;Defendant&#x20;Insurer&#x20;to&#x20;discuss&#x20;outside&#x20;of&#x20;the&#x20;Portal&#x2e;.</param>
        public CtRejection(RejectionReasonCodeEnum? rejectionReasonCode = default(RejectionReasonCodeEnum?))
        {
            // A null code means the member is left out of the JSON. Setting _0 sends "0", because
            // the numbers start at 1 and _0 is not the default value.
            this.RejectionReasonCode = rejectionReasonCode;
        }
        
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtRejection {\n");
            // An unset code prints as an empty value. A set code prints its member name, not the
            // "0"/"1"/"2" wire text.
            sb.Append("  RejectionReasonCode: ").Append(RejectionReasonCode).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Only rejectionReasonCode is serialised, and only when it is not null.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply to this type, so validation always succeeds.
            yield break;
        }
    }

}

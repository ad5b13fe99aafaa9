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
    /// Statement-of-truth block. The signatory type is optional, and the retained-copy flag is
    /// always sent.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest.statementOfTruth")]
    public class InterimSettlementPackRequestStatementOfTruth : IValidatableObject
    {
        /// <summary>
        /// Defines SignatoryType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SignatoryTypeEnum
        {
            /// <summary>
            /// Enum S for value: S
            /// </summary>
            [EnumMember(Value = "S")]
            S = 1,

            /// <summary>
            /// Enum C for value: C
            /// </summary>
            [EnumMember(Value = "C")]
            C = 2
        }

        /// <summary>
        /// Gets or Sets SignatoryType
        /// </summary>
        [DataMember(Name = "signatoryType", EmitDefaultValue = false)]
        public SignatoryTypeEnum? SignatoryType { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestStatementOfTruth" /> class.
        /// </summary>
        /// <param name="retainedSignedCopy">retainedSignedCopy (required) (default to false).</param>
        /// <param name="signatoryType">signatoryType.</param>
        public InterimSettlementPackRequestStatementOfTruth(bool retainedSignedCopy = false, SignatoryTypeEnum? signatoryType = default(SignatoryTypeEnum?))
        {
            // RetainedSignedCopy is always written, because EmitDefaultValue is true, so false
            // goes out explicitly.
            this.RetainedSignedCopy = retainedSignedCopy;
            // A null SignatoryType is left out of the JSON. When set, it serializes as the string
            // "S" or "C" through StringEnumConverter and EnumMember.
            this.SignatoryType = signatoryType;
        }

        /// <summary>
        /// Gets or Sets RetainedSignedCopy
        /// </summary>
        [DataMember(Name = "retainedSignedCopy", EmitDefaultValue = true)]
        public bool RetainedSignedCopy { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequestStatementOfTruth {\n");
            sb.Append("  RetainedSignedCopy: ").Append(RetainedSignedCopy).Append("\n");
            // A null SignatoryType prints as empty. Otherwise this prints the member name.
            sb.Append("  SignatoryType: ").Append(SignatoryType).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The converter on the enum makes SignatoryType come out as a string here, not as 1 or
            // 2.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so the pairing of the two fields is not checked.
            yield break;
        }
    }
}

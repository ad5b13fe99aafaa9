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
    /// If req_comp_flag defendantResponse
    /// </summary>
    [DataContract(Name = "ctDefendantResponse")]
    public class CtDefendantResponse : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtDefendantResponse" /> class.
        /// </summary>
        /// <param name="lossType">lossType.</param>
        /// <param name="isGrossAmountAgreed">isGrossAmountAgreed.</param>
        /// <param name="comments">comments.</param>
        /// <param name="grossValueClaimed">grossValueClaimed.</param>
        /// <param name="valueOfferedAfterContrib">valueOfferedAfterContrib.</param>
        /// <param name="amountInDispute">amountInDispute.</param>
        public CtDefendantResponse(string lossType = default(string), int isGrossAmountAgreed = default(int), string comments = default(string), decimal grossValueClaimed = default(decimal), decimal valueOfferedAfterContrib = default(decimal), decimal amountInDispute = default(decimal))
        {
            // IsGrossAmountAgreed is an int, not a bool, so any integer is stored and none is
            // rejected here; with EmitDefaultValue false a value of 0 is omitted from DataContract
            // output.
            this.LossType = lossType;
            this.IsGrossAmountAgreed = isGrossAmountAgreed;
            this.Comments = comments;
            // The amounts are decimal, so there is no floating-point rounding. A zero amount is
            // the default and is left out of DataContract output, so it reads the same as "not
            // given".
            this.GrossValueClaimed = grossValueClaimed;
            this.ValueOfferedAfterContrib = valueOfferedAfterContrib;
            this.AmountInDispute = amountInDispute;
        }

        /// <summary>
        /// Gets or Sets LossType
        /// </summary>
        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public string LossType { get; set; }

        /// <summary>
        /// Gets or Sets IsGrossAmountAgreed
        /// </summary>
        [DataMember(Name = "isGrossAmountAgreed", EmitDefaultValue = false)]
        public int IsGrossAmountAgreed { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Gets or Sets GrossValueClaimed
        /// </summary>
        [DataMember(Name = "grossValueClaimed", EmitDefaultValue = false)]
        public decimal GrossValueClaimed { get; set; }

        /// <summary>
        /// Gets or Sets ValueOfferedAfterContrib
        /// </summary>
        [DataMember(Name = "valueOfferedAfterContrib", EmitDefaultValue = false)]
        public decimal ValueOfferedAfterContrib { get; set; }

        /// <summary>
        /// Gets or Sets AmountInDispute
        /// </summary>
        [DataMember(Name = "amountInDispute", EmitDefaultValue = false)]
        public decimal AmountInDispute { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Decimals print through the current culture's default formatting, so the separator
            // may vary by machine.
            var sb = new StringBuilder();
            sb.Append("class CtDefendantResponse {\n");
            sb.Append("  LossType: ").Append(LossType).Append("\n");
            sb.Append("  IsGrossAmountAgreed: ").Append(IsGrossAmountAgreed).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("  GrossValueClaimed: ").Append(GrossValueClaimed).Append("\n");
            sb.Append("  ValueOfferedAfterContrib: ").Append(ValueOfferedAfterContrib).Append("\n");
            sb.Append("  AmountInDispute: ").Append(AmountInDispute).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // This serialises the object with Newtonsoft.Json and indented formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Nothing is checked: negative amounts and any loss type pass.
            yield break;
        }
    }
}

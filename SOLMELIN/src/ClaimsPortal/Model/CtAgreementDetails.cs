using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Settlement amounts for a claim. DateOfReply is kept as text, so no date format is enforced
    /// here.
    /// </summary>
    [DataContract(Name = "ctAgreementDetails")]
    public class CtAgreementDetails : IValidatableObject
    {
        /// <summary>
        /// Default constructor with optional parameters.
        /// </summary>
        public CtAgreementDetails(string dateOfReply = null, string comments = null, decimal grossAmount = 0, decimal interimPaymentAmount = 0, decimal agreedAmount = 0)
        {
            // The amounts are stored exactly as passed, with no check that they relate to one
            // another.
            this.DateOfReply = dateOfReply;
            this.Comments = comments;
            // A zero amount is left out of the JSON because of EmitDefaultValue=false. For
            // example, an interim payment of 0 is sent as no field at all, not as 0.
            this.GrossAmount = grossAmount;
            this.InterimPaymentAmount = interimPaymentAmount;
            this.AgreedAmount = agreedAmount;
        }
        
        /// <summary>
        /// Gets or Sets DateOfReply
        /// </summary>
        [DataMember(Name = "dateOfReply", EmitDefaultValue = false)]
        public string DateOfReply { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Gets or Sets GrossAmount
        /// </summary>
        [DataMember(Name = "grossAmount", EmitDefaultValue = false)]
        public decimal GrossAmount { get; set; }

        /// <summary>
        /// Gets or Sets InterimPaymentAmount
        /// </summary>
        [DataMember(Name = "interimPaymentAmount", EmitDefaultValue = false)]
        public decimal InterimPaymentAmount { get; set; }

        /// <summary>
        /// Gets or Sets AgreedAmount
        /// </summary>
        [DataMember(Name = "agreedAmount", EmitDefaultValue = false)]
        public decimal AgreedAmount { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtAgreementDetails {\n");
            sb.Append("  DateOfReply: ").Append(DateOfReply).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // The decimals print using the current culture's format.
            sb.Append("  GrossAmount: ").Append(GrossAmount).Append("\n");
            sb.Append("  InterimPaymentAmount: ").Append(InterimPaymentAmount).Append("\n");
            sb.Append("  AgreedAmount: ").Append(AgreedAmount).Append("\n");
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
            // No rules apply, so validation always yields no results for this record.
            yield break;
        }
    }

}

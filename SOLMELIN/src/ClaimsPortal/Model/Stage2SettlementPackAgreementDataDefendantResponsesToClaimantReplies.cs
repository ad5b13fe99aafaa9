using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// One entry in the defendant's responses to the claimant's replies. It has the same shape and
    /// rules as the claimant-side entry.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.agreementData.defendantResponsesToClaimantReplies")]
    public class Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies" /> class.
        /// </summary>
        /// <param name="comments">comments.</param>
        /// <param name="dateOfReply">dateOfReply.</param>
        /// <param name="agreedAmount">agreedAmount.</param>
        /// <param name="grossAmount">grossAmount.</param>
        /// <param name="interimPaymentAmount">interimPaymentAmount.</param>
        public Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies(string comments = default(string), DateTime dateOfReply = default(DateTime), decimal agreedAmount = default(decimal), decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal))
        {
            // With EmitDefaultValue = false, a 0 amount or a default DateOfReply never reaches the
            // JSON. A zero agreed amount is indistinguishable from an unset one.
            this.Comments = comments;
            this.DateOfReply = dateOfReply;
            this.AgreedAmount = agreedAmount;
            this.GrossAmount = grossAmount;
            this.InterimPaymentAmount = interimPaymentAmount;
        }
        
        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Gets or Sets DateOfReply
        /// </summary>
        [DataMember(Name = "dateOfReply", EmitDefaultValue = false)]
        public DateTime DateOfReply { get; set; }

        /// <summary>
        /// Gets or Sets AgreedAmount
        /// </summary>
        [DataMember(Name = "agreedAmount", EmitDefaultValue = false)]
        public decimal AgreedAmount { get; set; }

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
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies {\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // Current-culture formatting applies to the date and amounts here, unlike in ToJson.
            sb.Append("  DateOfReply: ").Append(DateOfReply).Append("\n");
            sb.Append("  AgreedAmount: ").Append(AgreedAmount).Append("\n");
            sb.Append("  GrossAmount: ").Append(GrossAmount).Append("\n");
            sb.Append("  InterimPaymentAmount: ").Append(InterimPaymentAmount).Append("\n");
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
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Comments (string) maxLength
            if(Comments != null && Comments.Length > 500)
            {
                // A 500-character Comments passes, and a 501-character one yields this result.
                // Null skips the length checks entirely.
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if(Comments != null && Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // Each failing check yields its own result. Nothing stops the sequence early, so a
            // caller collects every failure in one pass.
            yield break;
        }
    }
}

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
    /// One entry in the claimant's responses to the defendant's replies. The amounts are decimal,
    /// so they keep exact base-10 values through serialisation, with no binary rounding.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.agreementData.claimantResponsesToDefendantReplies")]
    public class Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies" /> class.
        /// </summary>
        /// <param name="comments">comments.</param>
        /// <param name="dateOfReply">dateOfReply.</param>
        /// <param name="agreedAmount">agreedAmount.</param>
        /// <param name="grossAmount">grossAmount.</param>
        /// <param name="interimPaymentAmount">interimPaymentAmount.</param>
        public Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies(string comments = default(string), DateTime dateOfReply = default(DateTime), decimal agreedAmount = default(decimal), decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal))
        {
            // Because of EmitDefaultValue = false, a DateOfReply left at default(DateTime) is
            // omitted from the JSON, and so is any amount of 0. A real zero amount therefore looks
            // the same as one that was never set.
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
            sb.Append("class Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies {\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // DateTime and decimal are formatted here with the current culture, so this text
            // varies between machines. ToJson is not affected, because Newtonsoft.Json uses the
            // invariant culture by default.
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
            // Indented JSON that uses the DataMember names, with zero amounts and a default date
            // omitted.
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
                // Up to 500 characters pass, and 501 or more yields this result. A null Comments
                // skips the length checks and is also left out of the JSON.
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if(Comments != null && Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            yield break;
        }
    }
}

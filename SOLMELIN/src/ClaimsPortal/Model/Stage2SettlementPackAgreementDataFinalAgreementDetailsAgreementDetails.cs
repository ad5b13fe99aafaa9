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
    /// The agreed figures within the final agreement. It has the same fields and limits as the
    /// reply entries.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.agreementData.finalAgreementDetails.agreementDetails")]
    public class Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails" /> class.
        /// </summary>
        /// <param name="comments">comments.</param>
        /// <param name="dateOfReply">dateOfReply.</param>
        /// <param name="agreedAmount">agreedAmount.</param>
        /// <param name="grossAmount">grossAmount.</param>
        /// <param name="interimPaymentAmount">interimPaymentAmount.</param>
        public Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails(string comments = default(string), DateTime dateOfReply = default(DateTime), decimal agreedAmount = default(decimal), decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal))
        {
            // Under EmitDefaultValue = false, a DateOfReply left at default(DateTime) and any
            // amount of 0 are omitted from the JSON. An agreed amount of 0 cannot be told apart
            // from one never set.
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
            sb.Append("class Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails {\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // The date and amounts here follow the current culture, whereas ToJson uses invariant
            // formatting.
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
                // Comments of up to 500 characters pass, and 501 or more yields this result. Null
                // Comments skip both checks and are omitted from the JSON.
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if(Comments != null && Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // All checks run and each failure yields a separate result, so several results can
            // come back for one object.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// A record by the claimant of a response to the defendant&#x27;s reply showing:   claimant&#x27;s comments;  the date of the claimant&#x27;s response to the defendant&#x27;s reply;  the agreed amount held by the claimant (which can be aggregated from previous claimant replies and defendant replies but can be set directly by the claimant prior to this attributes payload being completed); the gross amount associated with the claim (gross does not refer to meaning of no taxes or deductions having been taken from the &#x27;net&#x27; amount, it merely relates to the breakdown of items making up the claim value) and;  any previously agreed interim payment, if any
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack.agreementData.claimantResponsesToDefendantReplies")]
    public class Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies" /> class.
        /// </summary>
        /// <param name="comments">comments (default to null).</param>
        /// <param name="dateOfReply">dateOfReply (default to null).</param>
        /// <param name="agreedAmount">agreedAmount (default to null).</param>
        /// <param name="grossAmount">grossAmount (default to null).</param>
        /// <param name="interimPaymentAmount">interimPaymentAmount (default to null).</param>
        public Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies(string comments = default(string), DateTime dateOfReply = default(DateTime), decimal agreedAmount = default(decimal), decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal))
        {
            // Unset dates and amounts arrive as DateTime.MinValue and 0 and are then left out of
            // the JSON. An agreed, gross or interim amount of exactly 0 is never written, so a
            // reader sees that field as absent rather than as zero.
            Comments = comments;
            DateOfReply = dateOfReply;
            AgreedAmount = agreedAmount;
            GrossAmount = grossAmount;
            InterimPaymentAmount = interimPaymentAmount;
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
            sb.Append("class Stage2AdditionalDamagesPackAgreementDataClaimantResponsesToDefendantReplies {\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // DateTime and decimal values print in the current culture, e.g. 1234.5 shows as
            // "1234,5" under a comma-decimal locale. This text is for reading only.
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
            // Zero amounts and a MinValue reply date are omitted, as on the constructor. A null
            // comment is omitted too.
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
            if (Comments != null && Comments.Length > 500)
            {
                // Up to 500 characters pass. 501 or more yield this result, tied to the Comments
                // member. A null comment is not checked at all.
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if (Comments != null && Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }
        }
    }
}

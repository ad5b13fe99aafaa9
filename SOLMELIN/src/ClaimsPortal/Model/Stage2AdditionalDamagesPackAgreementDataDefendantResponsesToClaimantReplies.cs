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
    /// A record by the defendant of the response to the claimant&#x27;s its reply showing:   defendant&#x27;s comments;  the date of the defendant&#x27;s response to the claimant&#x27;s reply;  the agreed amount held by the defendant (which can be aggregated from previous claimant replies and defendant replies, but can be set directly by the defendant prior to this attributes payload being completed); the gross amount associated with the claim (gross does not refer to meaning of no taxes or deductions having been taken from the &#x27;net&#x27; amount, it merely relates to the breakdown of items making up the claim value) and;  any previously agreed interim payment, if any
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack.agreementData.defendantResponsesToClaimantReplies")]
    public class Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies" /> class.
        /// </summary>
        /// <param name="comments">comments (default to null).</param>
        /// <param name="dateOfReply">dateOfReply (default to null).</param>
        /// <param name="agreedAmount">agreedAmount (default to null).</param>
        /// <param name="grossAmount">grossAmount (default to null).</param>
        /// <param name="interimPaymentAmount">interimPaymentAmount (default to null).</param>
        public Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies(string comments = default(string), DateTime dateOfReply = default(DateTime), decimal agreedAmount = default(decimal), decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal))
        {
            // Omitted arguments leave the date at DateTime.MinValue and the amounts at 0. All of
            // these are then dropped from the JSON, so a defendant reply cannot carry an explicit
            // zero agreed, gross or interim amount.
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
            sb.Append("class Stage2AdditionalDamagesPackAgreementDataDefendantResponsesToClaimantReplies {\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // Dates and amounts are formatted with the current culture, so this output differs by
            // machine locale. An unset date shows DateTime.MinValue, e.g. 01/01/0001 00:00:00
            // under the invariant culture.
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
            // Indented JSON. Members at their default (null comment, MinValue date, zero amounts)
            // are left out rather than written.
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
                // A comment of 500 characters passes, while 501 or more produce this result for
                // the Comments member. A null comment skips the check.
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

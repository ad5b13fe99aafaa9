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
    /// If req_comp_flag disbursementClaimedResponse
    /// </summary>
    [DataContract(Name = "ctDisbursementDisputedRequestResponse")]
    public class CtDisbursementDisputedRequestResponse : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtDisbursementDisputedRequestResponse" /> class.
        /// </summary>
        /// <param name="disbursementId">disbursementId.</param>
        /// <param name="amountClaimed">amountClaimed.</param>
        /// <param name="amountPaid">amountPaid.</param>
        /// <param name="reasonForNotPayingFullDisbursement">reasonForNotPayingFullDisbursement.</param>
        /// <param name="disbursementDisputed">disbursementDisputed.</param>
        public CtDisbursementDisputedRequestResponse(int disbursementId = default(int), decimal amountClaimed = default(decimal), decimal amountPaid = default(decimal), string reasonForNotPayingFullDisbursement = default(string), string disbursementDisputed = default(string))
        {
            // A DisbursementId of 0 is the default and is omitted from DataContract output.
            this.DisbursementId = disbursementId;
            this.AmountClaimed = amountClaimed;
            // Nothing here ties AmountPaid to AmountClaimed; a paid amount above the claimed
            // amount is accepted as given.
            this.AmountPaid = amountPaid;
            this.ReasonForNotPayingFullDisbursement = reasonForNotPayingFullDisbursement;
            this.DisbursementDisputed = disbursementDisputed;
        }

        /// <summary>
        /// Gets or Sets DisbursementId
        /// </summary>
        [DataMember(Name = "disbursementId", EmitDefaultValue = false)]
        public int DisbursementId { get; set; }

        /// <summary>
        /// Gets or Sets AmountClaimed
        /// </summary>
        [DataMember(Name = "amountClaimed", EmitDefaultValue = false)]
        public decimal AmountClaimed { get; set; }

        /// <summary>
        /// Gets or Sets AmountPaid
        /// </summary>
        [DataMember(Name = "amountPaid", EmitDefaultValue = false)]
        public decimal AmountPaid { get; set; }

        /// <summary>
        /// Gets or Sets ReasonForNotPayingFullDisbursement
        /// </summary>
        [DataMember(Name = "reasonForNotPayingFullDisbursement", EmitDefaultValue = false)]
        public string ReasonForNotPayingFullDisbursement { get; set; }

        /// <summary>
        /// Gets or Sets DisbursementDisputed
        /// </summary>
        [DataMember(Name = "disbursementDisputed", EmitDefaultValue = false)]
        public string DisbursementDisputed { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each field is printed on its own line, and null strings print as empty.
            var sb = new StringBuilder();
            sb.Append("class CtDisbursementDisputedRequestResponse {\n");
            sb.Append("  DisbursementId: ").Append(DisbursementId).Append("\n");
            sb.Append("  AmountClaimed: ").Append(AmountClaimed).Append("\n");
            sb.Append("  AmountPaid: ").Append(AmountPaid).Append("\n");
            sb.Append("  ReasonForNotPayingFullDisbursement: ").Append(ReasonForNotPayingFullDisbursement).Append("\n");
            sb.Append("  DisbursementDisputed: ").Append(DisbursementDisputed).Append("\n");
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
            // There are no checks, so a missing reason or any disputed text passes.
            yield break;
        }
    }
}

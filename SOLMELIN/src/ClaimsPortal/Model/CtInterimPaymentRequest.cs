using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctInterimPaymentRequest
    /// </summary>
    [DataContract(Name = "ctInterimPaymentRequest")]
    public class CtInterimPaymentRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInterimPaymentRequest" /> class.
        /// </summary>
        /// <param name="claimantLossesToDate">claimantLossesToDate.</param>
        /// <param name="claimantRequestForInterimPayment">claimantRequestForInterimPayment.</param>
        /// <param name="totalHeadsOfNetDamageClaimedToDate">totalHeadsOfNetDamageClaimedToDate.</param>
        public CtInterimPaymentRequest(List<CtClaimantLossesToDate> claimantLossesToDate = default(List<CtClaimantLossesToDate>), CtClaimantRequestForInterimPayment claimantRequestForInterimPayment = default(CtClaimantRequestForInterimPayment), decimal totalHeadsOfNetDamageClaimedToDate = default(decimal))
        {
            // The list is stored by reference, not copied, so later changes to the caller's list
            // show up in this record.
            this.ClaimantLossesToDate = claimantLossesToDate;
            this.ClaimantRequestForInterimPayment = claimantRequestForInterimPayment;
            // A decimal total defaults to 0, which cannot be told apart from a total that was
            // never supplied; with EmitDefaultValue false a 0 is omitted by DataContract
            // serialization.
            this.TotalHeadsOfNetDamageClaimedToDate = totalHeadsOfNetDamageClaimedToDate;
        }

        /// <summary>
        /// Gets or Sets ClaimantLossesToDate
        /// </summary>
        [DataMember(Name = "claimantLossesToDate", EmitDefaultValue = false)]
        public List<CtClaimantLossesToDate> ClaimantLossesToDate { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantRequestForInterimPayment
        /// </summary>
        [DataMember(Name = "claimantRequestForInterimPayment", EmitDefaultValue = false)]
        public CtClaimantRequestForInterimPayment ClaimantRequestForInterimPayment { get; set; }

        /// <summary>
        /// Gets or Sets TotalHeadsOfNetDamageClaimedToDate
        /// </summary>
        [DataMember(Name = "totalHeadsOfNetDamageClaimedToDate", EmitDefaultValue = false)]
        public decimal TotalHeadsOfNetDamageClaimedToDate { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInterimPaymentRequest {\n");
            // List<T> does not override ToString, so this line prints the list's type name, not
            // its entries.
            sb.Append("  ClaimantLossesToDate: ").Append(ClaimantLossesToDate).Append("\n");
            sb.Append("  ClaimantRequestForInterimPayment: ").Append(ClaimantRequestForInterimPayment).Append("\n");
            sb.Append("  TotalHeadsOfNetDamageClaimedToDate: ").Append(TotalHeadsOfNetDamageClaimedToDate).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Entries of ClaimantLossesToDate are written out in full in the JSON form, unlike in
            // the text form.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // No field rules apply, so validation always succeeds even when the list is null or
            // empty.
            yield break;
        }
    }
}

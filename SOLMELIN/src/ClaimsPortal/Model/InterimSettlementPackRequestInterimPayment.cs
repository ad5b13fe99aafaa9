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
    /// Wire name of the interim-payment part of the interim settlement pack. Its single member is
    /// optional.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest.interimPayment")]
    public class InterimSettlementPackRequestInterimPayment : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestInterimPayment" /> class.
        /// </summary>
        public InterimSettlementPackRequestInterimPayment(CtA2AClaimantRequestForInterimPayment claimantRequestForInterimPayment = default(CtA2AClaimantRequestForInterimPayment))
        {
            // Null is allowed here. With EmitDefaultValue false, a null value is left out of the
            // JSON rather than written as null.
            this.ClaimantRequestForInterimPayment = claimantRequestForInterimPayment;
        }

        /// <summary>
        /// Gets or Sets ClaimantRequestForInterimPayment
        /// </summary>
        [DataMember(Name = "claimantRequestForInterimPayment", EmitDefaultValue = false)]
        public CtA2AClaimantRequestForInterimPayment ClaimantRequestForInterimPayment { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequestInterimPayment {\n");
            // A null member prints as an empty value after the label.
            sb.Append("  ClaimantRequestForInterimPayment: ").Append(ClaimantRequestForInterimPayment).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Output is indented and follows the DataMember names and omission rules.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so even an empty request passes validation.
            yield break;
        }
    }
}

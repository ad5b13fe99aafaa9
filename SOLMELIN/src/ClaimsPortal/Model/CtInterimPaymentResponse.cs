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
    /// ctInterimPaymentResponse
    /// </summary>
    [DataContract(Name = "ctInterimPaymentResponse")]
    public class CtInterimPaymentResponse : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInterimPaymentResponse" /> class.
        /// </summary>
        /// <param name="defendantResponse">defendantResponse.</param>
        /// <param name="defendantResponsesToInterimPaymentRequest">defendantResponsesToInterimPaymentRequest.</param>
        /// <param name="lossesOfferedToDate">lossesOfferedToDate.</param>
        /// <param name="netValueOfOfferToDate">netValueOfOfferToDate.</param>
        public CtInterimPaymentResponse(List<CtDefendantResponse> defendantResponse = default(List<CtDefendantResponse>), CtDefendantResponsesToInterimPaymentRequest defendantResponsesToInterimPaymentRequest = default(CtDefendantResponsesToInterimPaymentRequest), decimal lossesOfferedToDate = default(decimal), decimal netValueOfOfferToDate = default(decimal))
        {
            // The list is kept by reference, so the caller and this record share one
            // DefendantResponse list.
            this.DefendantResponse = defendantResponse;
            this.DefendantResponsesToInterimPaymentRequest = defendantResponsesToInterimPaymentRequest;
            // Both amounts are plain decimals, so 0 stands for both "not given" and "zero
            // offered".
            this.LossesOfferedToDate = lossesOfferedToDate;
            this.NetValueOfOfferToDate = netValueOfOfferToDate;
        }

        /// <summary>
        /// Gets or Sets DefendantResponse
        /// </summary>
        [DataMember(Name = "defendantResponse", EmitDefaultValue = false)]
        public List<CtDefendantResponse> DefendantResponse { get; set; }

        /// <summary>
        /// Gets or Sets DefendantResponsesToInterimPaymentRequest
        /// </summary>
        [DataMember(Name = "defendantResponsesToInterimPaymentRequest", EmitDefaultValue = false)]
        public CtDefendantResponsesToInterimPaymentRequest DefendantResponsesToInterimPaymentRequest { get; set; }

        /// <summary>
        /// Gets or Sets LossesOfferedToDate
        /// </summary>
        [DataMember(Name = "lossesOfferedToDate", EmitDefaultValue = false)]
        public decimal LossesOfferedToDate { get; set; }

        /// <summary>
        /// Gets or Sets NetValueOfOfferToDate
        /// </summary>
        [DataMember(Name = "netValueOfOfferToDate", EmitDefaultValue = false)]
        public decimal NetValueOfOfferToDate { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInterimPaymentResponse {\n");
            // This prints the list's type name rather than its items, because List<T> does not
            // override ToString.
            sb.Append("  DefendantResponse: ").Append(DefendantResponse).Append("\n");
            sb.Append("  DefendantResponsesToInterimPaymentRequest: ").Append(DefendantResponsesToInterimPaymentRequest).Append("\n");
            sb.Append("  LossesOfferedToDate: ").Append(LossesOfferedToDate).Append("\n");
            sb.Append("  NetValueOfOfferToDate: ").Append(NetValueOfOfferToDate).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The JSON form writes the list items and the nested response in full.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // No field rules apply; validation always yields nothing.
            yield break;
        }
    }
}

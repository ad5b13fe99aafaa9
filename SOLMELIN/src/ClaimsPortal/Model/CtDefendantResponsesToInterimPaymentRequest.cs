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
    /// If req_comp_flag interimpaymentrequest
    /// </summary>
    [DataContract(Name = "ctDefendantResponsesToInterimPaymentRequest")]
    public class CtDefendantResponsesToInterimPaymentRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtDefendantResponsesToInterimPaymentRequest" /> class.
        /// </summary>
        /// <param name="dateOfResponse">dateOfResponse.</param>
        /// <param name="valueOfInterimPaymentAgreed">valueOfInterimPaymentAgreed.</param>
        /// <param name="additionalComments">additionalComments.</param>
        public CtDefendantResponsesToInterimPaymentRequest(DateTime dateOfResponse = default(DateTime), decimal valueOfInterimPaymentAgreed = default(decimal), string additionalComments = default(string))
        {
            // DateOfResponse is a non-nullable DateTime; when it is not given it is
            // DateTime.MinValue, which EmitDefaultValue false then drops from DataContract output.
            this.DateOfResponse = dateOfResponse;
            this.ValueOfInterimPaymentAgreed = valueOfInterimPaymentAgreed;
            this.AdditionalComments = additionalComments;
        }

        /// <summary>
        /// Gets or Sets DateOfResponse
        /// </summary>
        [DataMember(Name = "dateOfResponse", EmitDefaultValue = false)]
        public DateTime DateOfResponse { get; set; }

        /// <summary>
        /// Gets or Sets ValueOfInterimPaymentAgreed
        /// </summary>
        [DataMember(Name = "valueOfInterimPaymentAgreed", EmitDefaultValue = false)]
        public decimal ValueOfInterimPaymentAgreed { get; set; }

        /// <summary>
        /// Gets or Sets AdditionalComments
        /// </summary>
        [DataMember(Name = "additionalComments", EmitDefaultValue = false)]
        public string AdditionalComments { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtDefendantResponsesToInterimPaymentRequest {\n");
            // The date prints with the current culture's format.
            sb.Append("  DateOfResponse: ").Append(DateOfResponse).Append("\n");
            sb.Append("  ValueOfInterimPaymentAgreed: ").Append(ValueOfInterimPaymentAgreed).Append("\n");
            sb.Append("  AdditionalComments: ").Append(AdditionalComments).Append("\n");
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
            // AdditionalComments (string) maxLength
            if (this.AdditionalComments != null && this.AdditionalComments.Length > 500)
            {
                // Up to 500 characters inclusive is accepted.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AdditionalComments, length must be less than 500.", new [] { "AdditionalComments" });
            }

            // AdditionalComments (string) minLength
            if (this.AdditionalComments != null && this.AdditionalComments.Length < 0)
            {
                // This branch never yields, so empty comments pass.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AdditionalComments, length must be greater than 0.", new [] { "AdditionalComments" });
            }

            // The date and the amount are not checked, so the default date and negative amounts
            // are accepted.
            yield break;
        }
    }
}

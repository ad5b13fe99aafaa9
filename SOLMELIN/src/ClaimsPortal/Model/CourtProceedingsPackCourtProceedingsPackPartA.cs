using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Text;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// courtProceedingsPack.courtProceedingsPackPartA
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.courtProceedingsPackPartA")]
    public class CourtProceedingsPackCourtProceedingsPackPartA : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets AllDisbursementAgreedAndPaid
        /// </summary>
        [DataMember(Name="allDisbursementAgreedAndPaid", EmitDefaultValue=true)]
        public bool AllDisbursementAgreedAndPaid { get; set; }
        /// <summary>
        /// Gets or Sets CruBenefitsReceived
        /// </summary>
        [DataMember(Name="cruBenefitsReceived", EmitDefaultValue=false)]
        public decimal CruBenefitsReceived { get; set; }
        /// <summary>
        /// Gets or Sets CruBenefitsReceivedComments
        /// </summary>
        [DataMember(Name="cruBenefitsReceivedComments", EmitDefaultValue=false)]
        public string CruBenefitsReceivedComments { get; set; }
        /// <summary>
        /// Gets or Sets UpToDateCruCertificateAttached
        /// </summary>
        [DataMember(Name="upToDateCruCertificateAttached", EmitDefaultValue=true)]
        public bool UpToDateCruCertificateAttached { get; set; }
        /// <summary>
        /// Gets or Sets UpToDateCruCertificateAttachedComments
        /// </summary>
        [DataMember(Name="upToDateCruCertificateAttachedComments", EmitDefaultValue=false)]
        public string UpToDateCruCertificateAttachedComments { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackCourtProceedingsPackPartA" /> class.
        /// </summary>
        /// <param name="AllDisbursementAgreedAndPaid">AllDisbursementAgreedAndPaid (default to false).</param>
        /// <param name="CruBenefitsReceived">CruBenefitsReceived.</param>
        /// <param name="CruBenefitsReceivedComments">CruBenefitsReceivedComments (default to null).</param>
        /// <param name="UpToDateCruCertificateAttached">UpToDateCruCertificateAttached (default to false).</param>
        /// <param name="UpToDateCruCertificateAttachedComments">UpToDateCruCertificateAttachedComments (default to null).</param>
        public CourtProceedingsPackCourtProceedingsPackPartA(bool allDisbursementAgreedAndPaid = false, decimal cruBenefitsReceived = default(decimal), string cruBenefitsReceivedComments = default(string), bool upToDateCruCertificateAttached = false, string upToDateCruCertificateAttachedComments = default(string))
        {
            // A bool always has a value, so both flags are always emitted (EmitDefaultValue true)
            // and false cannot be told apart from not supplied.
            this.AllDisbursementAgreedAndPaid = allDisbursementAgreedAndPaid;
            // CruBenefitsReceived has EmitDefaultValue false, so an amount of exactly 0 is left
            // out of the JSON entirely.
            this.CruBenefitsReceived = cruBenefitsReceived;
            this.CruBenefitsReceivedComments = cruBenefitsReceivedComments;
            this.UpToDateCruCertificateAttached = upToDateCruCertificateAttached;
            this.UpToDateCruCertificateAttachedComments = upToDateCruCertificateAttachedComments;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackCourtProceedingsPackPartA {\n");
            sb.Append("  AllDisbursementAgreedAndPaid: ").Append(AllDisbursementAgreedAndPaid).Append("\n");
            sb.Append("  CruBenefitsReceived: ").Append(CruBenefitsReceived).Append("\n");
            sb.Append("  CruBenefitsReceivedComments: ").Append(CruBenefitsReceivedComments).Append("\n");
            sb.Append("  UpToDateCruCertificateAttached: ").Append(UpToDateCruCertificateAttached).Append("\n");
            sb.Append("  UpToDateCruCertificateAttachedComments: ").Append(UpToDateCruCertificateAttachedComments).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The decimal amount is written as a JSON number, while the bool flags always appear
            // even when false.
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CruBenefitsReceivedComments (string) maxLength
            if (this.CruBenefitsReceivedComments != null && this.CruBenefitsReceivedComments.Length > 500)
            {
                // Each comment field allows up to 500 characters inclusive; 501 yields one result.
                yield return new ValidationResult("Invalid value for CruBenefitsReceivedComments, length must be less than 500.", new [] { "CruBenefitsReceivedComments" });
            }

            // CruBenefitsReceivedComments (string) minLength
            if (this.CruBenefitsReceivedComments != null && this.CruBenefitsReceivedComments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for CruBenefitsReceivedComments, length must be greater than 0.", new [] { "CruBenefitsReceivedComments" });
            }

            // UpToDateCruCertificateAttachedComments (string) maxLength
            if (this.UpToDateCruCertificateAttachedComments != null && this.UpToDateCruCertificateAttachedComments.Length > 500)
            {
                yield return new ValidationResult("Invalid value for UpToDateCruCertificateAttachedComments, length must be less than 500.", new [] { "UpToDateCruCertificateAttachedComments" });
            }

            // UpToDateCruCertificateAttachedComments (string) minLength
            if (this.UpToDateCruCertificateAttachedComments != null && this.UpToDateCruCertificateAttachedComments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for UpToDateCruCertificateAttachedComments, length must be greater than 0.", new [] { "UpToDateCruCertificateAttachedComments" });
            }

            // The amount has no range check, so negative values pass validation.
            yield break;
        }
    }

}

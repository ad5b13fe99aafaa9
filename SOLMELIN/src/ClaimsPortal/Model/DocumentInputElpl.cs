using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// The contract name is the same as the road traffic DocumentInput, so both roots serialize
    /// under the type name "documentInput".
    /// </summary>
    [DataContractAttribute(Name = "documentInput")]
    public class DocumentInputElpl : IValidatableObject
    {

        /// <summary>
        /// Json.NET deserializes through this constructor, so the required-part checks below are
        /// not applied to parsed JSON.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInputElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputElpl" /> class.
        /// </summary>
        /// <param name="applicationData">applicationData (required).</param>
        /// <param name="claimAndClaimantDetails">claimAndClaimantDetails (required).</param>
        /// <param name="medicalDetails">medicalDetails (required).</param>
        /// <param name="accidentData">accidentData (required).</param>
        /// <param name="liabilityFunding">liabilityFunding (required).</param>
        public DocumentInputElpl(DocumentInputApplicationDataElpl applicationData = default(DocumentInputApplicationDataElpl), DocumentInputClaimAndClaimantDetailsElpl claimAndClaimantDetails = default(DocumentInputClaimAndClaimantDetailsElpl), DocumentInputMedicalDetailsElpl medicalDetails = default(DocumentInputMedicalDetailsElpl), DocumentInputAccidentDataElpl accidentData = default(DocumentInputAccidentDataElpl), DocumentInputLiabilityFundingElpl liabilityFunding = default(DocumentInputLiabilityFundingElpl))
        {
            // to ensure "applicationData" is required (not null)
            if (applicationData == null)
            {
                // The checks run in parameter order, so the first null argument is the one
                // reported, even if later ones are also null.
                throw new ArgumentNullException("applicationData is a required property for DocumentInput and cannot be null");
            }
            else
            {
                // Properties set before a later check throws are lost along with the half-built
                // object.
                this.ApplicationData = applicationData;
            }
            // to ensure "claimAndClaimantDetails" is required (not null)
            if (claimAndClaimantDetails == null)
            {
                throw new ArgumentNullException("claimAndClaimantDetails is a required property for DocumentInput and cannot be null");
            }
            else
            {
                this.ClaimAndClaimantDetails = claimAndClaimantDetails;
            }
            // to ensure "medicalDetails" is required (not null)
            if (medicalDetails == null)
            {
                throw new ArgumentNullException("medicalDetails is a required property for DocumentInput and cannot be null");
            }
            else
            {
                this.MedicalDetails = medicalDetails;
            }
            // to ensure "accidentData" is required (not null)
            if (accidentData == null)
            {
                throw new ArgumentNullException("accidentData is a required property for DocumentInput and cannot be null");
            }
            else
            {
                this.AccidentData = accidentData;
            }
            // to ensure "liabilityFunding" is required (not null)
            if (liabilityFunding == null)
            {
                throw new ArgumentNullException("liabilityFunding is a required property for DocumentInput and cannot be null");
            }
            else
            {
                // Once construction completes, all five parts are non-null. The setters remain
                // public, so a caller can set them to null afterward.
                this.LiabilityFunding = liabilityFunding;
            }
        }
        
        /// <summary>
        /// Gets or Sets ApplicationData
        /// </summary>
        [DataMember(Name="applicationData", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputApplicationDataElpl ApplicationData { get; set; }

        /// <summary>
        /// Gets or Sets ClaimAndClaimantDetails
        /// </summary>
        [DataMember(Name="claimAndClaimantDetails", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputClaimAndClaimantDetailsElpl ClaimAndClaimantDetails { get; set; }

        /// <summary>
        /// Gets or Sets MedicalDetails
        /// </summary>
        [DataMember(Name="medicalDetails", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputMedicalDetailsElpl MedicalDetails { get; set; }


        /// <summary>
        /// Gets or Sets AccidentData
        /// </summary>
        [DataMember(Name="accidentData", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputAccidentDataElpl AccidentData { get; set; }


        /// <summary>
        /// Gets or Sets LiabilityFunding
        /// </summary>
        [DataMember(Name="liabilityFunding", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputLiabilityFundingElpl LiabilityFunding { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class DocumentInput {\n");
            sb.Append("  ApplicationData: ").Append(this.ApplicationData).Append("\n");
            sb.Append("  ClaimAndClaimantDetails: ").Append(this.ClaimAndClaimantDetails).Append("\n");
            sb.Append("  MedicalDetails: ").Append(this.MedicalDetails).Append("\n");
            sb.Append("  AccidentData: ").Append(this.AccidentData).Append("\n");
            sb.Append("  LiabilityFunding: ").Append(this.LiabilityFunding).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // All five parts are marked EmitDefaultValue=true, so a null part is written as a JSON
            // null rather than left out.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Only this object is checked here, and it has no rules of its own. Nested parts are
            // not validated by this call.
            yield break;
        }
    }
}

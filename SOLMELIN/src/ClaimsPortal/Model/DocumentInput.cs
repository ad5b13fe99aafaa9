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
    /// The contract name matches the employer and public liability root, so both serialize under
    /// the type name "documentInput".
    /// </summary>
    [DataContractAttribute(Name = "documentInput")]
    public class DocumentInput : IValidatableObject
    {
        /// <summary>
        /// Deserialization uses this constructor and skips the null checks in the public
        /// constructor.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInput() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInput" /> class.
        /// </summary>
        /// <param name="applicationData">applicationData (required).</param>
        /// <param name="claimAndClaimantDetails">claimAndClaimantDetails (required).</param>
        /// <param name="medicalDetails">medicalDetails (required).</param>
        /// <param name="repairsAndAlternativeVehicleProvision">repairsAndAlternativeVehicleProvision (required).</param>
        /// <param name="accidentData">accidentData (required).</param>
        /// <param name="otherPartyDetails">otherPartyDetails.</param>
        /// <param name="liabilityFunding">liabilityFunding (required).</param>
        public DocumentInput(DocumentInputApplicationData applicationData = default(DocumentInputApplicationData), DocumentInputClaimAndClaimantDetails claimAndClaimantDetails = default(DocumentInputClaimAndClaimantDetails), DocumentInputMedicalDetails medicalDetails = default(DocumentInputMedicalDetails), DocumentInputRepairsAndAlternativeVehicleProvision repairsAndAlternativeVehicleProvision = default(DocumentInputRepairsAndAlternativeVehicleProvision), DocumentInputAccidentData accidentData = default(DocumentInputAccidentData), DocumentInputOtherPartyDetails otherPartyDetails = default(DocumentInputOtherPartyDetails), DocumentInputLiabilityFunding liabilityFunding = default(DocumentInputLiabilityFunding))
        {
            // to ensure "applicationData" is required (not null)
            if (applicationData == null)
            {
                // Arguments are checked in parameter order, skipping otherPartyDetails, so the
                // first missing required part is the one reported.
                throw new ArgumentNullException("applicationData is a required property for DocumentInput and cannot be null");
            }
            else
            {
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
            // to ensure "repairsAndAlternativeVehicleProvision" is required (not null)
            if (repairsAndAlternativeVehicleProvision == null)
            {
                throw new ArgumentNullException("repairsAndAlternativeVehicleProvision is a required property for DocumentInput and cannot be null");
            }
            else
            {
                // Repairs and alternative vehicle provision is required here, and the employer and
                // public liability root has no such part.
                this.RepairsAndAlternativeVehicleProvision = repairsAndAlternativeVehicleProvision;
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
                this.LiabilityFunding = liabilityFunding;
            }
            // otherPartyDetails is the only optional part and is stored without a check. When it
            // is null, it is left out of the JSON because of EmitDefaultValue=false.
            this.OtherPartyDetails = otherPartyDetails;
        }
        
        /// <summary>
        /// Gets or Sets ApplicationData
        /// </summary>
        [DataMember(Name="applicationData", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputApplicationData ApplicationData { get; set; }

        /// <summary>
        /// Gets or Sets ClaimAndClaimantDetails
        /// </summary>
        [DataMember(Name="claimAndClaimantDetails", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputClaimAndClaimantDetails ClaimAndClaimantDetails { get; set; }

        /// <summary>
        /// Gets or Sets MedicalDetails
        /// </summary>
        [DataMember(Name="medicalDetails", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputMedicalDetails MedicalDetails { get; set; }

        /// <summary>
        /// Gets or Sets RepairsAndAlternativeVehicleProvision
        /// </summary>
        [DataMember(Name="repairsAndAlternativeVehicleProvision", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputRepairsAndAlternativeVehicleProvision RepairsAndAlternativeVehicleProvision { get; set; }


        /// <summary>
        /// Gets or Sets AccidentData
        /// </summary>
        [DataMember(Name="accidentData", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputAccidentData AccidentData { get; set; }

        /// <summary>
        /// Gets or Sets OtherPartyDetails
        /// </summary>
        [DataMember(Name="otherPartyDetails", EmitDefaultValue=false)]
        public DocumentInputOtherPartyDetails OtherPartyDetails { get; set; }

        /// <summary>
        /// Gets or Sets LiabilityFunding
        /// </summary>
        [DataMember(Name="liabilityFunding", IsRequired = true, EmitDefaultValue=true)]
        public DocumentInputLiabilityFunding LiabilityFunding { get; set; }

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
            sb.Append("  RepairsAndAlternativeVehicleProvision: ").Append(this.RepairsAndAlternativeVehicleProvision).Append("\n");
            sb.Append("  AccidentData: ").Append(this.AccidentData).Append("\n");
            sb.Append("  OtherPartyDetails: ").Append(this.OtherPartyDetails).Append("\n");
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
            // Required parts that are null are written as JSON null, while a null
            // OtherPartyDetails is omitted entirely.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own and does not validate the nested parts.
            yield break;
        }
    }
}

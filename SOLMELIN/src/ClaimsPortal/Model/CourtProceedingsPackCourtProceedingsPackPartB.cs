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
    /// courtProceedingsPack.courtProceedingsPackPartB
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.courtProceedingsPackPartB")]
    public class CourtProceedingsPackCourtProceedingsPackPartB : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets FixedCosts
        /// </summary>
        [DataMember(Name="fixedCosts", EmitDefaultValue=false)]
        public CourtProceedingsPackCourtProceedingsPackPartBFixedCosts FixedCosts { get; set; }
        /// <summary>
        /// Gets or Sets ClaimantFinalOffer
        /// </summary>
        [DataMember(Name="claimantFinalOffer", EmitDefaultValue=false)]
        public decimal ClaimantFinalOffer { get; set; }
        /// <summary>
        /// Gets or Sets DefendantFinalOffer
        /// </summary>
        [DataMember(Name="defendantFinalOffer", EmitDefaultValue=false)]
        public decimal DefendantFinalOffer { get; set; }
        /// <summary>
        /// Gets or Sets HasDefendantNamedLegalRep
        /// </summary>
        [DataMember(Name="hasDefendantNamedLegalRep", EmitDefaultValue=true)]
        public bool HasDefendantNamedLegalRep { get; set; }
        /// <summary>
        /// Gets or Sets DefendantLegalDetails
        /// </summary>
        [DataMember(Name="defendantLegalDetails", EmitDefaultValue=false)]
        public string DefendantLegalDetails { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackCourtProceedingsPackPartB" /> class.
        /// </summary>
        /// <param name="FixedCosts">FixedCosts (default to null).</param>
        /// <param name="ClaimantFinalOffer">ClaimantFinalOffer.</param>
        /// <param name="DefendantFinalOffer">DefendantFinalOffer.</param>
        /// <param name="HasDefendantNamedLegalRep">HasDefendantNamedLegalRep (default to false).</param>
        /// <param name="DefendantLegalDetails">DefendantLegalDetails (default to null).</param>
        public CourtProceedingsPackCourtProceedingsPackPartB(CourtProceedingsPackCourtProceedingsPackPartBFixedCosts fixedCosts = default(CourtProceedingsPackCourtProceedingsPackPartBFixedCosts), decimal claimantFinalOffer = default(decimal), decimal defendantFinalOffer = default(decimal), bool hasDefendantNamedLegalRep = false, string defendantLegalDetails = default(string))
        {
            this.FixedCosts = fixedCosts;
            // ClaimantFinalOffer and DefendantFinalOffer have EmitDefaultValue false, so an offer
            // of 0 is omitted from the JSON. HasDefendantNamedLegalRep is always emitted.
            this.ClaimantFinalOffer = claimantFinalOffer;
            this.DefendantFinalOffer = defendantFinalOffer;
            this.HasDefendantNamedLegalRep = hasDefendantNamedLegalRep;
            this.DefendantLegalDetails = defendantLegalDetails;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackCourtProceedingsPackPartB {\n");
            sb.Append("  FixedCosts: ").Append(FixedCosts).Append("\n");
            sb.Append("  ClaimantFinalOffer: ").Append(ClaimantFinalOffer).Append("\n");
            sb.Append("  DefendantFinalOffer: ").Append(DefendantFinalOffer).Append("\n");
            sb.Append("  HasDefendantNamedLegalRep: ").Append(HasDefendantNamedLegalRep).Append("\n");
            sb.Append("  DefendantLegalDetails: ").Append(DefendantLegalDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // A null FixedCosts is omitted from the output, while a non-null one is nested as its
            // own object.
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply here: offers may be negative or zero, and DefendantLegalDetails has
            // no length limit. Validate does not reach into FixedCosts either.
            yield break;
        }
    }

}

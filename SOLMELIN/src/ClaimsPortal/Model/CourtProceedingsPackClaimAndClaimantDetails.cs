using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// This is a one-field wrapper, so the JSON nests as claimAndClaimantDetails, then
    /// claimantDetails, then the fields.
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.claimAndClaimantDetails")]
    public class CourtProceedingsPackClaimAndClaimantDetails : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackClaimAndClaimantDetails" /> class.
        /// </summary>
        /// <param name="claimantDetails">claimantDetails.</param>
        public CourtProceedingsPackClaimAndClaimantDetails(CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails claimantDetails = default(CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails))
        {
            // If claimantDetails is null, serialising this wrapper gives just "{}".
            this.ClaimantDetails = claimantDetails;
        }

        /// <summary>
        /// Gets or Sets ClaimantDetails
        /// </summary>
        [DataMember(Name = "claimantDetails", EmitDefaultValue = false)]
        public CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails ClaimantDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackClaimAndClaimantDetails {\n");
            // The nested ToString output is appended as-is, and a null value leaves the label
            // empty.
            sb.Append("  ClaimantDetails: ").Append(ClaimantDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // A null ClaimantDetails is omitted from the JSON because EmitDefaultValue is false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validation always succeeds because no rule is checked.
            yield break;
        }
    }
}

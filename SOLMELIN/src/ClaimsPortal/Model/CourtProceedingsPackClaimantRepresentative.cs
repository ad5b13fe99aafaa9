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
    /// This is a one-field wrapper around the claimant representative's company details, serialised
    /// under the key "claimantRepresentative".
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.claimantRepresentative")]
    public class CourtProceedingsPackClaimantRepresentative : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackClaimantRepresentative" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails.</param>
        public CourtProceedingsPackClaimantRepresentative(CourtProceedingsPackClaimantRepresentativeCompanyDetails companyDetails = default(CourtProceedingsPackClaimantRepresentativeCompanyDetails))
        {
            // A null companyDetails leaves this wrapper serialising as "{}".
            this.CompanyDetails = companyDetails;
        }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CourtProceedingsPackClaimantRepresentativeCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackClaimantRepresentative {\n");
            // The nested ToString output is appended unindented, and a null value leaves the label
            // empty.
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // A null CompanyDetails is omitted from the JSON because EmitDefaultValue is false.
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

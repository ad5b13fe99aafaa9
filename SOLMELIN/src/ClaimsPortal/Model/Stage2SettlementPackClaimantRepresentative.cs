using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Wraps the firm details of the claimant's representative. Only CompanyDetails is serialised,
    /// under "companyDetails".
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.claimantRepresentative")]
    public class Stage2SettlementPackClaimantRepresentative:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackClaimantRepresentative" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails.</param>
        public Stage2SettlementPackClaimantRepresentative(Stage2SettlementPackClaimantRepresentativeCompanyDetails companyDetails = default(Stage2SettlementPackClaimantRepresentativeCompanyDetails))
        {
            // Stored by reference. A null CompanyDetails is dropped from the JSON, which leaves
            // the representative serialised as {}.
            this.CompanyDetails = companyDetails;
        }
        
        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public Stage2SettlementPackClaimantRepresentativeCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackClaimantRepresentative {\n");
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
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields no results. The field-length and reference checks live in CompanyDetails and
            // run only when that object is validated directly.
            yield break;
        }
    }
}

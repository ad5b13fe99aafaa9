using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// The class has no parameterless constructor, so Json.NET deserializes through this one,
    /// passing null when the key is absent.
    /// </summary>
    [DataContractAttribute(Name = "documentInput.claimAndClaimantDetails.claimantRepresentative")]
    public class DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails.</param>
        public DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl(CtInputClaimantRepresentativeCompanyDetailsElpl companyDetails = default(CtInputClaimantRepresentativeCompanyDetailsElpl))
        {
            // companyDetails is optional and stored as given. When it is null, it is omitted from
            // the JSON because of EmitDefaultValue=false.
            this.CompanyDetails = companyDetails;
        }
        
        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name="companyDetails", EmitDefaultValue=false)]
        public CtInputClaimantRepresentativeCompanyDetailsElpl CompanyDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            // The label drops the Elpl suffix and follows the contract name.
            sb.Append("class DocumentInputClaimAndClaimantDetailsClaimantRepresentative {\n");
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
            // When CompanyDetails is null, the output is an empty JSON object.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own, and the company details are not validated here.
            yield break;
        }
    }
}

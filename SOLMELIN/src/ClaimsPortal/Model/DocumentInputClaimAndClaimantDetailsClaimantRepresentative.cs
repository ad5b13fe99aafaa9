using System;
using System.Linq;
using System.Text.Json;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>  
    /// Defines the DocumentInputClaimAndClaimantDetailsClaimantRepresentative   
    /// </summary>
    
    [DataContract(Name = "documentInput.claimAndClaimantDetails.claimantRepresentative")]
    public class DocumentInputClaimAndClaimantDetailsClaimantRepresentative : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputClaimAndClaimantDetailsClaimantRepresentative" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails.</param>
        /// <param name="referralSourceInfo">referralSourceInfo.</param>
        public DocumentInputClaimAndClaimantDetailsClaimantRepresentative(CtInputClaimantRepresentativeCompanyDetails companyDetails = default, CtInputReferralSourceInfo referralSourceInfo = default)
        {
            // Both members are optional and may stay null. Their DataMember attributes set
            // EmitDefaultValue false, so null members are left out of the JSON entirely rather
            // than written as null.
            CompanyDetails = companyDetails;
            ReferralSourceInfo = referralSourceInfo;
        }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtInputClaimantRepresentativeCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Gets or Sets ReferralSourceInfo
        /// </summary>
        [DataMember(Name = "referralSourceInfo", EmitDefaultValue = false)]
        public CtInputReferralSourceInfo ReferralSourceInfo { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            // A null member prints as an empty value after its label.
            sb.Append("class DocumentInputClaimAndClaimantDetailsClaimantRepresentative {\n");
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            sb.Append("  ReferralSourceInfo: ").Append(ReferralSourceInfo).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Produces "{}" when both members are null, because null members are omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks are made, so any combination, including both members null, is valid.
            yield break;
        }
    }
}

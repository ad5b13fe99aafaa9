using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using SOLMELIN.ClaimsPortal.Client;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputInsuranceCompanyDetails
    /// </summary>
    [DataContract(Name = "ctInputInsuranceCompanyDetails")]
    public class CtInputInsuranceCompanyDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInsuranceCompanyDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="companyName">companyName.</param>
        /// <param name="policyNumber">policyNumber.</param>
        public CtInputInsuranceCompanyDetails(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string policyNumber = default(string))
        {
            // Every argument is optional and stored as given. Null members are left out of the
            // JSON because each uses EmitDefaultValue = false.
            this.Address = address;
            this.CompanyName = companyName;
            this.PolicyNumber = policyNumber;
        }
        
        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets CompanyName
        /// </summary>
        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        /// <summary>
        /// Gets or Sets PolicyNumber
        /// </summary>
        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputInsuranceCompanyDetails {\n");
            // Address is appended through its own ToString, and a null address appends nothing
            // after the label.
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("  PolicyNumber: ").Append(PolicyNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Only DataMember-marked members are written, under their Name values, with indented
            // formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CompanyName (string) maxLength
            if (this.CompanyName != null && this.CompanyName.Length > 100)
            {
                // The company name limit is inclusive: 100 characters pass and 101 produce this
                // result. A null name skips the check.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be less than 100.", new [] { "CompanyName" });
            }

            // CompanyName (string) minLength
            if (this.CompanyName != null && this.CompanyName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be greater than 0.", new [] { "CompanyName" });
            }

            // PolicyNumber (string) maxLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length > 16)
            {
                // The policy number limit is inclusive: 16 characters pass and 17 produce this
                // result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be less than 16.", new [] { "PolicyNumber" });
            }

            // PolicyNumber (string) minLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be greater than 0.", new [] { "PolicyNumber" });
            }
        }
    }
}

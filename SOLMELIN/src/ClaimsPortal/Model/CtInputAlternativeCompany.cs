using System;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Contact details for another company on the claim. Every field is optional: the constructor
    /// has no null checks, and Validate only caps lengths.
    /// </summary>
    [DataContract(Name = "ctInputAlternativeCompany")]
    public class CtInputAlternativeCompany : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAlternativeCompany" /> class.
        /// </summary>
        /// <param name="companyName">companyName.</param>
        /// <param name="address">address.</param>
        /// <param name="telephoneNumber">telephoneNumber.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        public CtInputAlternativeCompany(string companyName = default(string), string address = default(string), string telephoneNumber = default(string), string referenceNumber = default(string))
        {
            // Address here is a single free-text string, not a CtInputAddress, so none of the
            // structured address rules apply to it.
            this.CompanyName = companyName;
            this.Address = address;
            this.TelephoneNumber = telephoneNumber;
            this.ReferenceNumber = referenceNumber;
        }

        /// <summary>
        /// Gets or Sets CompanyName
        /// </summary>
        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public string Address { get; set; }

        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtInputAlternativeCompany {\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null fields are omitted from the JSON, so an instance with nothing set serialises as
            // an empty object.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // CompanyName (string) maxLength
            if (this.CompanyName != null && this.CompanyName.Length > 100)
            {
                // CompanyName may be up to 100 characters; null or an empty string passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be less than 100.", new [] { "CompanyName" });
            }

            // CompanyName (string) minLength
            if (this.CompanyName != null && this.CompanyName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be greater than 0.", new [] { "CompanyName" });
            }

            // Address (string) maxLength
            if (this.Address != null && this.Address.Length > 500)
            {
                // Address may be up to 500 characters of free text.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Address, length must be less than 500.", new [] { "Address" });
            }

            // Address (string) minLength
            if (this.Address != null && this.Address.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Address, length must be greater than 0.", new [] { "Address" });
            }

            // TelephoneNumber (string) maxLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length > 100)
            {
                // TelephoneNumber is checked only for length, up to 100 characters; no format is
                // enforced.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TelephoneNumber, length must be greater than 0.", new [] { "TelephoneNumber" });
            }

            // ReferenceNumber has no length rule, so any value passes. The sequence ends here.
            yield break;
        }
    }

}

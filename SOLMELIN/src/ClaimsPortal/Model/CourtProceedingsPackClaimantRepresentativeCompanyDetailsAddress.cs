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
    /// courtProceedingsPack.claimantRepresentative.companyDetails.address
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.claimantRepresentative.companyDetails.address")]
    public class CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets AddressType
        /// </summary>
        [DataMember(Name="addressType", EmitDefaultValue=false)]
        public C01AddressType? AddressType { get; set; }
        /// <summary>
        /// Gets or Sets City
        /// </summary>
        [DataMember(Name="city", EmitDefaultValue=false)]
        public string City { get; set; }
        /// <summary>
        /// Gets or Sets Country
        /// </summary>
        [DataMember(Name="country", EmitDefaultValue=false)]
        public string Country { get; set; }
        /// <summary>
        /// Gets or Sets HouseNumber
        /// </summary>
        [DataMember(Name="houseNumber", EmitDefaultValue=false)]
        public string HouseNumber { get; set; }
        /// <summary>
        /// Gets or Sets PostCode
        /// </summary>
        [DataMember(Name="postCode", EmitDefaultValue=false)]
        public string PostCode { get; set; }
        /// <summary>
        /// Gets or Sets Street1
        /// </summary>
        [DataMember(Name="street1", EmitDefaultValue=false)]
        public string Street1 { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress" /> class.
        /// </summary>
        /// <param name="AddressType">AddressType (default to null).</param>
        /// <param name="City">City (default to null).</param>
        /// <param name="Country">Country (default to null).</param>
        /// <param name="HouseNumber">HouseNumber (default to null).</param>
        /// <param name="PostCode">PostCode (default to null).</param>
        /// <param name="Street1">Street1 (default to null).</param>
        public CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress(C01AddressType? addressType = default(C01AddressType?), string city = default(string), string country = default(string), string houseNumber = default(string), string postCode = default(string), string street1 = default(string))
        {
            // AddressType is nullable, so leaving it unset keeps it out of the JSON instead of
            // writing the enum's first value.
            AddressType = addressType;
            this.City = city;
            this.Country = country;
            this.HouseNumber = houseNumber;
            this.PostCode = postCode;
            this.Street1 = street1;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress {\n");
            sb.Append("  AddressType: ").Append(AddressType).Append("\n");
            sb.Append("  City: ").Append(City).Append("\n");
            sb.Append("  Country: ").Append(Country).Append("\n");
            sb.Append("  HouseNumber: ").Append(HouseNumber).Append("\n");
            sb.Append("  PostCode: ").Append(PostCode).Append("\n");
            sb.Append("  Street1: ").Append(Street1).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // With EmitDefaultValue false, null strings and a null AddressType are left out of the
            // output.
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // City (string) maxLength
            if (this.City != null && this.City.Length > 25)
            {
                // Only maximum lengths have any effect here: City 25, Country 20, HouseNumber 20,
                // PostCode 8, Street1 32, each limit inclusive. The minimum-length checks below
                // can never fire.
                yield return new ValidationResult("Invalid value for City, length must be less than 25.", new [] { "City" });
            }

            // City (string) minLength
            if (this.City != null && this.City.Length < 0)
            {
                yield return new ValidationResult("Invalid value for City, length must be greater than 0.", new [] { "City" });
            }

            // Country (string) maxLength
            if (this.Country != null && this.Country.Length > 20)
            {
                yield return new ValidationResult("Invalid value for Country, length must be less than 20.", new [] { "Country" });
            }

            // Country (string) minLength
            if (this.Country != null && this.Country.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Country, length must be greater than 0.", new [] { "Country" });
            }

            // HouseNumber (string) maxLength
            if (this.HouseNumber != null && this.HouseNumber.Length > 20)
            {
                yield return new ValidationResult("Invalid value for HouseNumber, length must be less than 20.", new [] { "HouseNumber" });
            }

            // HouseNumber (string) minLength
            if (this.HouseNumber != null && this.HouseNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for HouseNumber, length must be greater than 0.", new [] { "HouseNumber" });
            }

            // PostCode (string) maxLength
            if (this.PostCode != null && this.PostCode.Length > 8)
            {
                // An 8-character postcode passes; 9 fails.
                yield return new ValidationResult("Invalid value for PostCode, length must be less than 8.", new [] { "PostCode" });
            }

            // PostCode (string) minLength
            if (this.PostCode != null && this.PostCode.Length < 0)
            {
                yield return new ValidationResult("Invalid value for PostCode, length must be greater than 0.", new [] { "PostCode" });
            }

            // Street1 (string) maxLength
            if (this.Street1 != null && this.Street1.Length > 32)
            {
                yield return new ValidationResult("Invalid value for Street1, length must be less than 32.", new [] { "Street1" });
            }

            // Street1 (string) minLength
            if (this.Street1 != null && this.Street1.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Street1, length must be greater than 0.", new [] { "Street1" });
            }

            // Nothing is required in this record; any field may be null and still pass, and
            // AddressType is never checked.
            yield break;
        }
    }

}

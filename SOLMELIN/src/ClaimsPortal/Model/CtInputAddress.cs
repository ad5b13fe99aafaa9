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
    /// Postal address used inside claim records. Country, City and Street1 are required and must be
    /// non-empty. The other fields are optional and only length-capped by Validate.
    /// </summary>
    [DataContract(Name = "ctInputAddress")]
    public class CtInputAddress : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets AddressType
        /// </summary>
        [DataMember(Name = "addressType", EmitDefaultValue = false)]
        public C01AddressType? AddressType { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAddress" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputAddress() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAddress" /> class.
        /// </summary>
        /// <param name="country">country (required).</param>
        /// <param name="postCode">postCode.</param>
        /// <param name="district">district.</param>
        /// <param name="county">county.</param>
        /// <param name="city">city (required).</param>
        /// <param name="street1">street1 (required).</param>
        /// <param name="street2">street2.</param>
        /// <param name="houseName">houseName.</param>
        /// <param name="houseNumber">houseNumber.</param>
        /// <param name="addressType">addressType.</param>
        public CtInputAddress(string country = default(string), string postCode = default(string), string district = default(string), string county = default(string), string city = default(string), string street1 = default(string), string street2 = default(string), string houseName = default(string), string houseNumber = default(string), C01AddressType? addressType = default(C01AddressType?))
        {
            // to ensure "country" is required (not null)
            if (country == null) {
                // Only null is rejected here, country first, then city, then street1. An empty
                // string is accepted and later turned down by the minLength checks in Validate.
                throw new ArgumentNullException("country is a required property for CtInputAddress and cannot be null");
            }
            else
            {
                this.Country = country;
            }
            // to ensure "city" is required (not null)
            if (city == null) {
                throw new ArgumentNullException("city is a required property for CtInputAddress and cannot be null");
            }
            else
            {
                this.City = city;
            }
            // to ensure "street1" is required (not null)
            if (street1 == null) {
                throw new ArgumentNullException("street1 is a required property for CtInputAddress and cannot be null");
            }
            else
            {
                this.Street1 = street1;
            }
            // Optional parts are stored as given. Nulls are left out of JSON because each of these
            // members has EmitDefaultValue false.
            this.PostCode = postCode;
            this.District = district;
            this.County = county;
            this.Street2 = street2;
            this.HouseName = houseName;
            this.HouseNumber = houseNumber;
            // AddressType is nullable, so leaving it out keeps it null and absent from the JSON
            // rather than sending a default member.
            this.AddressType = addressType;
        }

        /// <summary>
        /// Gets or Sets Country
        /// </summary>
        [DataMember(Name = "country", IsRequired = true, EmitDefaultValue = true)]
        public string Country { get; set; }

        /// <summary>
        /// Gets or Sets PostCode
        /// </summary>
        [DataMember(Name = "postCode", EmitDefaultValue = false)]
        public string PostCode { get; set; }

        /// <summary>
        /// Gets or Sets District
        /// </summary>
        [DataMember(Name = "district", EmitDefaultValue = false)]
        public string District { get; set; }

        /// <summary>
        /// Gets or Sets County
        /// </summary>
        [DataMember(Name = "county", EmitDefaultValue = false)]
        public string County { get; set; }

        /// <summary>
        /// Gets or Sets City
        /// </summary>
        [DataMember(Name = "city", IsRequired = true, EmitDefaultValue = true)]
        public string City { get; set; }

        /// <summary>
        /// Gets or Sets Street1
        /// </summary>
        [DataMember(Name = "street1", IsRequired = true, EmitDefaultValue = true)]
        public string Street1 { get; set; }

        /// <summary>
        /// Gets or Sets Street2
        /// </summary>
        [DataMember(Name = "street2", EmitDefaultValue = false)]
        public string Street2 { get; set; }

        /// <summary>
        /// Gets or Sets HouseName
        /// </summary>
        [DataMember(Name = "houseName", EmitDefaultValue = false)]
        public string HouseName { get; set; }

        /// <summary>
        /// Gets or Sets HouseNumber
        /// </summary>
        [DataMember(Name = "houseNumber", EmitDefaultValue = false)]
        public string HouseNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // A null field prints as an empty value after its label, and AddressType prints its
            // member name.
            var sb = new StringBuilder();
            sb.Append("class CtInputAddress {\n");
            sb.Append("  Country: ").Append(Country).Append("\n");
            sb.Append("  PostCode: ").Append(PostCode).Append("\n");
            sb.Append("  District: ").Append(District).Append("\n");
            sb.Append("  County: ").Append(County).Append("\n");
            sb.Append("  City: ").Append(City).Append("\n");
            sb.Append("  Street1: ").Append(Street1).Append("\n");
            sb.Append("  Street2: ").Append(Street2).Append("\n");
            sb.Append("  HouseName: ").Append(HouseName).Append("\n");
            sb.Append("  HouseNumber: ").Append(HouseNumber).Append("\n");
            sb.Append("  AddressType: ").Append(AddressType).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null optional fields are skipped in the JSON. Country, City and Street1 are always
            // written because their EmitDefaultValue is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Country (string) maxLength
            if (this.Country != null && this.Country.Length > 20)
            {
                // Country must be 1 to 20 characters. A 21-character value fails here, and an
                // empty string fails below.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Country, length must be less than 20.", new [] { "Country" });
            }

            // Country (string) minLength
            if (this.Country != null && this.Country.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Country, length must be greater than 1.", new [] { "Country" });
            }

            // PostCode (string) maxLength
            if (this.PostCode != null && this.PostCode.Length > 8)
            {
                // PostCode may be up to 8 characters, counting any space. Null and an empty string
                // both pass.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be less than 8.", new [] { "PostCode" });
            }

            // PostCode (string) minLength
            if (this.PostCode != null && this.PostCode.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be greater than 0.", new [] { "PostCode" });
            }

            // District (string) maxLength
            if (this.District != null && this.District.Length > 25)
            {
                // District may be up to 25 characters and may be empty.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for District, length must be less than 25.", new [] { "District" });
            }

            // District (string) minLength
            if (this.District != null && this.District.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for District, length must be greater than 0.", new [] { "District" });
            }

            // County (string) maxLength
            if (this.County != null && this.County.Length > 30)
            {
                // County may be up to 30 characters and may be empty.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for County, length must be less than 30.", new [] { "County" });
            }

            // County (string) minLength
            if (this.County != null && this.County.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for County, length must be greater than 0.", new [] { "County" });
            }

            // City (string) maxLength
            if (this.City != null && this.City.Length > 25)
            {
                // City must be 1 to 25 characters. An empty string passes the constructor but is
                // reported below.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for City, length must be less than 25.", new [] { "City" });
            }

            // City (string) minLength
            if (this.City != null && this.City.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for City, length must be greater than 1.", new [] { "City" });
            }

            // Street1 (string) maxLength
            if (this.Street1 != null && this.Street1.Length > 32)
            {
                // Street1 must be 1 to 32 characters. Street2 and HouseName share the 32-character
                // cap but may be empty.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street1, length must be less than 32.", new [] { "Street1" });
            }

            // Street1 (string) minLength
            if (this.Street1 != null && this.Street1.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street1, length must be greater than 1.", new [] { "Street1" });
            }

            // Street2 (string) maxLength
            if (this.Street2 != null && this.Street2.Length > 32)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street2, length must be less than 32.", new [] { "Street2" });
            }

            // Street2 (string) minLength
            if (this.Street2 != null && this.Street2.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street2, length must be greater than 0.", new [] { "Street2" });
            }

            // HouseName (string) maxLength
            if (this.HouseName != null && this.HouseName.Length > 32)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseName, length must be less than 32.", new [] { "HouseName" });
            }

            // HouseName (string) minLength
            if (this.HouseName != null && this.HouseName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseName, length must be greater than 0.", new [] { "HouseName" });
            }

            // HouseNumber (string) maxLength
            if (this.HouseNumber != null && this.HouseNumber.Length > 20)
            {
                // HouseNumber is a string capped at 20 characters, so values such as 12A are
                // accepted as long as they fit.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseNumber, length must be less than 20.", new [] { "HouseNumber" });
            }

            // HouseNumber (string) minLength
            if (this.HouseNumber != null && this.HouseNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseNumber, length must be greater than 0.", new [] { "HouseNumber" });
            }

            // Ends the sequence; every failing field was reported above, not just the first.
            yield break;
        }
    }

}

/*
 * Holds one postal address as optional text fields plus a nullable address type, for JSON exchange
 * and length checks. The constructor only copies its arguments and checks nothing, so wrong
 * lengths are seen only when Validate is enumerated through the IValidatableObject interface.
 * Json.NET reads the DataMember attributes, so JSON keys come from the Name values rather than the
 * C# property names. ToString gives a readable dump, and ToJson gives indented JSON.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The contract name and the per-member Name values fix the camel-case JSON keys. Renaming a C#
    /// property therefore leaves the JSON shape unchanged, but editing a Name string changes the
    /// JSON key.
    /// </summary>
    [DataContract(Name = "ctAddress")]
    public class CtAddress : IValidatableObject
    {
    
    
        /// <summary>
        /// Gets or Sets AddressType
        /// </summary>
        [DataMember(Name = "addressType", EmitDefaultValue = false)]
        public C01AddressType? AddressType { get; set; }

        /// <summary>
        /// Default constructor with optional parameters.
        /// </summary>
        public CtAddress(string country = null, string postCode = null, string district = null, string county = null, string city = null, string street1 = null, string street2 = null, string houseName = null, string houseNumber = null, C01AddressType? addressType = null)
        {
            // Every parameter defaults to null, so new CtAddress() leaves every field null. An
            // address built that way gives no Validate results, because each check skips null
            // fields.
            this.Country = country;
            this.PostCode = postCode;
            this.District = district;
            this.County = county;
            this.City = city;
            this.Street1 = street1;
            this.Street2 = street2;
            this.HouseName = houseName;
            this.HouseNumber = houseNumber;
            this.AddressType = addressType;
        }
        
        /// <summary>
        /// Gets or Sets Country
        /// </summary>
        [DataMember(Name = "country", EmitDefaultValue = false)]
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
        [DataMember(Name = "city", EmitDefaultValue = false)]
        public string City { get; set; }

        /// <summary>
        /// Gets or Sets Street1
        /// </summary>
        [DataMember(Name = "street1", EmitDefaultValue = false)]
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
            // Builds one line per field in declaration order. StringBuilder.Append with a null
            // string adds nothing, so an unset field shows as its label followed by nothing.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtAddress {\n");
            sb.Append("  Country: ").Append(Country).Append("\n");
            sb.Append("  PostCode: ").Append(PostCode).Append("\n");
            sb.Append("  District: ").Append(District).Append("\n");
            sb.Append("  County: ").Append(County).Append("\n");
            sb.Append("  City: ").Append(City).Append("\n");
            sb.Append("  Street1: ").Append(Street1).Append("\n");
            sb.Append("  Street2: ").Append(Street2).Append("\n");
            sb.Append("  HouseName: ").Append(HouseName).Append("\n");
            sb.Append("  HouseNumber: ").Append(HouseNumber).Append("\n");
            // AddressType is nullable. When it is null, nothing follows the label; otherwise the
            // value's own ToString text is written.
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
            // Json.NET uses the DataMember names as keys. With EmitDefaultValue set to false,
            // members that are still null are left out of the output instead of being written as
            // null.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Country (string) maxLength
            if(this.Country != null && this.Country.Length > 20)
            {
                // The test is Length > 20, so a 20-character Country passes and a 21-character one
                // yields this result. A null Country skips both Country checks.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Country, length must be less than 20.", new [] { "Country" });
            }

            // Country (string) minLength
            if(this.Country != null && this.Country.Length < 1)
            {
                // Only an empty string reaches this, because the null test comes first. An empty
                // Country and an over-long Country can never both be reported for the same value.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Country, length must be greater than 1.", new [] { "Country" });
            }

            // PostCode (string) maxLength
            if(this.PostCode != null && this.PostCode.Length > 8)
            {
                // PostCode may hold at most 8 characters. A 9-character value yields this result,
                // while a null or empty PostCode passes every PostCode check.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be less than 8.", new [] { "PostCode" });
            }

            // PostCode (string) minLength
            if(this.PostCode != null && this.PostCode.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be greater than 0.", new [] { "PostCode" });
            }

            // District (string) maxLength
            if(this.District != null && this.District.Length > 25)
            {
                // District is capped at 25 characters, so 26 characters yield this result. An
                // empty District is accepted, unlike an empty City.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for District, length must be less than 25.", new [] { "District" });
            }

            // District (string) minLength
            if(this.District != null && this.District.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for District, length must be greater than 0.", new [] { "District" });
            }

            // County (string) maxLength
            if(this.County != null && this.County.Length > 30)
            {
                // County has the widest cap of the short fields: 30 characters pass and 31 yield
                // this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for County, length must be less than 30.", new [] { "County" });
            }

            // County (string) minLength
            if(this.County != null && this.County.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for County, length must be greater than 0.", new [] { "County" });
            }

            // City (string) maxLength
            if(this.City != null && this.City.Length > 25)
            {
                // City is capped at 25 characters, the same limit as District.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for City, length must be less than 25.", new [] { "City" });
            }

            // City (string) minLength
            if(this.City != null && this.City.Length < 1)
            {
                // An empty City yields this result; a null City is accepted. Setting City to ""
                // therefore fails validation, while leaving it unset passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for City, length must be greater than 1.", new [] { "City" });
            }

            // Street1 (string) maxLength
            if(this.Street1 != null && this.Street1.Length > 32)
            {
                // Street1, Street2 and HouseName all share the 32-character cap, so 33 characters
                // yield this result for any of them.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street1, length must be less than 32.", new [] { "Street1" });
            }

            // Street1 (string) minLength
            if(this.Street1 != null && this.Street1.Length < 1)
            {
                // Street1 must not be an empty string when it is set, whereas Street2 has no such
                // rule and may be empty.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street1, length must be greater than 1.", new [] { "Street1" });
            }

            // Street2 (string) maxLength
            if(this.Street2 != null && this.Street2.Length > 32)
            {
                // Street2 has the same 32-character cap as Street1.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street2, length must be less than 32.", new [] { "Street2" });
            }

            // Street2 (string) minLength
            if(this.Street2 != null && this.Street2.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Street2, length must be greater than 0.", new [] { "Street2" });
            }

            // HouseName (string) maxLength
            if(this.HouseName != null && this.HouseName.Length > 32)
            {
                // HouseName is held to the same 32-character cap as the street lines.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseName, length must be less than 32.", new [] { "HouseName" });
            }

            // HouseName (string) minLength
            if(this.HouseName != null && this.HouseName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseName, length must be greater than 0.", new [] { "HouseName" });
            }

            // HouseNumber (string) maxLength
            if(this.HouseNumber != null && this.HouseNumber.Length > 20)
            {
                // HouseNumber is a string, so its length in characters is checked rather than any
                // numeric size. 21 characters yield this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseNumber, length must be less than 20.", new [] { "HouseNumber" });
            }

            // HouseNumber (string) minLength
            if(this.HouseNumber != null && this.HouseNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HouseNumber, length must be greater than 0.", new [] { "HouseNumber" });
            }

            // Ends the iterator. Every check runs on its own, so one address can yield several
            // results, one for each failing field. A valid address gives an empty sequence rather
            // than null.
            yield break;
        }
    }

}

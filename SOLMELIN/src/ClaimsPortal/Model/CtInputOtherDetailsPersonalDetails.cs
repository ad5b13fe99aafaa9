using System;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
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
    /// CtInputOtherDetailsPersonalDetails
    /// </summary>
    [DataContract(Name = "ctInputOtherDetailsPersonalDetails")]
    public class CtInputOtherDetailsPersonalDetails : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets TitleType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TitleTypeEnum
        {
            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,
            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2,
            /// <summary>
            /// Enum _3 for 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3,
            /// <summary>
            /// Enum _4 for 4
            /// </summary>
            [EnumMember(Value = "4")]
            _4 = 4,
            /// <summary>
            /// Enum _5 for 5
            /// </summary>
            [EnumMember(Value = "5")]
            _5 = 5        }
        /// <summary>
        /// Gets or Sets TitleType
        /// </summary>
        [DataMember(Name = "titleType", EmitDefaultValue = false)]
        public TitleTypeEnum? TitleType { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputOtherDetailsPersonalDetails" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputOtherDetailsPersonalDetails() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputOtherDetailsPersonalDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="titleType">titleType.</param>
        /// <param name="name">name.</param>
        /// <param name="middleName">middleName.</param>
        /// <param name="surname">surname (required).</param>
        /// <param name="otherTitle">otherTitle.</param>
        public CtInputOtherDetailsPersonalDetails(CtInputAddress address = default(CtInputAddress), TitleTypeEnum? titleType = default(TitleTypeEnum?), string name = default(string), string middleName = default(string), string surname = default(string), string otherTitle = default(string))
        {
            // to ensure "surname" is required (not null)
            if (surname == null)
            {
                // Only null is refused here. An empty surname constructs and is then reported by
                // Validate's minimum-length check. Deserialization uses the protected
                // JsonConstructor, so this check does not run then.
                throw new ArgumentNullException("surname is a required property for CtInputOtherDetailsPersonalDetails and cannot be null");
            }
            else
            {
                this.Surname = surname;
            }
            this.Address = address;
            // TitleType stays null when omitted and is then left out of the JSON. When set,
            // StringEnumConverter writes it as the EnumMember text "1" to "5" rather than as a
            // number.
            this.TitleType = titleType;
            this.Name = name;
            this.MiddleName = middleName;
            this.OtherTitle = otherTitle;
        }
        
        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Gets or Sets MiddleName
        /// </summary>
        [DataMember(Name = "middleName", EmitDefaultValue = false)]
        public string MiddleName { get; set; }

        /// <summary>
        /// Gets or Sets Surname
        /// </summary>
        [DataMember(Name = "surname", IsRequired = true, EmitDefaultValue = true)]
        public string Surname { get; set; }

        /// <summary>
        /// Gets or Sets OtherTitle
        /// </summary>
        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputOtherDetailsPersonalDetails {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            // A set TitleType prints here as the member name, for example _3, not as the "3" used
            // in the JSON.
            sb.Append("  TitleType: ").Append(TitleType).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
            sb.Append("  OtherTitle: ").Append(OtherTitle).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Only DataMember-marked members are written, under their Name values, with the title
            // as its EnumMember text.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Name (string) maxLength
            if (this.Name != null && this.Name.Length > 25)
            {
                // The limit is inclusive: 25 characters pass and 26 produce this result. The same
                // 25-character limit applies to MiddleName and Surname.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Name, length must be less than 25.", new [] { "Name" });
            }

            // Name (string) minLength
            if (this.Name != null && this.Name.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Name, length must be greater than 0.", new [] { "Name" });
            }

            // MiddleName (string) maxLength
            if (this.MiddleName != null && this.MiddleName.Length > 25)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for MiddleName, length must be less than 25.", new [] { "MiddleName" });
            }

            // MiddleName (string) minLength
            if (this.MiddleName != null && this.MiddleName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for MiddleName, length must be greater than 0.", new [] { "MiddleName" });
            }

            // Surname (string) maxLength
            if (this.Surname != null && this.Surname.Length > 25)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Surname, length must be less than 25.", new [] { "Surname" });
            }

            // Surname (string) minLength
            if (this.Surname != null && this.Surname.Length < 1)
            {
                // Only an empty surname reaches this line, which the constructor lets through.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Surname, length must be greater than 1.", new [] { "Surname" });
            }

            // OtherTitle (string) maxLength
            if (this.OtherTitle != null && this.OtherTitle.Length > 9)
            {
                // The limit is inclusive: 9 characters pass and 10 produce this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be less than 9.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) minLength
            if (this.OtherTitle != null && this.OtherTitle.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be greater than 0.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) pattern
            if (this.OtherTitle != null)
            {
                // The regex is built anew on every call where OtherTitle is set.
                Regex regexOtherTitle = new Regex(@"[A-Za-z0-9 \.]{0,8}([A-Za-z1-9\.]{1})|([A-Za-z1-9\.]{0,1})", RegexOptions.CultureInvariant);
                if (!regexOtherTitle.Match(this.OtherTitle).Success)
                {
                    // The message includes the pattern text, because a Regex converts to its
                    // pattern string.
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, must match a pattern of " + regexOtherTitle, new [] { "OtherTitle" });
                }
            }
        }
    }
}

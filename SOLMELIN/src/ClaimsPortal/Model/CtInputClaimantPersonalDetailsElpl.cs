using System;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// Claimant personal details. Address, name and surname are required; the middle name and other
    /// title are optional.
    /// </summary>
    [DataContract(Name = "ctInputClaimantPersonalDetailsElpl")]
    public class CtInputClaimantPersonalDetailsElpl : IValidatableObject
    {
        /// <summary>
        /// Unlike the enums in the accident section, each numeric value equals its wire string. For
        /// example, _3 is 3 and is sent as "3".
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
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
        [DataMember(Name = "titleType", IsRequired = true, EmitDefaultValue = true)]
        public TitleTypeEnum TitleType { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantPersonalDetailsElpl" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputClaimantPersonalDetailsElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantPersonalDetailsElpl" /> class.
        /// </summary>
        /// <param name="address">address (required).</param>
        /// <param name="name">name (required).</param>
        /// <param name="middleName">middleName (required).</param>
        /// <param name="surname">surname (required).</param>
        /// <param name="dateOfBirth">dateOfBirth (required).</param>
        /// <param name="titleType">titleType (required) (default to TitleTypeEnum._1).</param>
        /// <param name="otherTitle">otherTitle (required).</param>
        public CtInputClaimantPersonalDetailsElpl(CtInputAddress address = default(CtInputAddress), string name = default(string), string middleName = default(string), string surname = default(string), DateTime dateOfBirth = default(DateTime), TitleTypeEnum titleType = TitleTypeEnum._1, string otherTitle = default(string))
        {
            // to ensure "address" is required (not null)
            if (address == null)
            {
                // The checks run in the order address, name, surname. The first null found throws,
                // and no object is returned.
                throw new ArgumentNullException("address is a required property for CtInputClaimantPersonalDetailsElpl and cannot be null");
            }
            else
            {
                this.Address = address;
            }
            // to ensure "name" is required (not null)
            if (name == null)
            {
                throw new ArgumentNullException("name is a required property for CtInputClaimantPersonalDetailsElpl and cannot be null");
            }
            else
            {
                this.Name = name;
            }
            // to ensure "surname" is required (not null)
            if (surname == null)
            {
                throw new ArgumentNullException("surname is a required property for CtInputClaimantPersonalDetailsElpl and cannot be null");
            }
            else
            {
                this.Surname = surname;
            }
            // DateOfBirth is not nullable and is required, so an omitted date is written as
            // 0001-01-01.
            this.DateOfBirth = dateOfBirth;
            // A cast of 0 is accepted by the compiler as the default, though the members shown
            // start at 1.
            this.TitleType = titleType;
            this.MiddleName = middleName;
            this.OtherTitle = otherTitle;
        }
        
        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", IsRequired = true, EmitDefaultValue = true)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets Name
        /// </summary>
        [DataMember(Name = "name", IsRequired = true, EmitDefaultValue = true)]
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
        /// Gets or Sets DateOfBirth
        /// </summary>
        [DataMember(Name = "dateOfBirth", IsRequired = true, EmitDefaultValue = true)]
        public DateTime DateOfBirth { get; set; }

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
            var sb = new StringBuilder();
            sb.Append("class CtInputClaimantPersonalDetailsElpl {\n");
            // The nested address is written using its own ToString.
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
            sb.Append("  DateOfBirth: ").Append(DateOfBirth).Append("\n");
            sb.Append("  TitleType: ").Append(TitleType).Append("\n");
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
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Name, length must be less than 25.", new [] { "Name" });
            }

            // Name (string) minLength
            if (this.Name != null && this.Name.Length < 1)
            {
                // Name must be 1 to 25 characters inclusive. Surname follows the same rule.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Name, length must be greater than 1.", new [] { "Name" });
            }

            // MiddleName (string) maxLength
            if (this.MiddleName != null && this.MiddleName.Length > 25)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for MiddleName, length must be less than 25.", new [] { "MiddleName" });
            }

            // MiddleName (string) minLength
            if (this.MiddleName != null && this.MiddleName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for MiddleName, length must be greater than 0.", new [] { "MiddleName" });
            }

            // Surname (string) maxLength
            if (this.Surname != null && this.Surname.Length > 25)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Surname, length must be less than 25.", new [] { "Surname" });
            }

            // Surname (string) minLength
            if (this.Surname != null && this.Surname.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Surname, length must be greater than 1.", new [] { "Surname" });
            }

            // OtherTitle (string) maxLength
            if (this.OtherTitle != null && this.OtherTitle.Length > 9)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be less than 9.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) minLength
            if (this.OtherTitle != null && this.OtherTitle.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be greater than 0.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) pattern
            if (this.OtherTitle != null)
            {
                // The first alternative allows up to 8 letters, digits, spaces or dots, ending in
                // a letter, a digit from 1 to 9, or a dot. The second alternative allows zero or
                // one such character. The 9-character limit above matches 8 plus 1.
                Regex regexOtherTitle = new Regex(@"[A-Za-z0-9 \.]{0,8}([A-Za-z1-9\.]{1})|([A-Za-z1-9\.]{0,1})", RegexOptions.CultureInvariant);
                if (!regexOtherTitle.Match(this.OtherTitle).Success)
                {
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, must match a pattern of " + regexOtherTitle, new [] { "OtherTitle" });
                }
            }

            // All failures for this object have been yielded by this point. The nested address is
            // not validated here.
            yield break;
        }
    }
}

using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Defendant Personal Details
    /// </summary>
    [DataContract(Name = "ctInputDefendantPersonalDetails")]
    public class CtInputDefendantPersonalDetails : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets Sex
        /// </summary>
        [DataMember(Name = "sex", EmitDefaultValue = false)]
        public C08Sex? Sex { get; set; }

        /// <summary>
        /// Defines TitleType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TitleTypeEnum
        {
            /// <summary>
            /// JSON carries the EnumMember string, so _1 is written as "1". ToString shows the
            /// member name "_1" instead.
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,
            [EnumMember(Value = "2")]
            _2 = 2,
            [EnumMember(Value = "3")]
            _3 = 3,
            [EnumMember(Value = "4")]
            _4 = 4,
            [EnumMember(Value = "5")]
            _5 = 5
        }

        /// <summary>
        /// Gets or Sets TitleType
        /// </summary>
        [DataMember(Name = "titleType", EmitDefaultValue = false)]
        public TitleTypeEnum? TitleType { get; set; }

        /// <summary>
        /// Json.NET uses this constructor, so the surname null check is bypassed on
        /// deserialization. A missing surname then stays null, and the Surname checks in Validate
        /// skip it.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputDefendantPersonalDetails()
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputDefendantPersonalDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="name">name.</param>
        /// <param name="middleName">middleName.</param>
        /// <param name="surname">surname (required).</param>
        /// <param name="sex">sex.</param>
        /// <param name="dateOfBirth">dateOfBirth.</param>
        /// <param name="titleType">titleType.</param>
        /// <param name="otherTitle">other title.</param>
        public CtInputDefendantPersonalDetails(CtInputAddress address = default(CtInputAddress), string name = default(string), string middleName = default(string), string surname = default(string), C08Sex? sex = default(C08Sex?), string dateOfBirth = default(string), CtInputDefendantPersonalDetails.TitleTypeEnum? titleType = default(CtInputDefendantPersonalDetails.TitleTypeEnum?), string otherTitle = default(string))
        {
            // to ensure "surname" is required (not null)
            if (surname == null)
            {
                // Surname is the only required argument; every other argument may be null.
                throw new ArgumentNullException("surname is a required property for CtInputDefendantPersonalDetails and cannot be null");
            }
            else
            {
                this.Surname = surname;
            }

            this.Address = address;
            this.Name = name;
            this.MiddleName = middleName;
            // Sex and TitleType are nullable, so null means not given and is omitted from JSON,
            // while any set value is written.
            this.Sex = sex;
            this.DateOfBirth = dateOfBirth;
            this.TitleType = titleType;
            this.OtherTitle = otherTitle;
        }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Names: forenames (or initials) in order, or otherwise Name must be populated
        /// </summary>
        /// <value>Names: forenames (or initials) in order, or otherwise Name must be populated</value>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Middle Name
        /// </summary>
        /// <value>Middle Name</value>
        [DataMember(Name = "middleName", EmitDefaultValue = false)]
        public string MiddleName { get; set; }

        /// <summary>
        /// Surname
        /// </summary>
        /// <value>Surname</value>
        [DataMember(Name = "surname", IsRequired = true, EmitDefaultValue = true)]
        public string Surname { get; set; }

        /// <summary>
        /// dateOfBirth
        /// </summary>
        /// <value>dateOfBirth</value>
        [DataMember(Name = "dateOfBirth", EmitDefaultValue = false)]
        public string DateOfBirth { get; set; }

        /// <summary>
        /// Other title
        /// </summary>
        /// <value>Other title</value>
        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputDefendantPersonalDetails {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
            sb.Append("  Sex: ").Append(Sex).Append("\n");
            sb.Append("  DateOfBirth: ").Append(DateOfBirth).Append("\n");
            // A nullable enum appends its member name, or nothing when null. For example,
            // TitleType 3 prints "TitleType: _3".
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
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Name (string) maxLength
            if (this.Name != null && this.Name.Length > 25)
            {
                // Limits are inclusive: 25 characters pass and 26 fail. Name and MiddleName accept
                // an empty string; only Surname needs at least one character.
                yield return new ValidationResult("Invalid value for Name, length must be less than 25.", new[] { "Name" });
            }

            // Name (string) minLength
            if (this.Name != null && this.Name.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Name, length must be greater than 0.", new[] { "Name" });
            }

            // MiddleName (string) maxLength
            if (this.MiddleName != null && this.MiddleName.Length > 25)
            {
                yield return new ValidationResult("Invalid value for MiddleName, length must be less than 25.", new[] { "MiddleName" });
            }

            // MiddleName (string) minLength
            if (this.MiddleName != null && this.MiddleName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for MiddleName, length must be greater than 0.", new[] { "MiddleName" });
            }

            // Surname (string) maxLength
            if (this.Surname != null && this.Surname.Length > 25)
            {
                yield return new ValidationResult("Invalid value for Surname, length must be less than 25.", new[] { "Surname" });
            }

            // Surname (string) minLength
            if (this.Surname != null && this.Surname.Length < 1)
            {
                yield return new ValidationResult("Invalid value for Surname, length must be greater than 1.", new[] { "Surname" });
            }

            // OtherTitle (string) maxLength
            if (this.OtherTitle != null && this.OtherTitle.Length > 9)
            {
                // A title of 9 characters passes and one of 10 fails.
                yield return new ValidationResult("Invalid value for OtherTitle, length must be less than 9.", new[] { "OtherTitle" });
            }

            // OtherTitle (string) minLength
            if (this.OtherTitle != null && this.OtherTitle.Length < 0)
            {
                yield return new ValidationResult("Invalid value for OtherTitle, length must be greater than 0.", new[] { "OtherTitle" });
            }

            // OtherTitle (string) pattern
            if (this.OtherTitle != null)
            {
                // Regex.Match searches anywhere in the value, and the pattern has no ^ or $
                // anchors, so the whole title need not fit it. The Regex is constructed again on
                // every validation.
                Regex regexOtherTitle = new Regex(@"[A-Za-z0-9 \.]{0,8}([A-Za-z1-9\.]{1})|([A-Za-z1-9\.]{0,1})", RegexOptions.CultureInvariant);
                if (!regexOtherTitle.Match(this.OtherTitle).Success)
                {
                    // Concatenating the Regex inserts its pattern text into the message.
                    yield return new ValidationResult("Invalid value for OtherTitle, must match a pattern of " + regexOtherTitle, new[] { "OtherTitle" });
                }
            }

            // The iterator runs only when enumerated and yields every failing field. The nested
            // Address is not validated here.
            yield break;
        }
    }
}

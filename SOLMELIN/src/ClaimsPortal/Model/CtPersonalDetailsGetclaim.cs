using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtPersonalDetailsGetclaim
    /// </summary>
    [DataContract(Name = "ctPersonalDetailsGetclaim")]
    public partial class CtPersonalDetailsGetclaim : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets Sex
        /// </summary>
        [DataMember(Name = "sex", EmitDefaultValue = false)]
        public C08Sex? Sex { get; set; }  = null;

        /// <summary>
        /// Gets or Sets TitleType
        /// </summary>
        [DataMember(Name = "titleType", EmitDefaultValue = false)]
        public TitleTypeEnum? TitleType { get; set; }  = null;

        /// <summary>
        /// Defines TitleType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TitleTypeEnum
        {
            /// <summary>
            /// Enum _1 for "1"
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,

            /// <summary>
            /// Enum _2 for "2"
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2,

            /// <summary>
            /// Enum _3 for "3"
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3,

            /// <summary>
            /// Enum _4 for "4"
            /// </summary>
            [EnumMember(Value = "4")]
            _4 = 4,

            /// <summary>
            /// Enum _5 for "5"
            /// </summary>
            [EnumMember(Value = "5")]
            _5 = 5
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtPersonalDetailsGetclaim" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="name">name.</param>
        /// <param name="middleName">middleName.</param>
        /// <param name="surname">surname.</param>
        /// <param name="sex">sex.</param>
        /// <param name="dateOfBirth">dateOfBirth.</param>
        /// <param name="titleType">titleType.</param>
        /// <param name="otherTitle">otherTitle.</param>
        /// <param name="age">age.</param>
        /// <param name="occupation">occupation.</param>
        public CtPersonalDetailsGetclaim(CtAddress address = null, string name = null, string middleName = null, string surname = null, C08Sex? sex = null, DateTime dateOfBirth = default(DateTime), TitleTypeEnum? titleType = null, string otherTitle = null, int age = default(int), string occupation = null)
        {
            // Null is allowed for every parameter and stored as given; nothing here checks that
            // required portal fields are present.
            this.Address = address;
            this.Name = name;
            this.MiddleName = middleName;
            this.Surname = surname;
            this.Sex = sex;
            // A DateTime parameter cannot be null, so an omitted date of birth is stored as
            // DateTime.MinValue.
            this.DateOfBirth = dateOfBirth;
            this.TitleType = titleType;
            this.OtherTitle = otherTitle;
            // An omitted age is stored as 0, which passes the 0 to 150 range check in Validate.
            this.Age = age;
            this.Occupation = occupation;
        }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtAddress Address { get; set; }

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
        [DataMember(Name = "surname", EmitDefaultValue = false)]
        public string Surname { get; set; }

        /// <summary>
        /// Gets or Sets DateOfBirth
        /// </summary>
        [DataMember(Name = "dateOfBirth", EmitDefaultValue = false)]
        public DateTime DateOfBirth { get; set; }

        /// <summary>
        /// Gets or Sets OtherTitle
        /// </summary>
        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }

        /// <summary>
        /// Gets or Sets Age
        /// </summary>
        [DataMember(Name = "age", EmitDefaultValue = false)]
        public int Age { get; set; }

        /// <summary>
        /// Gets or Sets Occupation
        /// </summary>
        [DataMember(Name = "occupation", EmitDefaultValue = false)]
        public string Occupation { get; set; }
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Nulls append nothing, so an unset field prints as its label followed by an empty
            // value.
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtPersonalDetailsGetclaim {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
            // Nullable enums print their member name, for example "_2", not the "2" used on the
            // wire.
            sb.Append("  Sex: ").Append(Sex).Append("\n");
            // The date prints in the current culture's format, so this text can differ between
            // machines.
            sb.Append("  DateOfBirth: ").Append(DateOfBirth).Append("\n");
            sb.Append("  TitleType: ").Append(TitleType).Append("\n");
            sb.Append("  OtherTitle: ").Append(OtherTitle).Append("\n");
            sb.Append("  Age: ").Append(Age).Append("\n");
            sb.Append("  Occupation: ").Append(Occupation).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serialization goes through Newtonsoft.Json, so the title type is written by its
            // EnumMember value, for example "2", through StringEnumConverter.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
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
                // Each check yields its own result, so one object can report several problems in
                // one pass.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Name, length must be less than 25.", new [] { "Name" });
            }

            // Name (string) minLength
            if (this.Name != null && this.Name.Length < 0)
            {
                // A string length is never negative, so this check cannot fail and empty strings
                // are accepted.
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
                // A surname fails only when it is empty; null passes because the check is skipped.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Surname, length must be greater than 1.", new [] { "Surname" });
            }

            // OtherTitle (string) maxLength
            if (this.OtherTitle != null && this.OtherTitle.Length > 9)
            {
                // Up to 9 characters are accepted; 10 or more are rejected.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be less than 9.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) minLength
            if (this.OtherTitle != null && this.OtherTitle.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, length must be greater than 0.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) pattern
            Regex regexOtherTitle = new Regex(@"[A-Za-z0-9 \.]{0,8}([A-Za-z1-9\.]{1})|([A-Za-z1-9\.]{0,1})", RegexOptions.CultureInvariant);
            // Match searches for the pattern anywhere in the value, and the second branch can
            // match nothing at all, so this test succeeds for any non-null string.
            if (this.OtherTitle != null && !regexOtherTitle.Match(this.OtherTitle).Success)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherTitle, must match a pattern of " + regexOtherTitle, new [] { "OtherTitle" });
            }

            // Age (int) maximum
            if(this.Age > 150)
            {
                // Age is only range-checked here and is never compared with DateOfBirth.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Age, must be a value less than or equal to 150.", new [] { "Age" });
            }

            // Age (int) minimum
            if(this.Age < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Age, must be a value greater than or equal to 0.", new [] { "Age" });
            }

            // The sequence is empty when every check passes.
            yield break;
        }
    }
}

using RestSharp;
using SOLMELIN.ClaimsPortal.Client;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Dynamic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Defines CtInputClaimantPersonalDetails
    /// </summary>
    [DataContract(Name = "ctInputClaimantPersonalDetails")]
    public class CtInputClaimantPersonalDetails : IValidatableObject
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
            /// Enum _1 for value: 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,

            /// <summary>
            /// Enum _2 for value: 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2,

            /// <summary>
            /// Enum _3 for value: 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3,

            /// <summary>
            /// Enum _4 for value: 4
            /// </summary>
            [EnumMember(Value = "4")]
            _4 = 4,

            /// <summary>
            /// Enum _5 for value: 5
            /// </summary>
            [EnumMember(Value = "5")]
            _5 = 5
        }


        /// <summary>
        /// Gets or Sets TitleType
        /// </summary>
        [DataMember(Name = "titleType", IsRequired = true, EmitDefaultValue = true)]
        public TitleTypeEnum TitleType { get; set; }
    
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantPersonalDetails" /> class.
        /// </summary>
        /// <param name="address">address (required).</param>
        /// <param name="name">Claimant&#x27;s first name (required).</param>
        /// <param name="middleName">Claimant&#x27;s middle name.</param>
        /// <param name="surname">Claimant&#x27;s last name (required).</param>
        /// <param name="sex">sex.</param>
        /// <param name="dateOfBirth">Claimant&#x27;s date of birth (required).</param>
        /// <param name="titleType">Claimant&#x27;s title, e.g. Mr, Mrs, Ms, Miss, Other (required).</param>
        /// <param name="otherTitle">Claimant&#x27;s title if other than Mr, Mrs, Ms or Miss.</param>
        [JsonConstructorAttribute]
        protected CtInputClaimantPersonalDetails() { }
        /// <summary>
        /// Address, name and surname are checked for null in that order. dateOfBirth defaults to
        /// DateTime.MinValue and titleType to 0, which matches none of the named members; both are
        /// stored unchecked.
        /// </summary>
        public CtInputClaimantPersonalDetails(CtInputAddress address = null, string name = null, string middleName = null, string surname = null, C08Sex? sex = default, DateTime dateOfBirth = default, CtInputClaimantPersonalDetails.TitleTypeEnum titleType = default, string otherTitle = null)
        {
            // to ensure "address" is required (not null)
            if (address == null)
            {
                // The first null required argument throws before any property is assigned.
                throw new ArgumentNullException("address is a required property for CtInputClaimantPersonalDetails and cannot be null");
            }
            else
            {
                this.Address = address;
            }
            // to ensure "name" is required (not null)
            if (name == null)
            {
                throw new ArgumentNullException("name is a required property for CtInputClaimantPersonalDetails and cannot be null");
            }
            else
            {
                this.Name = name;
            }
            // to ensure "surname" is required (not null)
            if (surname == null)
            {
                throw new ArgumentNullException("surname is a required property for CtInputClaimantPersonalDetails and cannot be null");
            }
            else
            {
                this.Surname = surname;
            }
            // DateOfBirth is IsRequired and emits its default, so an omitted date is sent as
            // DateTime.MinValue.
            this.DateOfBirth = dateOfBirth;
            // TitleType is serialised through StringEnumConverter using the EnumMember values "1"
            // to "5".
            this.TitleType = titleType;
            this.MiddleName = middleName;
            // Sex is nullable with EmitDefaultValue false, so null leaves the key out of the JSON.
            this.Sex = sex;
            this.OtherTitle = otherTitle;
        }
        
        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", IsRequired = true, EmitDefaultValue = true)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Claimant&#x27;s first name
        /// </summary>
        /// <value>Claimant&#x27;s first name</value>
        [DataMember(Name = "name", IsRequired = true, EmitDefaultValue = true)]
        public string Name { get; set; }

        /// <summary>
        /// Claimant&#x27;s middle name
        /// </summary>
        /// <value>Claimant&#x27;s middle name</value>
        [DataMember(Name = "middleName", EmitDefaultValue = false)]
        public string MiddleName { get; set; }

        /// <summary>
        /// Claimant&#x27;s last name
        /// </summary>
        /// <value>Claimant&#x27;s last name</value>
        [DataMember(Name = "surname", IsRequired = true, EmitDefaultValue = true)]
        public string Surname { get; set; }

        /// <summary>
        /// Claimant&#x27;s date of birth
        /// </summary>
        /// <value>Claimant&#x27;s date of birth</value>
        [DataMember(Name = "dateOfBirth", IsRequired = true, EmitDefaultValue = true)]
        public DateTime DateOfBirth { get; set; }

        /// <summary>
        /// Claimant&#x27;s title if other than Mr, Mrs, Ms or Miss
        /// </summary>
        /// <value>Claimant&#x27;s title if other than Mr, Mrs, Ms or Miss</value>
        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // DateOfBirth is printed with the current culture's date format, so this text is not
            // stable across machines.
            var sb = new StringBuilder();
            sb.Append("class CtInputClaimantPersonalDetails {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
            sb.Append("  Sex: ").Append(Sex).Append("\n");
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
            // The enum attributes on TitleTypeEnum control how the title is written in this JSON.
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
            if (Name != null && Name.Length > 25)
            {
                // First name and surname must be 1 to 25 characters. The middle name allows up to
                // 25 characters and may be empty.
                yield return new ValidationResult("Invalid value for Name, length must be less than 25.", new [] { "Name" });
            }

            // Name (string) minLength
            if (Name != null && Name.Length < 1)
            {
                yield return new ValidationResult("Invalid value for Name, length must be greater than 1.", new [] { "Name" });
            }
            
            // MiddleName (string) maxLength
            if (MiddleName != null && MiddleName.Length > 25)
            {
                yield return new ValidationResult("Invalid value for MiddleName, length must be less than 25.", new [] { "MiddleName" });
            }

            // MiddleName (string) minLength
            if (MiddleName != null && MiddleName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for MiddleName, length must be greater than 0.", new [] { "MiddleName" });
            }

            // Surname (string) maxLength
            if (Surname != null && Surname.Length > 25)
            {
                yield return new ValidationResult("Invalid value for Surname, length must be less than 25.", new [] { "Surname" });
            }

            // Surname (string) minLength
            if (Surname != null && Surname.Length < 1)
            {
                yield return new ValidationResult("Invalid value for Surname, length must be greater than 1.", new [] { "Surname" });
            }
            
            // OtherTitle (string) maxLength
            if (OtherTitle != null && OtherTitle.Length > 9)
            {
                // The other title is limited to 9 characters, so a 10-character value is rejected.
                yield return new ValidationResult("Invalid value for OtherTitle, length must be less than 9.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) minLength
            if (OtherTitle != null && OtherTitle.Length < 0)
            {
                yield return new ValidationResult("Invalid value for OtherTitle, length must be greater than 0.", new [] { "OtherTitle" });
            }

            // OtherTitle (string) pattern
            if (OtherTitle != null)
            {
                // The pattern has two alternatives joined by "|", and Match succeeds when either
                // one is found anywhere in the value.
                Regex regexOtherTitle = new Regex(@"[A-Za-z0-9 \.]{0,8}([A-Za-z1-9\.]{1})|([A-Za-z1-9\.]{0,1})", RegexOptions.CultureInvariant);
                if (false == regexOtherTitle.Match(OtherTitle).Success)
                {
                    yield return new ValidationResult("Invalid value for OtherTitle, must match a pattern of " + regexOtherTitle, new [] { "OtherTitle" });
                }
            }

            // Name and Surname are checked only for length here. Their non-null rule is enforced
            // by the constructor alone.
            yield break;
        }
    }
}

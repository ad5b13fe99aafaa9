using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Defendant Personal Details
    /// </summary>
    [DataContract(Name = "ctInputDriverPersonalDetails")]
    public class CtInputDriverPersonalDetails : IValidatableObject
    {
        /// <summary>
        /// Json.NET deserializes through this constructor, so the surname null check applies only
        /// to code calling the public constructor. Deserialized instances may carry a null Surname,
        /// which Validate then skips.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputDriverPersonalDetails()
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputDriverPersonalDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="name">name.</param>
        /// <param name="middleName">middleName.</param>
        /// <param name="surname">surname (required).</param>
        public CtInputDriverPersonalDetails(CtInputAddress address = default(CtInputAddress), string name = default(string), string middleName = default(string), string surname = default(string))
        {
            // to ensure "surname" is required (not null)
            if (surname == null)
            {
                // Surname is required; Address, Name and MiddleName may be null and are omitted
                // from JSON when null.
                throw new ArgumentNullException("surname is a required property for CtInputDriverPersonalDetails and cannot be null");
            }
            else
            {
                this.Surname = surname;
            }

            this.Address = address;
            this.Name = name;
            this.MiddleName = middleName;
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
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // A null field prints as an empty value after its label. Address prints as its own
            // nested block.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputDriverPersonalDetails {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  Name: ").Append(Name).Append("\n");
            sb.Append("  MiddleName: ").Append(MiddleName).Append("\n");
            sb.Append("  Surname: ").Append(Surname).Append("\n");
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
                // Limits are inclusive: 25 characters pass and 26 fail.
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
                // Only Surname must be non-empty; an empty Name or MiddleName produces no result.
                yield return new ValidationResult("Invalid value for Surname, length must be less than 25.", new[] { "Surname" });
            }

            // Surname (string) minLength
            if (this.Surname != null && this.Surname.Length < 1)
            {
                yield return new ValidationResult("Invalid value for Surname, length must be greater than 1.", new[] { "Surname" });
            }

            // Results appear only when the sequence is enumerated, one for each failing field.
            // Address is not validated by this method.
            yield break;
        }
    }
}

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
    /// ctAlternativeVehicleProvision
    /// </summary>
    [DataContract(Name = "ctAlternativeVehicleProvision")]
    public class CtAlternativeVehicleProvision : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtAlternativeVehicleProvision" /> class.
        /// </summary>
        public CtAlternativeVehicleProvision(CtProvider provider = default, bool claimantEntitled = default, bool avRequiredByCl = default, bool avProvided = default, bool hireNeed = default, bool avRequiredByCr = default, string vehicleType = default, string contactName = default, string telephoneNumber = default)
        {
            // All arguments are optional, so a bare construction leaves the strings and Provider
            // null and every flag false. Callers set only the fields they know.
            this.Provider = provider;
            // The five flags carry EmitDefaultValue = true, so a false value still reaches the
            // JSON. A reader cannot tell "not set" from "answered no".
            this.ClaimantEntitled = claimantEntitled;
            this.AvRequiredByCl = avRequiredByCl;
            this.AvProvided = avProvided;
            this.HireNeed = hireNeed;
            this.AvRequiredByCr = avRequiredByCr;
            // VehicleType and ContactName are limited to 50 characters by Validate, and
            // TelephoneNumber to 100. Nothing here trims or truncates, so longer text is stored as
            // given and is only reported later.
            this.VehicleType = vehicleType;
            this.ContactName = contactName;
            this.TelephoneNumber = telephoneNumber;
        }
        
        /// <summary>
        /// Gets or Sets Provider
        /// </summary>
        [DataMember(Name = "provider", EmitDefaultValue = false)]
        public CtProvider Provider { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantEntitled
        /// </summary>
        [DataMember(Name = "claimantEntitled", EmitDefaultValue = true)]
        public bool ClaimantEntitled { get; set; }

        /// <summary>
        /// Gets or Sets AvRequiredByCl
        /// </summary>
        [DataMember(Name = "avRequiredByCl", EmitDefaultValue = true)]
        public bool AvRequiredByCl { get; set; }

        /// <summary>
        /// Gets or Sets AvProvided
        /// </summary>
        [DataMember(Name = "avProvided", EmitDefaultValue = true)]
        public bool AvProvided { get; set; }

        /// <summary>
        /// Gets or Sets HireNeed
        /// </summary>
        [DataMember(Name = "hireNeed", EmitDefaultValue = true)]
        public bool HireNeed { get; set; }

        /// <summary>
        /// Gets or Sets AvRequiredByCr
        /// </summary>
        [DataMember(Name = "avRequiredByCr", EmitDefaultValue = true)]
        public bool AvRequiredByCr { get; set; }

        /// <summary>
        /// Gets or Sets VehicleType
        /// </summary>
        [DataMember(Name = "vehicleType", EmitDefaultValue = false)]
        public string VehicleType { get; set; }

        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtAlternativeVehicleProvision {\n");
            // Provider is appended through its own ToString, so its summary is nested inside this
            // one. When Provider is null, the line ends after the label.
            sb.Append("  Provider: ").Append(Provider).Append("\n");
            sb.Append("  ClaimantEntitled: ").Append(ClaimantEntitled).Append("\n");
            sb.Append("  AvRequiredByCl: ").Append(AvRequiredByCl).Append("\n");
            sb.Append("  AvProvided: ").Append(AvProvided).Append("\n");
            sb.Append("  HireNeed: ").Append(HireNeed).Append("\n");
            sb.Append("  AvRequiredByCr: ").Append(AvRequiredByCr).Append("\n");
            sb.Append("  VehicleType: ").Append(VehicleType).Append("\n");
            sb.Append("  ContactName: ").Append(ContactName).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The DataMember names set the JSON keys. Members marked EmitDefaultValue = false are
            // left out while null, so a record with only flags set serialises to just the five
            // booleans.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // VehicleType (string) maxLength
            if(this.VehicleType != null && this.VehicleType.Length > 50)
            {
                // Null strings pass every check in this method. Only a present value is measured,
                // and each failure yields its own result naming the single member.
                yield return new ValidationResult("Invalid value for VehicleType, length must be less than 50.", new [] { "VehicleType" });
            }

            // VehicleType (string) minLength
            if(this.VehicleType != null && this.VehicleType.Length < 0)
            {
                yield return new ValidationResult("Invalid value for VehicleType, length must be greater than 0.", new [] { "VehicleType" });
            }

            // ContactName (string) maxLength
            if(this.ContactName != null && this.ContactName.Length > 50)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be less than 50.", new [] { "ContactName" });
            }

            // ContactName (string) minLength
            if(this.ContactName != null && this.ContactName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be greater than 0.", new [] { "ContactName" });
            }

            // TelephoneNumber (string) maxLength
            if(this.TelephoneNumber != null && this.TelephoneNumber.Length > 100)
            {
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if(this.TelephoneNumber != null && this.TelephoneNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be greater than 0.", new [] { "TelephoneNumber" });
            }

            // This is an iterator, so no check runs until the caller enumerates the results.
            // Running it twice repeats every check against the current property values.
            yield break;
        }
    }

}

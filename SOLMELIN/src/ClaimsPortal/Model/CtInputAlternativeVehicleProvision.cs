using RestSharp;
using SOLMELIN.ClaimsPortal.Client;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Dynamic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Alternative vehicle provision specifics
    /// </summary>
    [DataContract(Name = "ctInputAlternativeVehicleProvision")]
    public class CtInputAlternativeVehicleProvision : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAlternativeVehicleProvision" /> class.
        /// </summary>
        /// <param name="provider">provider.</param>
        /// <param name="claimantEntitled">Whether the claimant is entitled to an alternative vehicle provider to be arranged (required).</param>
        /// <param name="avRequiredByCl">Whether a alternative vehicle was required by the claimant solicitor.</param>
        /// <param name="avProvided">Whether an alternative vehicle has been provided.</param>
        /// <param name="hireNeed">Hire period from date within which the claimant required a alternative vehicle.</param>
        /// <param name="avRequiredByCr">Whether an alternative vehicle is required by the claimant.</param>
        /// <param name="vehicleType">Current hire car type.</param>
        /// <param name="contactName">Hire car provider contact name.</param>
        /// <param name="telephoneNumber">Hire car provider contact telephone number.</param>
        [JsonConstructorAttribute]
        protected CtInputAlternativeVehicleProvision() { }
        /// <summary>
        /// Every argument is optional and none is null-checked. A bare call therefore gives a null
        /// Provider, null strings and all flags false.
        /// </summary>
        public CtInputAlternativeVehicleProvision(CtInputProvider provider = null, bool claimantEntitled = false, bool avRequiredByCl = false, bool avProvided = false, bool hireNeed = false, bool avRequiredByCr = false, string vehicleType = null, string contactName = null, string telephoneNumber = null)
        {
            // ClaimantEntitled is marked IsRequired with EmitDefaultValue true, so false is still
            // written to JSON rather than dropped.
            this.ClaimantEntitled = claimantEntitled;
            this.Provider = provider;
            // The four flags below also emit their default, so false is always sent explicitly for
            // each of them.
            this.AvRequiredByCl = avRequiredByCl;
            this.AvProvided = avProvided;
            this.HireNeed = hireNeed;
            this.AvRequiredByCr = avRequiredByCr;
            // These three strings use EmitDefaultValue false, so a null value leaves its key out
            // of the JSON entirely.
            this.VehicleType = vehicleType;
            this.ContactName = contactName;
            this.TelephoneNumber = telephoneNumber;
        }
        
        /// <summary>
        /// Gets or Sets Provider
        /// </summary>
        [DataMember(Name = "provider", EmitDefaultValue = false)]
        public CtInputProvider Provider { get; set; }

        /// <summary>
        /// Whether the claimant is entitled to an alternative vehicle provider to be arranged
        /// </summary>
        /// <value>Whether the claimant is entitled to an alternative vehicle provider to be arranged</value>
        [DataMember(Name = "claimantEntitled", IsRequired = true, EmitDefaultValue = true)]
        public bool ClaimantEntitled { get; set; }

        /// <summary>
        /// Whether a alternative vehicle was required by the claimant solicitor
        /// </summary>
        /// <value>Whether a alternative vehicle was required by the claimant solicitor</value>
        [DataMember(Name = "avRequiredByCl", EmitDefaultValue = true)]
        public bool AvRequiredByCl { get; set; }

        /// <summary>
        /// Whether an alternative vehicle has been provided
        /// </summary>
        /// <value>Whether an alternative vehicle has been provided</value>
        [DataMember(Name = "avProvided", EmitDefaultValue = true)]
        public bool AvProvided { get; set; }

        /// <summary>
        /// Hire period from date within which the claimant required a alternative vehicle
        /// </summary>
        /// <value>Hire period from date within which the claimant required a alternative vehicle</value>
        [DataMember(Name = "hireNeed", EmitDefaultValue = true)]
        public bool HireNeed { get; set; }

        /// <summary>
        /// Whether an alternative vehicle is required by the claimant
        /// </summary>
        /// <value>Whether an alternative vehicle is required by the claimant</value>
        [DataMember(Name = "avRequiredByCr", EmitDefaultValue = true)]
        public bool AvRequiredByCr { get; set; }

        /// <summary>
        /// Current hire car type
        /// </summary>
        /// <value>Current hire car type</value>
        [DataMember(Name = "vehicleType", EmitDefaultValue = false)]
        public string VehicleType { get; set; }

        /// <summary>
        /// Hire car provider contact name
        /// </summary>
        /// <value>Hire car provider contact name</value>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Hire car provider contact telephone number
        /// </summary>
        /// <value>Hire car provider contact telephone number</value>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Nulls are appended as empty text. Provider is rendered through its own ToString, so
            // nested objects appear inline.
            var sb = new StringBuilder();
            sb.Append("class CtInputAlternativeVehicleProvision {\n");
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
            // Newtonsoft reads the DataContract and DataMember attributes, so the JSON keys are
            // the camelCase DataMember names and null members marked EmitDefaultValue false are
            // omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // VehicleType (string) maxLength
            if (VehicleType != null && VehicleType.Length > 50)
            {
                // The check rejects lengths of 51 and more, so a value of exactly 50 characters
                // passes. Null is not checked and passes.
                yield return new ValidationResult("Invalid value for VehicleType, length must be less than 50.", new [] { "VehicleType" });
            }

            // VehicleType (string) minLength
            if (VehicleType != null && VehicleType.Length < 0)
            {
                yield return new ValidationResult("Invalid value for VehicleType, length must be greater than 0.", new [] { "VehicleType" });
            }

            // ContactName (string) maxLength
            if (ContactName != null && ContactName.Length > 50)
            {
                // As with VehicleType, 50 characters is accepted and 51 is rejected.
                yield return new ValidationResult("Invalid value for ContactName, length must be less than 50.", new [] { "ContactName" });
            }

            // ContactName (string) minLength
            if (ContactName != null && ContactName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be greater than 0.", new [] { "ContactName" });
            }

            // TelephoneNumber (string) maxLength
            if (TelephoneNumber != null && TelephoneNumber.Length > 100)
            {
                // The telephone limit is wider: up to 100 characters pass and 101 is rejected.
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if (TelephoneNumber != null && TelephoneNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be greater than 0.", new [] { "TelephoneNumber" });
            }

            // Each check yields its own result, so a caller that enumerates the whole sequence
            // sees every failing field, not just the first.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// Hire provider request model; providerName, referenceNumber, startDate and endDate are marked
    /// IsRequired, so they are always written to the JSON, even when null or default.
    /// </summary>
    [DataContract(Name = "ctInputProvider")]
    public class CtInputProvider : IValidatableObject
    {

        /// <summary>
        /// The protected parameterless constructor lets Json.NET create the object without passing
        /// through the null checks in the public constructor.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputProvider() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputProvider" /> class.
        /// </summary>
        /// <param name="vehicle">vehicle.</param>
        /// <param name="providerName">providerName.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        /// <param name="providerAddress">providerAddress.</param>
        /// <param name="startDate">startDate.</param>
        /// <param name="endDate">endDate.</param>
        public CtInputProvider(CtVehicle vehicle = default(CtVehicle), string providerName = default(string), string referenceNumber = default(string), string providerAddress = default(string), DateTime startDate = default(DateTime), string endDate = default(string))
        {
            // to ensure "providerName" is required (not null)
            if (providerName == null)
            {
                // The null checks run in declaration order, so when several required arguments are
                // null, only the first one is reported.
                throw new ArgumentNullException("providerName is a required property for CtInputProvider and cannot be null");
            }
            else
            {
                this.ProviderName = providerName;
            }
            // to ensure "referenceNumber" is required (not null)
            if (referenceNumber == null)
            {
                // An empty string passes this check; empty values are only caught later by
                // Validate.
                throw new ArgumentNullException("referenceNumber is a required property for CtInputProvider and cannot be null");
            }
            else
            {
                this.ReferenceNumber = referenceNumber;
            }
            // StartDate is a DateTime and cannot be null. If left at default it is still emitted,
            // as 0001-01-01, because EmitDefaultValue is true.
            this.StartDate = startDate;
            // to ensure "endDate" is required (not null)
            if (endDate == null)
            {
                // EndDate is a required string, unlike StartDate, so its format is not checked
                // here.
                throw new ArgumentNullException("endDate is a required property for CtInputProvider and cannot be null");
            }
            else
            {
                this.EndDate = endDate;
            }
            // Vehicle and ProviderAddress are optional; when null they are omitted from the JSON.
            this.Vehicle = vehicle;
            // Validate ignores a null ProviderAddress; only a present value is length-checked.
            this.ProviderAddress = providerAddress;
        }
        
        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", EmitDefaultValue = false)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets ProviderName
        /// </summary>
        [DataMember(Name = "providerName", EmitDefaultValue = true, IsRequired = true)]
        public string ProviderName { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = true, IsRequired = true)]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets ProviderAddress
        /// </summary>
        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }

        /// <summary>
        /// Gets or Sets StartDate
        /// </summary>
        [DataMember(Name = "startDate", EmitDefaultValue = true, IsRequired = true)]
        public DateTime StartDate { get; set; }

        /// <summary>
        /// Gets or Sets EndDate
        /// </summary>
        [DataMember(Name = "endDate", EmitDefaultValue = true, IsRequired = true)]
        public string EndDate { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Vehicle is appended through its own ToString; when it is null, only the label is
            // written.
            var sb = new StringBuilder();
            sb.Append("class CtInputProvider {\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  ProviderName: ").Append(ProviderName).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("  ProviderAddress: ").Append(ProviderAddress).Append("\n");
            sb.Append("  StartDate: ").Append(StartDate).Append("\n");
            sb.Append("  EndDate: ").Append(EndDate).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Because IsRequired and EmitDefaultValue are true, a null ProviderName is still
            // serialised as an explicit null.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // ProviderName (string) maxLength
            if (this.ProviderName != null && this.ProviderName.Length > 100)
            {
                // Validate reports every failing rule instead of stopping at the first, so one
                // field can produce more than one result. ProviderName must be 1 to 100
                // characters; for example, a 101-character name fails here.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderName, length must be less than 100.", new [] { "ProviderName" });
            }

            // ProviderName (string) minLength
            if (this.ProviderName != null && this.ProviderName.Length < 1)
            {
                // A null value skips both checks, so null is only rejected by the constructor, not
                // by Validate.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderName, length must be greater than 1.", new [] { "ProviderName" });
            }

            // ReferenceNumber (string) maxLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length > 50)
            {
                // ReferenceNumber is limited to 50 characters; exactly 50 passes, because the test
                // is strictly greater than.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be less than 50.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be greater than 1.", new [] { "ReferenceNumber" });
            }

            // ProviderAddress (string) maxLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length > 500)
            {
                // ProviderAddress accepts up to 500 characters.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be less than 500.", new [] { "ProviderAddress" });
            }

            // ProviderAddress (string) minLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length < 1)
            {
                // An empty string fails here, while a null address passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be greater than 1.", new [] { "ProviderAddress" });
            }
        }
    }

}

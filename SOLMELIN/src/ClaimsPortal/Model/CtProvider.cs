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
    /// CtProvider
    /// </summary>
    [DataContract(Name = "ctProvider")]
    public partial class CtProvider : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtProvider" /> class.
        /// </summary>
        /// <param name="vehicle">vehicle.</param>
        /// <param name="providerName">providerName.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        /// <param name="providerAddress">providerAddress.</param>
        /// <param name="startDate">startDate.</param>
        /// <param name="endDate">endDate.</param>
        public CtProvider(CtVehicle vehicle = null, string providerName = null, string referenceNumber = null, string providerAddress = null, DateTime startDate = default(DateTime), string endDate = null)
        {
            // EndDate is stored as a string, while StartDate is a DateTime, so no date order can
            // be compared here.
            this.Vehicle = vehicle;
            this.ProviderName = providerName;
            this.ReferenceNumber = referenceNumber;
            this.ProviderAddress = providerAddress;
            // An omitted start date becomes DateTime.MinValue.
            this.StartDate = startDate;
            this.EndDate = endDate;
        }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", EmitDefaultValue = false)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets ProviderName
        /// </summary>
        [DataMember(Name = "providerName", EmitDefaultValue = false)]
        public string ProviderName { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets ProviderAddress
        /// </summary>
        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }

        /// <summary>
        /// Gets or Sets StartDate
        /// </summary>
        [DataMember(Name = "startDate", EmitDefaultValue = false)]
        public DateTime StartDate { get; set; }

        /// <summary>
        /// Gets or Sets EndDate
        /// </summary>
        [DataMember(Name = "endDate", EmitDefaultValue = false)]
        public string EndDate { get; set; }
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtProvider {\n");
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
                // The provider name limit is 100 characters.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderName, length must be less than 100.", new [] { "ProviderName" });
            }

            // ProviderName (string) minLength
            if (this.ProviderName != null && this.ProviderName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderName, length must be greater than 0.", new [] { "ProviderName" });
            }

            // ReferenceNumber (string) maxLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length > 50)
            {
                // The reference limit is 50 characters; the pattern check below runs even when
                // this check has already failed.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be less than 50.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be greater than 0.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) pattern
            Regex regexReferenceNumber = new Regex(@"[^|?#$,?~\^`\[\]\{\}_?£][A-Za-z0-9 \/.-]{0,48}[A-Za-z0-9]{0,1}", RegexOptions.CultureInvariant);
            // Match searches inside the value, so one qualifying character anywhere in it is
            // enough for success.
            if (this.ReferenceNumber != null && !regexReferenceNumber.Match(this.ReferenceNumber).Success)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, must match a pattern of " + regexReferenceNumber, new [] { "ReferenceNumber" });
            }

            // ProviderAddress (string) maxLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length > 500)
            {
                // The address accepts up to 500 characters.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be less than 500.", new [] { "ProviderAddress" });
            }

            // ProviderAddress (string) minLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be greater than 0.", new [] { "ProviderAddress" });
            }

            // Vehicle and dates are not validated here.
            yield break;
        }
    }
}

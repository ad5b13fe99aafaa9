using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtPoliceDetails
    /// </summary>
    [DataContract(Name = "ctPoliceDetails")]
    public partial class CtPoliceDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtPoliceDetails" /> class.
        /// </summary>
        /// <param name="stationName">stationName.</param>
        /// <param name="stationAddress">stationAddress.</param>
        /// <param name="reportingOfficerName">reportingOfficerName.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        public CtPoliceDetails(string stationName = null, string stationAddress = null, string reportingOfficerName = null, string referenceNumber = null)
        {
            // All four fields are optional and stored unchanged, with null meaning the field was
            // not given.
            this.StationName = stationName;
            this.StationAddress = stationAddress;
            this.ReportingOfficerName = reportingOfficerName;
            this.ReferenceNumber = referenceNumber;
        }

        /// <summary>
        /// Gets or Sets StationName
        /// </summary>
        [DataMember(Name = "stationName", EmitDefaultValue = false)]
        public string StationName { get; set; }

        /// <summary>
        /// Gets or Sets StationAddress
        /// </summary>
        [DataMember(Name = "stationAddress", EmitDefaultValue = false)]
        public string StationAddress { get; set; }

        /// <summary>
        /// Gets or Sets ReportingOfficerName
        /// </summary>
        [DataMember(Name = "reportingOfficerName", EmitDefaultValue = false)]
        public string ReportingOfficerName { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtPoliceDetails {\n");
            sb.Append("  StationName: ").Append(StationName).Append("\n");
            sb.Append("  StationAddress: ").Append(StationAddress).Append("\n");
            sb.Append("  ReportingOfficerName: ").Append(ReportingOfficerName).Append("\n");
            // A null reference number prints as an empty value after its label.
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null strings are left out of the JSON because each member sets EmitDefaultValue =
            // false.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // StationName (string) maxLength
            if (this.StationName != null && this.StationName.Length > 100)
            {
                // Station name and address accept up to 100 characters; a value of length 101
                // fails.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for StationName, length must be less than 100.", new [] { "StationName" });
            }

            // StationName (string) minLength
            if (this.StationName != null && this.StationName.Length < 0)
            {
                // This minimum is zero, so empty strings are accepted.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for StationName, length must be greater than 0.", new [] { "StationName" });
            }

            // StationAddress (string) maxLength
            if (this.StationAddress != null && this.StationAddress.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for StationAddress, length must be less than 100.", new [] { "StationAddress" });
            }

            // StationAddress (string) minLength
            if (this.StationAddress != null && this.StationAddress.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for StationAddress, length must be greater than 0.", new [] { "StationAddress" });
            }

            // ReportingOfficerName (string) maxLength
            if (this.ReportingOfficerName != null && this.ReportingOfficerName.Length > 50)
            {
                // The officer name limit is 50 characters, which is half the station limits.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReportingOfficerName, length must be less than 50.", new [] { "ReportingOfficerName" });
            }

            // ReportingOfficerName (string) minLength
            if (this.ReportingOfficerName != null && this.ReportingOfficerName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReportingOfficerName, length must be greater than 0.", new [] { "ReportingOfficerName" });
            }

            // ReferenceNumber (string) maxLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length > 20)
            {
                // The reference limit is 20 characters, which is tighter than the 50 allowed by
                // CtProvider.ReferenceNumber.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be less than 20.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be greater than 0.", new [] { "ReferenceNumber" });
            }

            // No pattern checks run here, so any characters are accepted within the length limits.
            yield break;
        }
    }
}

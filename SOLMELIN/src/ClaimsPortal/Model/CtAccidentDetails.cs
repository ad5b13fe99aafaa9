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
    /// Record for the accident part of a claim. Nothing is checked on construction; only the length
    /// and range rules in Validate apply, and only when that method is enumerated.
    /// </summary>
    [DataContract(Name = "ctAccidentDetails")]
    public class CtAccidentDetails : IValidatableObject
    {
    
    
        /// <summary>
        /// The wire value is the EnumMember text, not the integer. For example, _0 has the integer
        /// 1 and is written as "0". The integers start at 1, so default(ClaimantTypeEnum) is not a
        /// named member, and the property is nullable so it can be left unset.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimantTypeEnum
        {
            /// <summary>
            /// Enum _0 for value: 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,
            /// <summary>
            /// Enum _1 for value: 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,
            /// <summary>
            /// Enum _2 for value: 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3,
            /// <summary>
            /// Enum _3 for value: 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 4,
            /// <summary>
            /// Enum _4 for value: 4
            /// </summary>
            [EnumMember(Value = "4")]
            _4 = 5,
            /// <summary>
            /// Enum _5 for value: 5
            /// </summary>
            [EnumMember(Value = "5")]
            _5 = 6,
            /// <summary>
            /// Enum _6 for value: 6
            /// </summary>
            [EnumMember(Value = "6")]
            _6 = 7        };
        /// <summary>
        /// Gets or Sets ClaimantType
        /// </summary>
        [DataMember(Name = "claimantType", EmitDefaultValue = false)]
        public ClaimantTypeEnum? ClaimantType { get; set; }

        /// <summary>
        /// Members are not in wire order: _1 has the integer 1 and _0 has the integer 2. Code that
        /// compares or stores the integer must not assume it equals the wire text.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum PoliceReportedEnum
        {
            /// <summary>
            /// Enum _1 for value: 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,
            /// <summary>
            /// Enum _0 for value: 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 2,
            /// <summary>
            /// Enum _2 for value: 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3        };
        /// <summary>
        /// Gets or Sets PoliceReported
        /// </summary>
        [DataMember(Name = "policeReported", EmitDefaultValue = false)]
        public PoliceReportedEnum? PoliceReported { get; set; }

        /// <summary>
        /// Default constructor with optional parameters.
        /// </summary>
        public CtAccidentDetails(CtPersonalDetailsGetclaim driver = null, CtPersonalDetailsGetclaim owner = null, CtVehicle vehicle = null, CtCompanyDetails insuranceCompanyInformation = null, CtWeatherConditions weatherConditions = null, CtRoadConditions roadConditions = null, CtAccidentCircumstances accidentCircumstances = null, CtPoliceDetails policeDetails = null, int occupantsNumber = 0, ClaimantTypeEnum? claimantType = null, string otherType = null, decimal seatbelt = 0, DateTime accidentDate = default(DateTime), string accidentTime = null, string accidentLocation = null, string accidentDescription = null, bool driverIsDefendant = false, PoliceReportedEnum? policeReported = null)
        {
            // Nested records are stored by reference as given. Null leaves that part unset, and
            // the EmitDefaultValue=false members drop it from the JSON.
            this.Driver = driver;
            this.Owner = owner;
            this.Vehicle = vehicle;
            this.InsuranceCompanyInformation = insuranceCompanyInformation;
            this.WeatherConditions = weatherConditions;
            this.RoadConditions = roadConditions;
            this.AccidentCircumstances = accidentCircumstances;
            this.PoliceDetails = policeDetails;
            // OccupantsNumber 0, Seatbelt 0 and a default AccidentDate are also omitted from the
            // JSON, because their members use EmitDefaultValue=false. A real value of zero
            // therefore cannot be sent.
            this.OccupantsNumber = occupantsNumber;
            this.ClaimantType = claimantType;
            this.OtherType = otherType;
            this.Seatbelt = seatbelt;
            this.AccidentDate = accidentDate;
            this.AccidentTime = accidentTime;
            this.AccidentLocation = accidentLocation;
            this.AccidentDescription = accidentDescription;
            // DriverIsDefendant is the only member with EmitDefaultValue=true, so false is always
            // written rather than left out.
            this.DriverIsDefendant = driverIsDefendant;
            this.PoliceReported = policeReported;
        }
        
        /// <summary>
        /// Gets or Sets Driver
        /// </summary>
        [DataMember(Name = "driver", EmitDefaultValue = false)]
        public CtPersonalDetailsGetclaim Driver { get; set; }

        /// <summary>
        /// Gets or Sets Owner
        /// </summary>
        [DataMember(Name = "owner", EmitDefaultValue = false)]
        public CtPersonalDetailsGetclaim Owner { get; set; }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", EmitDefaultValue = false)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets InsuranceCompanyInformation
        /// </summary>
        [DataMember(Name = "insuranceCompanyInformation", EmitDefaultValue = false)]
        public CtCompanyDetails InsuranceCompanyInformation { get; set; }

        /// <summary>
        /// Gets or Sets WeatherConditions
        /// </summary>
        [DataMember(Name = "weatherConditions", EmitDefaultValue = false)]
        public CtWeatherConditions WeatherConditions { get; set; }

        /// <summary>
        /// Gets or Sets RoadConditions
        /// </summary>
        [DataMember(Name = "roadConditions", EmitDefaultValue = false)]
        public CtRoadConditions RoadConditions { get; set; }

        /// <summary>
        /// Gets or Sets AccidentCircumstances
        /// </summary>
        [DataMember(Name = "accidentCircumstances", EmitDefaultValue = false)]
        public CtAccidentCircumstances AccidentCircumstances { get; set; }

        /// <summary>
        /// Gets or Sets PoliceDetails
        /// </summary>
        [DataMember(Name = "policeDetails", EmitDefaultValue = false)]
        public CtPoliceDetails PoliceDetails { get; set; }

        /// <summary>
        /// Gets or Sets OccupantsNumber
        /// </summary>
        [DataMember(Name = "occupantsNumber", EmitDefaultValue = false)]
        public int OccupantsNumber { get; set; }

        /// <summary>
        /// Gets or Sets OtherType
        /// </summary>
        [DataMember(Name = "otherType", EmitDefaultValue = false)]
        public string OtherType { get; set; }

        /// <summary>
        /// Gets or Sets Seatbelt
        /// </summary>
        [DataMember(Name = "seatbelt", EmitDefaultValue = false)]
        public decimal Seatbelt { get; set; }

        /// <summary>
        /// Gets or Sets AccidentDate
        /// </summary>
        [DataMember(Name = "accidentDate", EmitDefaultValue = false)]
        public DateTime AccidentDate { get; set; }

        /// <summary>
        /// Gets or Sets AccidentTime
        /// </summary>
        [DataMember(Name = "accidentTime", EmitDefaultValue = false)]
        public string AccidentTime { get; set; }

        /// <summary>
        /// Gets or Sets AccidentLocation
        /// </summary>
        [DataMember(Name = "accidentLocation", EmitDefaultValue = false)]
        public string AccidentLocation { get; set; }

        /// <summary>
        /// Gets or Sets AccidentDescription
        /// </summary>
        [DataMember(Name = "accidentDescription", EmitDefaultValue = false)]
        public string AccidentDescription { get; set; }

        /// <summary>
        /// Gets or Sets DriverIsDefendant
        /// </summary>
        [DataMember(Name = "driverIsDefendant", EmitDefaultValue = true)]
        public bool DriverIsDefendant { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Nested records are appended through their own ToString. Null members and null enums
            // print as empty text after the label.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtAccidentDetails {\n");
            sb.Append("  Driver: ").Append(Driver).Append("\n");
            sb.Append("  Owner: ").Append(Owner).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  InsuranceCompanyInformation: ").Append(InsuranceCompanyInformation).Append("\n");
            sb.Append("  WeatherConditions: ").Append(WeatherConditions).Append("\n");
            sb.Append("  RoadConditions: ").Append(RoadConditions).Append("\n");
            sb.Append("  AccidentCircumstances: ").Append(AccidentCircumstances).Append("\n");
            sb.Append("  PoliceDetails: ").Append(PoliceDetails).Append("\n");
            sb.Append("  OccupantsNumber: ").Append(OccupantsNumber).Append("\n");
            sb.Append("  ClaimantType: ").Append(ClaimantType).Append("\n");
            sb.Append("  OtherType: ").Append(OtherType).Append("\n");
            sb.Append("  Seatbelt: ").Append(Seatbelt).Append("\n");
            sb.Append("  AccidentDate: ").Append(AccidentDate).Append("\n");
            sb.Append("  AccidentTime: ").Append(AccidentTime).Append("\n");
            sb.Append("  AccidentLocation: ").Append(AccidentLocation).Append("\n");
            sb.Append("  AccidentDescription: ").Append(AccidentDescription).Append("\n");
            sb.Append("  DriverIsDefendant: ").Append(DriverIsDefendant).Append("\n");
            sb.Append("  PoliceReported: ").Append(PoliceReported).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Newtonsoft reads the DataContract and DataMember names, so the JSON keys are the
            // camelCase names above and not the property names.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // OccupantsNumber (int) minimum
            if(this.OccupantsNumber < (int)0)
            {
                // Negative counts are rejected; 0 passes the check here but is still omitted from
                // the JSON.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OccupantsNumber, must be a value greater than or equal to 0.", new [] { "OccupantsNumber" });
            }

            // OtherType (string) maxLength
            if(this.OtherType != null && this.OtherType.Length > 20)
            {
                // Up to 20 characters passes and 21 or more is reported. Null is never checked, so
                // an unset value passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherType, length must be less than 20.", new [] { "OtherType" });
            }

            // OtherType (string) minLength
            if(this.OtherType != null && this.OtherType.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherType, length must be greater than 0.", new [] { "OtherType" });
            }

            // AccidentLocation (string) maxLength
            if(this.AccidentLocation != null && this.AccidentLocation.Length > 500)
            {
                // Up to 500 characters passes and 501 or more is reported. A null location passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be less than 500.", new [] { "AccidentLocation" });
            }

            // AccidentLocation (string) minLength
            if(this.AccidentLocation != null && this.AccidentLocation.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be greater than 0.", new [] { "AccidentLocation" });
            }

            // AccidentDescription (string) maxLength
            if(this.AccidentDescription != null && this.AccidentDescription.Length > 500)
            {
                // The same 500-character limit as the location applies here, and null passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be less than 500.", new [] { "AccidentDescription" });
            }

            // AccidentDescription (string) minLength
            if(this.AccidentDescription != null && this.AccidentDescription.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be greater than 0.", new [] { "AccidentDescription" });
            }

            // Validate is an iterator, so no check runs until the caller enumerates the results.
            // Every failing rule is reported; the checks do not stop at the first failure.
            yield break;
        }
    }

}

using System;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.Runtime.Serialization;
using System.Text.RegularExpressions;
using System;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Text.RegularExpressions;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Accident section of a claim. Seven fields are required: the constructor throws on null for
    /// the reference and string ones, and their DataMember attributes set IsRequired. JSON input is
    /// built through the protected parameterless constructor, so these null checks do not run for
    /// it, and Validate skips null values rather than reporting them.
    /// </summary>
    [DataContract(Name = "ctInputAccidentDetails")]
    public class CtInputAccidentDetails : IValidatableObject
    {
        /// <summary>
        /// Defines ClaimantType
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
            _6 = 7
        }
        /// <summary>
        /// Gets or Sets ClaimantType
        /// </summary>
        [DataMember(Name = "claimantType", IsRequired = true, EmitDefaultValue = true)]
        public CtInputAccidentDetails.ClaimantTypeEnum ClaimantType { get; set; }
        /// <summary>
        /// Defines Seatbelt
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SeatbeltEnum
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
            _2 = 3
        }
        /// <summary>
        /// Gets or Sets Seatbelt
        /// </summary>
        [DataMember(Name = "seatbelt", EmitDefaultValue = false)]
        public CtInputAccidentDetails.SeatbeltEnum? Seatbelt { get; set; }
        /// <summary>
        /// Defines PoliceReported
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum PoliceReportedEnum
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
            _2 = 3
        }
        /// <summary>
        /// Gets or Sets PoliceReported
        /// </summary>
        [DataMember(Name = "policeReported", EmitDefaultValue = false)]
        public CtInputAccidentDetails.PoliceReportedEnum? PoliceReported { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAccidentDetails" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputAccidentDetails() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAccidentDetails" /> class.
        /// </summary>
        /// <param name="driver">driver.</param>
        /// <param name="owner">owner.</param>
        /// <param name="vehicle">vehicle.</param>
        /// <param name="insuranceCompanyInformation">insuranceCompanyInformation.</param>
        /// <param name="weatherConditions">weatherConditions (required).</param>
        /// <param name="roadConditions">roadConditions (required).</param>
        /// <param name="accidentCircumstances">accidentCircumstances (required).</param>
        /// <param name="policeDetails">policeDetails.</param>
        /// <param name="claimantType">claimantType (required).</param>
        /// <param name="otherType">otherType.</param>
        /// <param name="occupantsNumber">occupantsNumber.</param>
        /// <param name="seatbelt">seatbelt.</param>
        /// <param name="driverIsDefendant">driverIsDefendant.</param>
        /// <param name="accidentDate">accidentDate (required).</param>
        /// <param name="accidentTime">accidentTime (required).</param>
        /// <param name="accidentLocation">accidentLocation (required).</param>
        /// <param name="accidentDescription">accidentDescription (required).</param>
        /// <param name="policeReported">policeReported.</param>
        public CtInputAccidentDetails(CtInputDriverPersonalDetails driver = default(CtInputDriverPersonalDetails), CtInputVehicleOwnerPersonalDetails owner = default(CtInputVehicleOwnerPersonalDetails), CtVehicle vehicle = default(CtVehicle), CtInputInsuranceCompanyDetails insuranceCompanyInformation = default(CtInputInsuranceCompanyDetails), CtWeatherConditions weatherConditions = default(CtWeatherConditions), CtRoadConditions roadConditions = default(CtRoadConditions), CtAccidentCircumstances accidentCircumstances = default(CtAccidentCircumstances), CtPoliceDetails policeDetails = default(CtPoliceDetails), CtInputAccidentDetails.ClaimantTypeEnum claimantType = default(CtInputAccidentDetails.ClaimantTypeEnum), string otherType = default(string), int occupantsNumber = default(int), CtInputAccidentDetails.SeatbeltEnum? seatbelt = default(CtInputAccidentDetails.SeatbeltEnum?), bool driverIsDefendant = default(bool), System.DateTime accidentDate = default(System.DateTime), string accidentTime = default(string), string accidentLocation = default(string), string accidentDescription = default(string), CtInputAccidentDetails.PoliceReportedEnum? policeReported = default(CtInputAccidentDetails.PoliceReportedEnum?))
        {
            // to ensure "weatherConditions" is required (not null)
            if (weatherConditions == null) {
                // The checks run in this order: weatherConditions, roadConditions,
                // accidentCircumstances, accidentTime, accidentLocation, accidentDescription. The
                // first null throws, and the ones after it are never examined.
                throw new ArgumentNullException("weatherConditions is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                this.WeatherConditions = weatherConditions;
            }
            // to ensure "roadConditions" is required (not null)
            if (roadConditions == null) {
                throw new ArgumentNullException("roadConditions is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                this.RoadConditions = roadConditions;
            }
            // to ensure "accidentCircumstances" is required (not null)
            if (accidentCircumstances == null) {
                throw new ArgumentNullException("accidentCircumstances is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                this.AccidentCircumstances = accidentCircumstances;
            }
            // ClaimantType is a value type and is not null-checked. The members are numbered from
            // 1 (_0 = 1 up to _6 = 7), while the wire string is the digit in the name, so _3 is
            // sent as "3" but casts to 4. default(ClaimantTypeEnum) is 0, which matches no member,
            // so callers need to pass a value explicitly.
            this.ClaimantType = claimantType;
            // AccidentDate is required, but as a DateTime it cannot be null. Omitting the argument
            // gives 0001-01-01, which is kept and, because EmitDefaultValue is true, written out.
            this.AccidentDate = accidentDate;
            // to ensure "accidentTime" is required (not null)
            if (accidentTime == null) {
                throw new ArgumentNullException("accidentTime is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                // Only null is rejected here. An empty or badly formed time is accepted and left
                // to the pattern check in Validate.
                this.AccidentTime = accidentTime;
            }
            // to ensure "accidentLocation" is required (not null)
            if (accidentLocation == null) {
                throw new ArgumentNullException("accidentLocation is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                this.AccidentLocation = accidentLocation;
            }
            // to ensure "accidentDescription" is required (not null)
            if (accidentDescription == null) {
                throw new ArgumentNullException("accidentDescription is a required property for CtInputAccidentDetails and cannot be null");
            }
            else
            {
                this.AccidentDescription = accidentDescription;
            }
            // The remaining members are optional and stored as given. Null references and a null
            // Seatbelt or PoliceReported are omitted from JSON because their EmitDefaultValue is
            // false.
            this.Driver = driver;
            this.Owner = owner;
            this.Vehicle = vehicle;
            this.InsuranceCompanyInformation = insuranceCompanyInformation;
            this.PoliceDetails = policeDetails;
            this.OtherType = otherType;
            // An occupant count of 0 is omitted from JSON for the same reason. Negative counts are
            // caught only by Validate.
            this.OccupantsNumber = occupantsNumber;
            this.Seatbelt = seatbelt;
            // DriverIsDefendant has EmitDefaultValue true, so false is always sent explicitly.
            this.DriverIsDefendant = driverIsDefendant;
            this.PoliceReported = policeReported;
        }

        /// <summary>
        /// Gets or Sets Driver
        /// </summary>
        [DataMember(Name = "driver", EmitDefaultValue = false)]
        public CtInputDriverPersonalDetails Driver { get; set; }

        /// <summary>
        /// Gets or Sets Owner
        /// </summary>
        [DataMember(Name = "owner", EmitDefaultValue = false)]
        public CtInputVehicleOwnerPersonalDetails Owner { get; set; }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", EmitDefaultValue = false)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets InsuranceCompanyInformation
        /// </summary>
        [DataMember(Name = "insuranceCompanyInformation", EmitDefaultValue = false)]
        public CtInputInsuranceCompanyDetails InsuranceCompanyInformation { get; set; }

        /// <summary>
        /// Gets or Sets WeatherConditions
        /// </summary>
        [DataMember(Name = "weatherConditions", IsRequired = true, EmitDefaultValue = true)]
        public CtWeatherConditions WeatherConditions { get; set; }

        /// <summary>
        /// Gets or Sets RoadConditions
        /// </summary>
        [DataMember(Name = "roadConditions", IsRequired = true, EmitDefaultValue = true)]
        public CtRoadConditions RoadConditions { get; set; }

        /// <summary>
        /// Gets or Sets AccidentCircumstances
        /// </summary>
        [DataMember(Name = "accidentCircumstances", IsRequired = true, EmitDefaultValue = true)]
        public CtAccidentCircumstances AccidentCircumstances { get; set; }

        /// <summary>
        /// Gets or Sets PoliceDetails
        /// </summary>
        [DataMember(Name = "policeDetails", EmitDefaultValue = false)]
        public CtPoliceDetails PoliceDetails { get; set; }

        /// <summary>
        /// Gets or Sets OtherType
        /// </summary>
        [DataMember(Name = "otherType", EmitDefaultValue = false)]
        public string OtherType { get; set; }

        /// <summary>
        /// Gets or Sets OccupantsNumber
        /// </summary>
        [DataMember(Name = "occupantsNumber", EmitDefaultValue = false)]
        public int OccupantsNumber { get; set; }

        /// <summary>
        /// Gets or Sets DriverIsDefendant
        /// </summary>
        [DataMember(Name = "driverIsDefendant", EmitDefaultValue = true)]
        public bool DriverIsDefendant { get; set; }

        /// <summary>
        /// Gets or Sets AccidentDate
        /// </summary>
        [DataMember(Name = "accidentDate", IsRequired = true, EmitDefaultValue = true)]
        public System.DateTime AccidentDate { get; set; }

        /// <summary>
        /// Gets or Sets AccidentTime
        /// </summary>
        [DataMember(Name = "accidentTime", IsRequired = true, EmitDefaultValue = true)]
        public string AccidentTime { get; set; }

        /// <summary>
        /// Gets or Sets AccidentLocation
        /// </summary>
        [DataMember(Name = "accidentLocation", IsRequired = true, EmitDefaultValue = true)]
        public string AccidentLocation { get; set; }

        /// <summary>
        /// Gets or Sets AccidentDescription
        /// </summary>
        [DataMember(Name = "accidentDescription", IsRequired = true, EmitDefaultValue = true)]
        public string AccidentDescription { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Nested objects are appended through their own ToString, so their multi-line text
            // sits under the parent's label. Nullable enums print the member name, such as _1, not
            // the wire value "1", and print nothing when null.
            var sb = new StringBuilder();
            sb.Append("class CtInputAccidentDetails {\n");
            sb.Append("  Driver: ").Append(Driver).Append("\n");
            sb.Append("  Owner: ").Append(Owner).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  InsuranceCompanyInformation: ").Append(InsuranceCompanyInformation).Append("\n");
            sb.Append("  WeatherConditions: ").Append(WeatherConditions).Append("\n");
            sb.Append("  RoadConditions: ").Append(RoadConditions).Append("\n");
            sb.Append("  AccidentCircumstances: ").Append(AccidentCircumstances).Append("\n");
            sb.Append("  PoliceDetails: ").Append(PoliceDetails).Append("\n");
            sb.Append("  ClaimantType: ").Append(ClaimantType).Append("\n");
            sb.Append("  OtherType: ").Append(OtherType).Append("\n");
            sb.Append("  OccupantsNumber: ").Append(OccupantsNumber).Append("\n");
            sb.Append("  Seatbelt: ").Append(Seatbelt).Append("\n");
            sb.Append("  DriverIsDefendant: ").Append(DriverIsDefendant).Append("\n");
            sb.Append("  AccidentDate: ").Append(AccidentDate).Append("\n");
            sb.Append("  AccidentTime: ").Append(AccidentTime).Append("\n");
            sb.Append("  AccidentLocation: ").Append(AccidentLocation).Append("\n");
            sb.Append("  AccidentDescription: ").Append(AccidentDescription).Append("\n");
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
            // Enums go through StringEnumConverter and are written as their EnumMember strings;
            // for example, SeatbeltEnum._2 becomes "2".
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // OtherType (string) maxLength
            if (this.OtherType != null && this.OtherType.Length > 20)
            {
                // OtherType is capped at 20 characters, so 21 fails. A null value skips both
                // OtherType checks.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherType, length must be less than 20.", new [] { "OtherType" });
            }

            // OtherType (string) minLength
            if (this.OtherType != null && this.OtherType.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherType, length must be greater than 0.", new [] { "OtherType" });
            }

            // OccupantsNumber (int) minimum
            if(this.OccupantsNumber < (int)0)
            {
                // Zero occupants passes; only negative counts are reported.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OccupantsNumber, must be a value greater than or equal to 0.", new [] { "OccupantsNumber" });
            }

            // AccidentTime (string) pattern
            Regex regexAccidentTime = new Regex(@"(20|21|22|23|[01]\d)(([:][0-5]\d){1,2})", RegexOptions.CultureInvariant);
            // The pattern wants a two-digit hour from 00 to 23, followed by one or two ":mm"
            // groups with values from 00 to 59. For example, "14:30" and "09:05:59" pass, while
            // "24:00" and "9:30" fail. The Regex is built again on every call.
            if (this.AccidentTime != null && !regexAccidentTime.Match(this.AccidentTime).Success)
            {
                // The message includes the pattern text, since Regex.ToString returns the pattern.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentTime, must match a pattern of " + regexAccidentTime, new [] { "AccidentTime" });
            }

            // AccidentLocation (string) maxLength
            if (this.AccidentLocation != null && this.AccidentLocation.Length > 100)
            {
                // AccidentLocation must be 1 to 100 characters. An empty string passes the
                // constructor's null check but fails the minLength check below.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be less than 100.", new [] { "AccidentLocation" });
            }

            // AccidentLocation (string) minLength
            if (this.AccidentLocation != null && this.AccidentLocation.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be greater than 1.", new [] { "AccidentLocation" });
            }

            // AccidentDescription (string) maxLength
            if (this.AccidentDescription != null && this.AccidentDescription.Length > 500)
            {
                // AccidentDescription likewise must be 1 to 500 characters. A 501-character text
                // fails here, and an empty one fails below.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be less than 500.", new [] { "AccidentDescription" });
            }

            // AccidentDescription (string) minLength
            if (this.AccidentDescription != null && this.AccidentDescription.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be greater than 1.", new [] { "AccidentDescription" });
            }

            // Ends the sequence; yielding no results means the record passed.
            yield break;
        }
    }

}

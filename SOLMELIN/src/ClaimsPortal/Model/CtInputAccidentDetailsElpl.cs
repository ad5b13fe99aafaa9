using System;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// Accident section of a claim. Location and description are required; the remaining fields are
    /// optional and are left out of the JSON when null.
    /// </summary>
    [DataContract(Name = "ctInputAccidentDetailsElpl")]
    public class CtInputAccidentDetailsElpl : IValidatableObject
    {
        /// <summary>
        /// StringEnumConverter writes the EnumMember value, not the number. For example, _0 has the
        /// numeric value 1 but is sent as "0", and _2 (value 3) is sent as "2".
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum ClaimantLocationEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,

            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,

            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3        }

        /// <summary>
        /// Gets or Sets ClaimantLocation
        /// </summary>
        [DataMember(Name = "claimantLocation", EmitDefaultValue = false)]
        public ClaimantLocationEnum? ClaimantLocation { get; set; }

        /// <summary>
        /// Same mapping as ClaimantLocationEnum, with each member sent as its EnumMember string.
        /// Because EmitDefaultValue is true, this field is always written.
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum IncidentReportedEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,

            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,

            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3        }

        /// <summary>
        /// Gets or Sets IncidentReported
        /// </summary>
        [DataMember(Name = "incidentReported", IsRequired = true, EmitDefaultValue = true)]
        public IncidentReportedEnum IncidentReported { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAccidentDetailsElpl" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputAccidentDetailsElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputAccidentDetailsElpl" /> class.
        /// </summary>
        /// <param name="accidentDate">accidentDate (required).</param>
        /// <param name="accidentTime">accidentTime (required).</param>
        /// <param name="accidentLocation">accidentLocation (required).</param>
        /// <param name="accidentDescription">accidentDescription (required).</param>
        /// <param name="incidentReported">incidentReported (required) (default to IncidentReportedEnum._0).</param>
        /// <param name="reportedDateAndToWhom">reportedDateAndToWhom (required).</param>
        /// <param name="claimantLocation">claimantLocation (required) (default to ClaimantLocationEnum._0).</param>
        /// <param name="claimantLocationOther">claimantLocationOther (required).</param>
        public CtInputAccidentDetailsElpl(DateTime accidentDate = default(DateTime), string accidentTime = default(string), string accidentLocation = default(string), string accidentDescription = default(string), IncidentReportedEnum incidentReported = IncidentReportedEnum._0, string reportedDateAndToWhom = default(string), ClaimantLocationEnum? claimantLocation = default(ClaimantLocationEnum?), string claimantLocationOther = default(string))
        {
            // to ensure "accidentLocation" is required (not null)
            if (accidentLocation == null)
            {
                // The required strings are checked before any field is set, so a null argument
                // throws and no partly built object is returned.
                throw new ArgumentNullException("accidentLocation is a required property for CtInputAccidentDetailsElpl and cannot be null");
            }
            else
            {
                this.AccidentLocation = accidentLocation;
            }
            // to ensure "accidentDescription" is required (not null)
            if (accidentDescription == null)
            {
                throw new ArgumentNullException("accidentDescription is a required property for CtInputAccidentDetailsElpl and cannot be null");
            }
            else
            {
                this.AccidentDescription = accidentDescription;
            }
            // The optional values are copied as given, with no null check.
            this.IncidentReported = incidentReported;
            // A DateTime always converts to a non-null DateTime?. An omitted date therefore
            // becomes 0001-01-01 and is written, because only null is skipped.
            this.AccidentDate = accidentDate;
            this.AccidentTime = accidentTime;
            this.ReportedDateAndToWhom = reportedDateAndToWhom;
            this.ClaimantLocation = claimantLocation;
            this.ClaimantLocationOther = claimantLocationOther;
        }
        
        /// <summary>
        /// Gets or Sets AccidentDate
        /// </summary>
        [DataMember(Name = "accidentDate", EmitDefaultValue = false)]
        public DateTime? AccidentDate { get; set; }

        /// <summary>
        /// Gets or Sets AccidentTime
        /// </summary>
        [DataMember(Name = "accidentTime", EmitDefaultValue = false)]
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
        /// Gets or Sets ReportedDateAndToWhom
        /// </summary>
        [DataMember(Name = "reportedDateAndToWhom", EmitDefaultValue = false)]
        public string ReportedDateAndToWhom { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantLocationOther
        /// </summary>
        [DataMember(Name = "claimantLocationOther", EmitDefaultValue = false)]
        public string ClaimantLocationOther { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtInputAccidentDetailsElpl {\n");
            // A null nullable value appends nothing, so an empty field shows as just the label.
            sb.Append("  AccidentDate: ").Append(AccidentDate).Append("\n");
            sb.Append("  AccidentTime: ").Append(AccidentTime).Append("\n");
            sb.Append("  AccidentLocation: ").Append(AccidentLocation).Append("\n");
            sb.Append("  AccidentDescription: ").Append(AccidentDescription).Append("\n");
            sb.Append("  IncidentReported: ").Append(IncidentReported).Append("\n");
            sb.Append("  ReportedDateAndToWhom: ").Append(ReportedDateAndToWhom).Append("\n");
            sb.Append("  ClaimantLocation: ").Append(ClaimantLocation).Append("\n");
            sb.Append("  ClaimantLocationOther: ").Append(ClaimantLocationOther).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Indented JSON built from the DataMember names and the EnumMember strings.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {

            // AccidentTime (string) pattern
            if (this.AccidentTime != null)
            {
                // The hour is 00 to 23, followed by one or two ":mm" groups. For example, "09:30"
                // and "23:59:59" both match. The Regex is rebuilt on every call.
                Regex regexAccidentTime = new Regex(@"(20|21|22|23|[01]\d)(([:][0-5]\d){1,2})", RegexOptions.CultureInvariant);
                if (!regexAccidentTime.Match(this.AccidentTime).Success)
                {
                    // Every failure is yielded in turn rather than stopping at the first one, so
                    // the caller receives the full list for the object.
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentTime, must match a pattern of " + regexAccidentTime, new [] { "AccidentTime" });
                }
            }

            // AccidentLocation (string) maxLength
            if (this.AccidentLocation != null && this.AccidentLocation.Length > 100)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be less than 100.", new [] { "AccidentLocation" });
            }

            // AccidentLocation (string) minLength
            if (this.AccidentLocation != null && this.AccidentLocation.Length < 1)
            {
                // Together with the check above, the length must be 1 to 100 inclusive. An empty
                // string fails here, and 101 characters fails the maximum check.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentLocation, length must be greater than 1.", new [] { "AccidentLocation" });
            }

            // AccidentDescription (string) maxLength
            if (this.AccidentDescription != null && this.AccidentDescription.Length > 1000)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be less than 1000.", new [] { "AccidentDescription" });
            }

            // AccidentDescription (string) minLength
            if (this.AccidentDescription != null && this.AccidentDescription.Length < 1)
            {
                // The description must be 1 to 1000 characters inclusive, so an empty string is
                // rejected.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AccidentDescription, length must be greater than 1.", new [] { "AccidentDescription" });
            }

            // ReportedDateAndToWhom (string) maxLength
            if (this.ReportedDateAndToWhom != null && this.ReportedDateAndToWhom.Length > 500)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReportedDateAndToWhom, length must be less than 500.", new [] { "ReportedDateAndToWhom" });
            }

            // ReportedDateAndToWhom (string) minLength
            if (this.ReportedDateAndToWhom != null && this.ReportedDateAndToWhom.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReportedDateAndToWhom, length must be greater than 0.", new [] { "ReportedDateAndToWhom" });
            }

            // ClaimantLocationOther (string) maxLength
            if (this.ClaimantLocationOther != null && this.ClaimantLocationOther.Length > 50)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ClaimantLocationOther, length must be less than 50.", new [] { "ClaimantLocationOther" });
            }

            // ClaimantLocationOther (string) minLength
            if (this.ClaimantLocationOther != null && this.ClaimantLocationOther.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ClaimantLocationOther, length must be greater than 0.", new [] { "ClaimantLocationOther" });
            }

            // The sequence ends after all checks have run. Null optional fields skip their checks
            // entirely.
            yield break;
        }
    }
}

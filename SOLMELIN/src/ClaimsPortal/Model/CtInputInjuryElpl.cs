using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputInjuryElpl
    /// </summary>
    [DataContract(Name = "ctInputInjuryElpl")]
    public class CtInputInjuryElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInjuryElpl" /> class.
        /// </summary>
        /// <param name="respiratory">respiratory.</param>
        /// <param name="deafness">deafness.</param>
        /// <param name="vibrationInjury">vibrationInjury.</param>
        /// <param name="dermatitis">dermatitis.</param>
        /// <param name="other">other.</param>
        /// <param name="injurySustainedDescription">injurySustainedDescription (required).</param>
        /// <param name="timeOffRequired">timeOffRequired (required).</param>
        /// <param name="timeOffPeriod">timeOffPeriod.</param>
        /// <param name="stillOffWork">stillOffWork.</param>
        /// <param name="medicalAttentionSeeking">medicalAttentionSeeking (required).</param>
        /// <param name="medicalAttentionFirstDate">medicalAttentionFirstDate.</param>
        /// <param name="hospitalAttendance">hospitalAttendance (required).</param>
        /// <param name="overnightDetention">overnightDetention.</param>
        /// <param name="daysNumber">daysNumber.</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected CtInputInjuryElpl() { }
        /// <summary>
        /// Every flag and number here is a non-nullable parameter, so a caller who leaves one out
        /// still stores false, zero or DateTime.MinValue into the nullable property. An unset value
        /// can never reach the property as null through this constructor.
        /// </summary>
        public CtInputInjuryElpl(bool respiratory = default(bool), bool deafness = default(bool), bool vibrationInjury = default(bool), bool dermatitis = default(bool), bool other = default(bool), string injurySustainedDescription = default(string), bool timeOffRequired = default(bool), int timeOffPeriod = default(int), bool stillOffWork = default(bool), bool medicalAttentionSeeking = default(bool), DateTime medicalAttentionFirstDate = default(DateTime), bool hospitalAttendance = default(bool), bool overnightDetention = default(bool), decimal daysNumber = default(decimal))
        {
            // to ensure "injurySustainedDescription" is required (not null)
            if (injurySustainedDescription == null)
            {
                // A null description throws before any property is assigned, so no partly built
                // object escapes. An empty string is accepted here and is only checked by
                // Validate.
                throw new ArgumentNullException("injurySustainedDescription is a required property for CtInputInjuryElpl and cannot be null");
            }
            else
            {
                this.InjurySustainedDescription = injurySustainedDescription;
            }
            // The three required flags are stored as plain bools. An omitted flag reaches the
            // service as false, not as a missing value.
            this.TimeOffRequired = timeOffRequired;
            this.MedicalAttentionSeeking = medicalAttentionSeeking;
            this.HospitalAttendance = hospitalAttendance;
            this.Respiratory = respiratory;
            this.Deafness = deafness;
            this.VibrationInjury = vibrationInjury;
            this.Dermatitis = dermatitis;
            this.Other = other;
            // An omitted TimeOffPeriod stores 0, and 0 still passes the range checks in Validate.
            this.TimeOffPeriod = timeOffPeriod;
            this.StillOffWork = stillOffWork;
            // An omitted date stores DateTime.MinValue rather than null. EmitDefaultValue=false on
            // a nullable only drops null, so that date is still written to the output.
            this.MedicalAttentionFirstDate = medicalAttentionFirstDate;
            this.OvernightDetention = overnightDetention;
            // Like TimeOffPeriod, DaysNumber defaults to 0m here instead of staying null.
            this.DaysNumber = daysNumber;
        }
        
        /// <summary>
        /// Gets or Sets Respiratory
        /// </summary>
        [DataMember(Name = "respiratory", EmitDefaultValue = true)]
        public bool? Respiratory { get; set; }

        /// <summary>
        /// Gets or Sets Deafness
        /// </summary>
        [DataMember(Name = "deafness", EmitDefaultValue = true)]
        public bool? Deafness { get; set; }

        /// <summary>
        /// Gets or Sets VibrationInjury
        /// </summary>
        [DataMember(Name = "vibrationInjury", EmitDefaultValue = true)]
        public bool? VibrationInjury { get; set; }

        /// <summary>
        /// Gets or Sets Dermatitis
        /// </summary>
        [DataMember(Name = "dermatitis", EmitDefaultValue = true)]
        public bool? Dermatitis { get; set; }

        /// <summary>
        /// Gets or Sets Other
        /// </summary>
        [DataMember(Name = "other", EmitDefaultValue = true)]
        public bool? Other { get; set; }

        /// <summary>
        /// Gets or Sets InjurySustainedDescription
        /// </summary>
        [DataMember(Name = "injurySustainedDescription", IsRequired = true, EmitDefaultValue = true)]
        public string InjurySustainedDescription { get; set; }

        /// <summary>
        /// Gets or Sets TimeOffRequired
        /// </summary>
        [DataMember(Name = "timeOffRequired", IsRequired = true, EmitDefaultValue = true)]
        public bool? TimeOffRequired { get; set; }

        /// <summary>
        /// Gets or Sets TimeOffPeriod
        /// </summary>
        [DataMember(Name = "timeOffPeriod", EmitDefaultValue = false)]
        public int? TimeOffPeriod { get; set; }

        /// <summary>
        /// Gets or Sets StillOffWork
        /// </summary>
        [DataMember(Name = "stillOffWork", EmitDefaultValue = true)]
        public bool? StillOffWork { get; set; }

        /// <summary>
        /// Gets or Sets MedicalAttentionSeeking
        /// </summary>
        [DataMember(Name = "medicalAttentionSeeking", IsRequired = true, EmitDefaultValue = true)]
        public bool? MedicalAttentionSeeking { get; set; }

        /// <summary>
        /// Gets or Sets MedicalAttentionFirstDate
        /// </summary>
        [DataMember(Name = "medicalAttentionFirstDate", EmitDefaultValue = false)]
        public DateTime? MedicalAttentionFirstDate { get; set; }

        /// <summary>
        /// Gets or Sets HospitalAttendance
        /// </summary>
        [DataMember(Name = "hospitalAttendance", IsRequired = true, EmitDefaultValue = true)]
        public bool? HospitalAttendance { get; set; }

        /// <summary>
        /// Gets or Sets OvernightDetention
        /// </summary>
        [DataMember(Name = "overnightDetention", EmitDefaultValue = true)]
        public bool? OvernightDetention { get; set; }

        /// <summary>
        /// Gets or Sets DaysNumber
        /// </summary>
        [DataMember(Name = "daysNumber", EmitDefaultValue = false)]
        public decimal? DaysNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // This gives a readable dump of every field, one per line. Null values append as empty
            // text after the colon, so the line shows the field with no value.
            var sb = new StringBuilder();
            sb.Append("class CtInputInjuryElpl {\n");
            sb.Append("  Respiratory: ").Append(Respiratory).Append("\n");
            sb.Append("  Deafness: ").Append(Deafness).Append("\n");
            sb.Append("  VibrationInjury: ").Append(VibrationInjury).Append("\n");
            sb.Append("  Dermatitis: ").Append(Dermatitis).Append("\n");
            sb.Append("  Other: ").Append(Other).Append("\n");
            sb.Append("  InjurySustainedDescription: ").Append(InjurySustainedDescription).Append("\n");
            sb.Append("  TimeOffRequired: ").Append(TimeOffRequired).Append("\n");
            sb.Append("  TimeOffPeriod: ").Append(TimeOffPeriod).Append("\n");
            sb.Append("  StillOffWork: ").Append(StillOffWork).Append("\n");
            sb.Append("  MedicalAttentionSeeking: ").Append(MedicalAttentionSeeking).Append("\n");
            sb.Append("  MedicalAttentionFirstDate: ").Append(MedicalAttentionFirstDate).Append("\n");
            sb.Append("  HospitalAttendance: ").Append(HospitalAttendance).Append("\n");
            sb.Append("  OvernightDetention: ").Append(OvernightDetention).Append("\n");
            sb.Append("  DaysNumber: ").Append(DaysNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The output follows Newtonsoft's own rules, and properties left null are written as
            // null unless its settings say otherwise.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // A null description is skipped here, so only the constructor guards the required
            // field. An object built by the JSON constructor with no description passes this
            // check. A length of exactly 500 passes, so 501 is the first rejected length.
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length > 500)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be less than 500.", new [] { "InjurySustainedDescription" });
            }

            // String.Length is never negative, so this check can never yield a result.
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be greater than 0.", new [] { "InjurySustainedDescription" });
            }

            // TimeOffPeriod (int) maximum
            if(this.TimeOffPeriod > (int)99999)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value less than or equal to 99999.", new [] { "TimeOffPeriod" });
            }

            // TimeOffPeriod (int) minimum
            if(this.TimeOffPeriod < (int)0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value greater than or equal to 0.", new [] { "TimeOffPeriod" });
            }

        }
    }
}

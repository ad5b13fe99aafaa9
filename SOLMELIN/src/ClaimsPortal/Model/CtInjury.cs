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
using System;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Injury part of a claim. Every field is optional: the constructor accepts any values, and
    /// only Validate checks the description length and the time-off range.
    /// </summary>
    [DataContract(Name = "ctInjury")]
    public class CtInjury : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInjury" /> class.
        /// </summary>
        /// <param name="softTissue">softTissue.</param>
        /// <param name="boneInjury">boneInjury.</param>
        /// <param name="whiplash">whiplash.</param>
        /// <param name="other">other.</param>
        /// <param name="injurySustainedDescription">injurySustainedDescription.</param>
        /// <param name="timeOffRequired">timeOffRequired.</param>
        /// <param name="timeOffPeriod">timeOffPeriod.</param>
        /// <param name="stillOffWork">stillOffWork.</param>
        /// <param name="medicalAttentionSeeking">medicalAttentionSeeking.</param>
        /// <param name="medicalAttentionFirstDate">medicalAttentionFirstDate.</param>
        /// <param name="hospitalAttendance">hospitalAttendance.</param>
        /// <param name="overnightDetention">overnightDetention.</param>
        /// <param name="daysNumber">daysNumber.</param>
        public CtInjury(bool softTissue = default(bool), bool boneInjury = default(bool), bool whiplash = default(bool), bool other = default(bool), string injurySustainedDescription = default(string), bool timeOffRequired = default(bool), int timeOffPeriod = default(int), bool stillOffWork = default(bool), bool medicalAttentionSeeking = default(bool), System.DateTime medicalAttentionFirstDate = default(System.DateTime), bool hospitalAttendance = default(bool), bool overnightDetention = default(bool), string daysNumber = default(string))
        {
            // Every parameter has a default, so new CtInjury() gives all flags false,
            // TimeOffPeriod 0, MedicalAttentionFirstDate 0001-01-01 and null strings. Nothing here
            // rejects those values.
            this.SoftTissue = softTissue;
            this.BoneInjury = boneInjury;
            this.Whiplash = whiplash;
            this.Other = other;
            this.InjurySustainedDescription = injurySustainedDescription;
            this.TimeOffRequired = timeOffRequired;
            // TimeOffPeriod has EmitDefaultValue false, so a period of 0 is dropped from ToJson
            // output. The bool flags have EmitDefaultValue true and always appear, false included.
            this.TimeOffPeriod = timeOffPeriod;
            this.StillOffWork = stillOffWork;
            this.MedicalAttentionSeeking = medicalAttentionSeeking;
            // DateTime is a value type, so "no date" is default(DateTime). With EmitDefaultValue
            // false that value is left out of the JSON rather than written as 0001-01-01T00:00:00.
            this.MedicalAttentionFirstDate = medicalAttentionFirstDate;
            this.HospitalAttendance = hospitalAttendance;
            this.OvernightDetention = overnightDetention;
            this.DaysNumber = daysNumber;
        }

        /// <summary>
        /// Gets or Sets SoftTissue
        /// </summary>
        [DataMember(Name = "softTissue", EmitDefaultValue = true)]
        public bool SoftTissue { get; set; }

        /// <summary>
        /// Gets or Sets BoneInjury
        /// </summary>
        [DataMember(Name = "boneInjury", EmitDefaultValue = true)]
        public bool BoneInjury { get; set; }

        /// <summary>
        /// Gets or Sets Whiplash
        /// </summary>
        [DataMember(Name = "whiplash", EmitDefaultValue = true)]
        public bool Whiplash { get; set; }

        /// <summary>
        /// Gets or Sets Other
        /// </summary>
        [DataMember(Name = "other", EmitDefaultValue = true)]
        public bool Other { get; set; }

        /// <summary>
        /// Gets or Sets InjurySustainedDescription
        /// </summary>
        [DataMember(Name = "injurySustainedDescription", EmitDefaultValue = false)]
        public string InjurySustainedDescription { get; set; }

        /// <summary>
        /// Gets or Sets TimeOffRequired
        /// </summary>
        [DataMember(Name = "timeOffRequired", EmitDefaultValue = true)]
        public bool TimeOffRequired { get; set; }

        /// <summary>
        /// Gets or Sets TimeOffPeriod
        /// </summary>
        [DataMember(Name = "timeOffPeriod", EmitDefaultValue = false)]
        public int TimeOffPeriod { get; set; }

        /// <summary>
        /// Gets or Sets StillOffWork
        /// </summary>
        [DataMember(Name = "stillOffWork", EmitDefaultValue = true)]
        public bool StillOffWork { get; set; }

        /// <summary>
        /// Gets or Sets MedicalAttentionSeeking
        /// </summary>
        [DataMember(Name = "medicalAttentionSeeking", EmitDefaultValue = true)]
        public bool MedicalAttentionSeeking { get; set; }

        /// <summary>
        /// Gets or Sets MedicalAttentionFirstDate
        /// </summary>
        [DataMember(Name = "medicalAttentionFirstDate", EmitDefaultValue = false)]
        public System.DateTime MedicalAttentionFirstDate { get; set; }

        /// <summary>
        /// Gets or Sets HospitalAttendance
        /// </summary>
        [DataMember(Name = "hospitalAttendance", EmitDefaultValue = true)]
        public bool HospitalAttendance { get; set; }

        /// <summary>
        /// Gets or Sets OvernightDetention
        /// </summary>
        [DataMember(Name = "overnightDetention", EmitDefaultValue = true)]
        public bool OvernightDetention { get; set; }

        /// <summary>
        /// Gets or Sets DaysNumber
        /// </summary>
        [DataMember(Name = "daysNumber", EmitDefaultValue = false)]
        public string DaysNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Text dump for logs and debugging, one property per line. A null string appends
            // nothing after its label, and bools print as True or False. The date uses the current
            // culture's format, so this text is not meant to be parsed back.
            var sb = new StringBuilder();
            sb.Append("class CtInjury {\n");
            sb.Append("  SoftTissue: ").Append(SoftTissue).Append("\n");
            sb.Append("  BoneInjury: ").Append(BoneInjury).Append("\n");
            sb.Append("  Whiplash: ").Append(Whiplash).Append("\n");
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
            // Newtonsoft.Json honours the DataContract names and EmitDefaultValue settings, so
            // keys come out as the camelCase DataMember names and default-valued optional members
            // are skipped. It is virtual so derived models can change the output.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // InjurySustainedDescription (string) maxLength
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length > 500)
            {
                // Validate yields every failing rule instead of stopping at the first, so a caller
                // can list all problems at once. A null description skips both length checks. A
                // 501-character description is reported here; 500 characters passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be less than 500.", new [] { "InjurySustainedDescription" });
            }

            // InjurySustainedDescription (string) minLength
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be greater than 0.", new [] { "InjurySustainedDescription" });
            }

            // TimeOffPeriod (int) maximum
            if(this.TimeOffPeriod > (int)99999)
            {
                // The accepted range is 0 to 99999 inclusive: 100000 fails here and -1 fails
                // below. The range is checked whatever TimeOffRequired holds.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value less than or equal to 99999.", new [] { "TimeOffPeriod" });
            }

            // TimeOffPeriod (int) minimum
            if(this.TimeOffPeriod < (int)0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value greater than or equal to 0.", new [] { "TimeOffPeriod" });
            }

            // Ends the lazy sequence. With no failures the caller gets an empty enumeration, not
            // null.
            yield break;
        }
    }

}

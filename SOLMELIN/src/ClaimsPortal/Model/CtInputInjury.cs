using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using SOLMELIN.ClaimsPortal.Client;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputInjury
    /// </summary>
    [DataContract(Name = "ctInputInjury")]
    public class CtInputInjury : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInjury" /> class.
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
        public CtInputInjury(bool softTissue = false, bool boneInjury = false, bool whiplash = false, bool other = false, string injurySustainedDescription = default(string), bool timeOffRequired = false, int timeOffPeriod = default(int), bool stillOffWork = false, bool medicalAttentionSeeking = false, string medicalAttentionFirstDate = default(string), bool hospitalAttendance = false, bool overnightDetention = false, string daysNumber = default(string))
        {
            // Every flag is stored as a non-null true or false here, even though the properties
            // are nullable. A flag is null only if it is set to null afterwards, and because
            // EmitDefaultValue = true, that null is still written to the JSON.
            this.SoftTissue = softTissue;
            this.BoneInjury = boneInjury;
            this.Whiplash = whiplash;
            this.Other = other;
            this.InjurySustainedDescription = injurySustainedDescription;
            this.TimeOffRequired = timeOffRequired;
            // The parameter is a plain int, so an omitted period is stored as 0 rather than null.
            this.TimeOffPeriod = timeOffPeriod;
            this.StillOffWork = stillOffWork;
            this.MedicalAttentionSeeking = medicalAttentionSeeking;
            this.MedicalAttentionFirstDate = medicalAttentionFirstDate;
            this.HospitalAttendance = hospitalAttendance;
            this.OvernightDetention = overnightDetention;
            this.DaysNumber = daysNumber;
        }
        
        /// <summary>
        /// Gets or Sets SoftTissue
        /// </summary>
        [DataMember(Name = "softTissue", EmitDefaultValue = true)]
        public bool? SoftTissue { get; set; }

        /// <summary>
        /// Gets or Sets BoneInjury
        /// </summary>
        [DataMember(Name = "boneInjury", EmitDefaultValue = true)]
        public bool? BoneInjury { get; set; }

        /// <summary>
        /// Gets or Sets Whiplash
        /// </summary>
        [DataMember(Name = "whiplash", EmitDefaultValue = true)]
        public bool? Whiplash { get; set; }

        /// <summary>
        /// Gets or Sets Other
        /// </summary>
        [DataMember(Name = "other", EmitDefaultValue = true)]
        public bool? Other { get; set; }

        /// <summary>
        /// Gets or Sets InjurySustainedDescription
        /// </summary>
        [DataMember(Name = "injurySustainedDescription", EmitDefaultValue = false)]
        public string InjurySustainedDescription { get; set; }

        /// <summary>
        /// Gets or Sets TimeOffRequired
        /// </summary>
        [DataMember(Name = "timeOffRequired", EmitDefaultValue = true)]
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
        [DataMember(Name = "medicalAttentionSeeking", EmitDefaultValue = true)]
        public bool? MedicalAttentionSeeking { get; set; }

        /// <summary>
        /// Gets or Sets MedicalAttentionFirstDate
        /// </summary>
        [DataMember(Name = "medicalAttentionFirstDate", EmitDefaultValue = false)]
        public string MedicalAttentionFirstDate { get; set; }

        /// <summary>
        /// Gets or Sets HospitalAttendance
        /// </summary>
        [DataMember(Name = "hospitalAttendance", EmitDefaultValue = true)]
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
        public string DaysNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Null strings and null flags append nothing after their label, so an unset DaysNumber
            // prints as "  DaysNumber: " followed by a newline.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputInjury {\n");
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
            // Because the class carries DataContract, only members marked DataMember are written,
            // under their Name values. Null strings are left out where EmitDefaultValue = false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // InjurySustainedDescription (string) maxLength
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length > 500)
            {
                // Nothing runs until the caller enumerates the results, and each failing rule
                // yields its own result in this order. The limit is inclusive: 500 characters pass
                // and 501 produce this result. A null description skips both length checks.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be less than 500.", new [] { "InjurySustainedDescription" });
            }

            // InjurySustainedDescription (string) minLength
            if (this.InjurySustainedDescription != null && this.InjurySustainedDescription.Length < 1)
            {
                // Only an empty string reaches this line.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InjurySustainedDescription, length must be greater than 1.", new [] { "InjurySustainedDescription" });
            }

            // TimeOffPeriod (int) maximum
            if(this.TimeOffPeriod > (int)99999)
            {
                // TimeOffPeriod is int?, so comparing null gives false and a null period passes
                // both range checks. 99999 passes and 100000 produces this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value less than or equal to 99999.", new [] { "TimeOffPeriod" });
            }

            // TimeOffPeriod (int) minimum
            if(this.TimeOffPeriod < (int)0)
            {
                // 0 passes, and -1 is the first value rejected.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TimeOffPeriod, must be a value greater than or equal to 0.", new [] { "TimeOffPeriod" });
            }
        }
    }
}

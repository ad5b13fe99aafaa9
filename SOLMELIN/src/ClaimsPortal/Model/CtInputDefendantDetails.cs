using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Defendant Details
    /// </summary>
    [DataContract(Name = "ctInputDefendantDetails")]
    public class CtInputDefendantDetails : IValidatableObject
    {
        /// <summary>
        /// Defines DefendantStatus
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum DefendantStatusEnum
        {
            /// <summary>
            /// The EnumMember value is what goes into JSON, so P is written as "P" through
            /// StringEnumConverter. ToString shows the member name instead, which here happens to
            /// be the same letter.
            /// </summary>
            [EnumMember(Value = "P")]
            P = 1,
            [EnumMember(Value = "B")]
            B = 2
        }

        /// <summary>
        /// Gets or Sets DefendantStatus
        /// </summary>
        [DataMember(Name = "defendantStatus", IsRequired = true, EmitDefaultValue = true)]
        public DefendantStatusEnum DefendantStatus { get; set; }

        /// <summary>
        /// Json.NET deserializes through this protected constructor, so the null checks in the
        /// public constructor never run for incoming JSON. Vehicle, InsurerInformation and
        /// PolicyNumberReference can then arrive as null, and the length checks in Validate skip
        /// null values.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputDefendantDetails()
        {
        }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputDefendantDetails" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails (required).</param>
        /// <param name="vehicle">vehicle (required).</param>
        /// <param name="insurerInformation">insurerInformation (required).</param>
        /// <param name="companyDetails">companyDetails (required).</param>
        /// <param name="defendantStatus">defendantStatus (required).</param>
        /// <param name="defDriverName">defDriverName.</param>
        /// <param name="policyNumberReference">Start Date (required).</param>
        /// <param name="comments">comments.</param>
        /// <param name="defedantAge">defedantAge.</param>
        /// <param name="defendandDescription">defendandDescription.</param>
        /// <param name="defendantDetailsObtained">defendantDetailsObtained.</param>
        public CtInputDefendantDetails(CtInputDefendantPersonalDetails personalDetails = default(CtInputDefendantPersonalDetails), CtInputVehicle vehicle = default(CtInputVehicle), CtInputInsurerInformation insurerInformation = default(CtInputInsurerInformation), CtInputDefendantCompanyDetails companyDetails = default(CtInputDefendantCompanyDetails), CtInputDefendantDetails.DefendantStatusEnum defendantStatus = default(CtInputDefendantDetails.DefendantStatusEnum), string defDriverName = default(string), string policyNumberReference = default(string), string comments = default(string), int defedantAge = default(int), string defendandDescription = default(string), string defendantDetailsObtained = default(string))
        {
            // to ensure "vehicle" is required (not null)
            if (vehicle == null)
            {
                // The checks run in the order vehicle, insurerInformation, policyNumberReference.
                // The first null one throws before anything later is assigned, so a caller missing
                // several values learns of only the first.
                throw new ArgumentNullException("vehicle is a required property for CtInputDefendantDetails and cannot be null");
            }
            else
            {
                this.Vehicle = vehicle;
            }
            // to ensure "insurerInformation" is required (not null)
            if (insurerInformation == null)
            {
                throw new ArgumentNullException("insurerInformation is a required property for CtInputDefendantDetails and cannot be null");
            }
            else
            {
                this.InsurerInformation = insurerInformation;
            }
            this.DefendantStatus = defendantStatus;
            // to ensure "policyNumberReference" is required (not null)
            if (policyNumberReference == null)
            {
                throw new ArgumentNullException("policyNumberReference is a required property for CtInputDefendantDetails and cannot be null");
            }
            else
            {
                this.PolicyNumberReference = policyNumberReference;
            }

            // PersonalDetails and CompanyDetails may be null. Their EmitDefaultValue is false, so
            // a null one is left out of the JSON rather than written as null.
            this.PersonalDetails = personalDetails;
            this.CompanyDetails = companyDetails;

            this.DefDriverName = defDriverName;
            this.Comments = comments;
            // The age defaults to 0. Because EmitDefaultValue is false, 0 is left out of the JSON,
            // but it still fails the lower bound in Validate, so an instance built without an age
            // does not validate.
            this.DefedantAge = defedantAge;
            this.DefendandDescription = defendandDescription;
            this.DefendantDetailsObtained = defendantDetailsObtained;
        }

        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public CtInputDefendantPersonalDetails PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", IsRequired = true, EmitDefaultValue = true)]
        public CtInputVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets InsurerInformation
        /// </summary>
        [DataMember(Name = "insurerInformation", IsRequired = true, EmitDefaultValue = true)]
        public CtInputInsurerInformation InsurerInformation { get; set; }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtInputDefendantCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Defect Driver Name
        /// </summary>
        /// <value>Defect Driver Name</value>
        [DataMember(Name = "defDriverName", EmitDefaultValue = false)]
        public string DefDriverName { get; set; }

        /// <summary>
        /// Start Date
        /// </summary>
        /// <value>Start Date</value>
        [DataMember(Name = "policyNumberReference", IsRequired = true, EmitDefaultValue = true)]
        public string PolicyNumberReference { get; set; }

        /// <summary>
        /// comments
        /// </summary>
        /// <value>comments</value>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Defects Age
        /// </summary>
        /// <value>Defects Age</value>
        [DataMember(Name = "defedantAge", EmitDefaultValue = false)]
        public int DefedantAge { get; set; }

        /// <summary>
        /// Defines a description of defendant
        /// </summary>
        /// <value>Defines a description of defendant</value>
        [DataMember(Name = "defendandDescription", EmitDefaultValue = false)]
        public string DefendandDescription { get; set; }

        /// <summary>
        /// How the deatils relating to the defendant were obtained.. For example, from CNF, 3rd party send receipt or fee payment
        /// </summary>
        /// <value>How the deatils relating to the defendant were obtained.. For example, from CNF, 3rd party send receipt or fee payment</value>
        [DataMember(Name = "defendantDetailsObtained", EmitDefaultValue = false)]
        public string DefendantDetailsObtained { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            // A null member appends nothing, leaving only its label. Nested models print their own
            // "class ... {" block through their ToString, so the text spans several levels.
            sb.Append("class CtInputDefendantDetails {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  InsurerInformation: ").Append(InsurerInformation).Append("\n");
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            sb.Append("  DefendantStatus: ").Append(DefendantStatus).Append("\n");
            sb.Append("  DefDriverName: ").Append(DefDriverName).Append("\n");
            sb.Append("  PolicyNumberReference: ").Append(PolicyNumberReference).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("  DefedantAge: ").Append(DefedantAge).Append("\n");
            sb.Append("  DefendandDescription: ").Append(DefendandDescription).Append("\n");
            sb.Append("  DefendantDetailsObtained: ").Append(DefendantDetailsObtained).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Member names and omission come from the DataMember attributes. Members with
            // EmitDefaultValue true, such as Vehicle, are written even when null; the others are
            // dropped when null or 0.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // DefDriverName (string) maxLength
            if (this.DefDriverName != null && this.DefDriverName.Length > 100)
            {
                // The bound is inclusive: a name of 100 characters passes and one of 101 fails.
                yield return new ValidationResult("Invalid value for DefDriverName, length must be less than 100.", new[] { "DefDriverName" });
            }

            // DefDriverName (string) minLength
            if (this.DefDriverName != null && this.DefDriverName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DefDriverName, length must be greater than 0.", new[] { "DefDriverName" });
            }

            // PolicyNumberReference (string) maxLength
            if (this.PolicyNumberReference != null && this.PolicyNumberReference.Length > 50)
            {
                // A reference of 50 characters passes and one of 51 fails. An empty string fails
                // the next check, while null skips both checks.
                yield return new ValidationResult("Invalid value for PolicyNumberReference, length must be less than 50.", new[] { "PolicyNumberReference" });
            }

            // PolicyNumberReference (string) minLength
            if (this.PolicyNumberReference != null && this.PolicyNumberReference.Length < 1)
            {
                yield return new ValidationResult("Invalid value for PolicyNumberReference, length must be greater than 1.", new[] { "PolicyNumberReference" });
            }

            // Comments (string) maxLength
            if (this.Comments != null && this.Comments.Length > 500)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new[] { "Comments" });
            }

            // Comments (string) minLength
            if (this.Comments != null && this.Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new[] { "Comments" });
            }

            // Both age bounds are inclusive: 1 and 150 pass, 0 and 151 fail. The two ranges do not
            // overlap, so at most one of these results is produced.
            if (this.DefedantAge > 150)
            {
                yield return new ValidationResult("Invalid value for DefedantAge, must be a value less than or equal to 150.", new[] { "DefedantAge" });
            }

            if (this.DefedantAge < 1)
            {
                yield return new ValidationResult("Invalid value for DefedantAge, must be a value greater than or equal to 1.", new[] { "DefedantAge" });
            }

            // DefendandDescription (string) maxLength
            if (this.DefendandDescription != null && this.DefendandDescription.Length > 500)
            {
                // A description of 500 characters passes and one of 501 fails. An empty string
                // fails the next check.
                yield return new ValidationResult("Invalid value for DefendandDescription, length must be less than 500.", new[] { "DefendandDescription" });
            }

            // DefendandDescription (string) minLength
            if (this.DefendandDescription != null && this.DefendandDescription.Length < 1)
            {
                yield return new ValidationResult("Invalid value for DefendandDescription, length must be greater than 1.", new[] { "DefendandDescription" });
            }

            // DefendantDetailsObtained (string) maxLength
            if (this.DefendantDetailsObtained != null && this.DefendantDetailsObtained.Length > 500)
            {
                yield return new ValidationResult("Invalid value for DefendantDetailsObtained, length must be less than 500.", new[] { "DefendantDetailsObtained" });
            }

            // DefendantDetailsObtained (string) minLength
            if (this.DefendantDetailsObtained != null && this.DefendantDetailsObtained.Length < 1)
            {
                yield return new ValidationResult("Invalid value for DefendantDetailsObtained, length must be greater than 1.", new[] { "DefendantDetailsObtained" });
            }

            // The iterator runs only when enumerated and reports every failing field, not just the
            // first. Nested objects such as Vehicle and InsurerInformation are not validated by
            // this method.
            yield break;
        }
    }
}

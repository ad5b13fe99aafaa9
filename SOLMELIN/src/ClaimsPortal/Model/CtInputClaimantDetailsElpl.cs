/*
 * Holds the claimant details part of a claim input and checks them. The public constructor rejects
 * a null personal-details object or occupation, while the protected constructor lets Newtonsoft
 * build instances from JSON without those checks. Validate is run separately and reports length
 * and pattern problems as ValidationResult items. The DataContract and DataMember names fix the
 * JSON keys, so renaming a property does not change the JSON keys but changing a Name does.
 * ToString gives a readable dump that nests the personal details' own text, and ToJson gives
 * indented JSON of the same data.
 */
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
    /// Validate is an explicit interface member, so it is reached only through an
    /// IValidatableObject reference; neither constructor calls it, and it does not look inside
    /// PersonalDetails.
    /// </summary>
    [DataContract(Name = "ctInputClaimantDetailsElpl")]
    public class CtInputClaimantDetailsElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantDetailsElpl" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputClaimantDetailsElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantDetailsElpl" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails (required).</param>
        /// <param name="occupation">occupation (required).</param>
        /// <param name="childClaim">childClaim (required) (default to false).</param>
        /// <param name="nationalInsuranceNumber">nationalInsuranceNumber (required).</param>
        /// <param name="ninComment">ninComment (required).</param>
        /// <param name="employmentPeriod">employmentPeriod (required).</param>
        /// <param name="exposurePeriod">exposurePeriod (required).</param>
        public CtInputClaimantDetailsElpl(CtInputClaimantPersonalDetailsElpl personalDetails = default(CtInputClaimantPersonalDetailsElpl), string occupation = default(string), bool childClaim = false, string nationalInsuranceNumber = default(string), string ninComment = default(string), string employmentPeriod = default(string), string exposurePeriod = default(string))
        {
            // to ensure "personalDetails" is required (not null)
            if (personalDetails == null)
            {
                // personalDetails is checked before occupation, so when both are null the
                // exception is about personalDetails.
                throw new ArgumentNullException("personalDetails is a required property for CtInputClaimantDetailsElpl and cannot be null");
            }
            else
            {
                this.PersonalDetails = personalDetails;
            }
            // to ensure "occupation" is required (not null)
            if (occupation == null)
            {
                // Only null is rejected here; an empty occupation passes the constructor and is
                // caught later by the minimum-length check in Validate.
                throw new ArgumentNullException("occupation is a required property for CtInputClaimantDetailsElpl and cannot be null");
            }
            else
            {
                this.Occupation = occupation;
            }
            // ChildClaim is a plain bool marked IsRequired with EmitDefaultValue true, so false is
            // still written to JSON rather than omitted.
            this.ChildClaim = childClaim;
            // The remaining four strings are stored without checks and may stay null; with
            // EmitDefaultValue false a null value is left out of the JSON, and Validate skips
            // every check on a null value.
            this.NationalInsuranceNumber = nationalInsuranceNumber;
            this.NinComment = ninComment;
            this.EmploymentPeriod = employmentPeriod;
            this.ExposurePeriod = exposurePeriod;
        }
        
        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputClaimantPersonalDetailsElpl PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets Occupation
        /// </summary>
        [DataMember(Name = "occupation", IsRequired = true, EmitDefaultValue = true)]
        public string Occupation { get; set; }

        /// <summary>
        /// Gets or Sets ChildClaim
        /// </summary>
        [DataMember(Name = "childClaim", IsRequired = true, EmitDefaultValue = true)]
        public bool ChildClaim { get; set; }

        /// <summary>
        /// Gets or Sets NationalInsuranceNumber
        /// </summary>
        [DataMember(Name = "nationalInsuranceNumber", EmitDefaultValue = false)]
        public string NationalInsuranceNumber { get; set; }

        /// <summary>
        /// Gets or Sets NinComment
        /// </summary>
        [DataMember(Name = "ninComment", EmitDefaultValue = false)]
        public string NinComment { get; set; }

        /// <summary>
        /// Gets or Sets EmploymentPeriod
        /// </summary>
        [DataMember(Name = "employmentPeriod", EmitDefaultValue = false)]
        public string EmploymentPeriod { get; set; }

        /// <summary>
        /// Gets or Sets ExposurePeriod
        /// </summary>
        [DataMember(Name = "exposurePeriod", EmitDefaultValue = false)]
        public string ExposurePeriod { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // StringBuilder.Append adds nothing for a null value, so a missing field prints as an
            // empty value after its label; PersonalDetails is appended through its own ToString,
            // nesting that object's text.
            var sb = new StringBuilder();
            sb.Append("class CtInputClaimantDetailsElpl {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  Occupation: ").Append(Occupation).Append("\n");
            // A bool appends as True or False.
            sb.Append("  ChildClaim: ").Append(ChildClaim).Append("\n");
            sb.Append("  NationalInsuranceNumber: ").Append(NationalInsuranceNumber).Append("\n");
            sb.Append("  NinComment: ").Append(NinComment).Append("\n");
            sb.Append("  EmploymentPeriod: ").Append(EmploymentPeriod).Append("\n");
            sb.Append("  ExposurePeriod: ").Append(ExposurePeriod).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Uses the DataMember names as keys and indented formatting; optional strings that are
            // null are left out.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {

            // Occupation (string) maxLength
            if (this.Occupation != null && this.Occupation.Length > 50)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Occupation, length must be less than 50.", new [] { "Occupation" });
            }

            // Occupation (string) minLength
            if (this.Occupation != null && this.Occupation.Length < 1)
            {
                // For example, an Occupation of "" yields this result, while a 50-character value
                // passes the maximum check above and a 51-character one fails it.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Occupation, length must be greater than 1.", new [] { "Occupation" });
            }

            // NationalInsuranceNumber (string) maxLength
            if (this.NationalInsuranceNumber != null && this.NationalInsuranceNumber.Length > 9)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, length must be less than 9.", new [] { "NationalInsuranceNumber" });
            }

            // NationalInsuranceNumber (string) minLength
            if (this.NationalInsuranceNumber != null && this.NationalInsuranceNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, length must be greater than 0.", new [] { "NationalInsuranceNumber" });
            }

            // NationalInsuranceNumber (string) pattern
            if (this.NationalInsuranceNumber != null)
            {
                // The pattern is unanchored, so Match succeeds if nine matching characters appear
                // anywhere; together with the nine-character maximum above, a passing value must
                // be exactly the match. For example AB123456C passes: A and B sit in the two
                // letter classes, then six digits, then C from A-D. DA123456A fails because D is
                // not in the first class, and any value shorter than nine characters cannot match.
                Regex regexNationalInsuranceNumber = new Regex(@"[A-CEGHJ-PR-TW-Z]{1}[A-CEGHJ-NPR-TW-Z]{1}[0-9]{6}[A-D ]{1}", RegexOptions.CultureInvariant);
                // A new Regex is built on each Validate call, and only for a non-null value.
                if (!regexNationalInsuranceNumber.Match(this.NationalInsuranceNumber).Success)
                {
                    // The message embeds the pattern through Regex.ToString; a 10-character value
                    // without a match yields both this result and the length result, as each check
                    // runs on its own.
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, must match a pattern of " + regexNationalInsuranceNumber, new [] { "NationalInsuranceNumber" });
                }
            }

            // NinComment (string) maxLength
            if (this.NinComment != null && this.NinComment.Length > 500)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NinComment, length must be less than 500.", new [] { "NinComment" });
            }

            // NinComment (string) minLength
            if (this.NinComment != null && this.NinComment.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NinComment, length must be greater than 0.", new [] { "NinComment" });
            }

            // EmploymentPeriod (string) maxLength
            if (this.EmploymentPeriod != null && this.EmploymentPeriod.Length > 500)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for EmploymentPeriod, length must be less than 500.", new [] { "EmploymentPeriod" });
            }

            // EmploymentPeriod (string) minLength
            if (this.EmploymentPeriod != null && this.EmploymentPeriod.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for EmploymentPeriod, length must be greater than 0.", new [] { "EmploymentPeriod" });
            }

            // ExposurePeriod (string) maxLength
            if (this.ExposurePeriod != null && this.ExposurePeriod.Length > 500)
            {                 yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExposurePeriod, length must be less than 500.", new [] { "ExposurePeriod" });
            }

            // ExposurePeriod (string) minLength
            if (this.ExposurePeriod != null && this.ExposurePeriod.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ExposurePeriod, length must be greater than 0.", new [] { "ExposurePeriod" });
            }

            // An empty sequence means the object passed every check; results are produced lazily,
            // so a caller that stops enumerating early never runs the later checks.
            yield break;
        }
    }
}

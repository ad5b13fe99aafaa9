/*
 * Holds a claimant's personal details, vehicle, occupation, child-claim flag, national insurance
 * number and a comment on that number, as a data contract that can be rendered as labelled text or
 * indented JSON. The constructor only copies its optional arguments into settable properties, so
 * any of them can be left null or changed later. Validation runs through the IValidatableObject
 * interface, checks only the two string fields and yields one result per broken rule.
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
    /// The contract and member names fix the camel-case keys. Members marked EmitDefaultValue false
    /// are left out of the output when they hold their default of null, while ChildClaim is written
    /// even when it is false.
    /// </summary>
    [DataContract(Name = "ctClaimantDetails")]
    public class CtClaimantDetails : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantDetails" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails.</param>
        /// <param name="vehicle">vehicle.</param>
        /// <param name="occupation">occupation.</param>
        /// <param name="childClaim">childClaim (default to false).</param>
        /// <param name="nationalInsuranceNumber">nationalInsuranceNumber.</param>
        /// <param name="ninComment">ninComment.</param>
        public CtClaimantDetails(CtPersonalDetailsGetclaim personalDetails = null, CtVehicle vehicle = null, string occupation = null, bool childClaim = false, string nationalInsuranceNumber = null, string ninComment = null)
        {
            // These are plain assignments with no checks, so no rule is enforced until Validate is
            // enumerated.
            this.PersonalDetails = personalDetails;
            this.Vehicle = vehicle;
            this.Occupation = occupation;
            this.ChildClaim = childClaim;
            this.NationalInsuranceNumber = nationalInsuranceNumber;
            this.NinComment = ninComment;
        }

        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public CtPersonalDetailsGetclaim PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", EmitDefaultValue = false)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Gets or Sets Occupation
        /// </summary>
        [DataMember(Name = "occupation", EmitDefaultValue = false)]
        public string Occupation { get; set; }

        /// <summary>
        /// Gets or Sets ChildClaim
        /// </summary>
        [DataMember(Name = "childClaim", EmitDefaultValue = true)]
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
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Builds a multi-line dump of all six properties. A null property appends nothing, so
            // its label is followed directly by the newline, and ChildClaim prints as True or
            // False. Nested objects appear through their own ToString.
            var sb = new StringBuilder();
            sb.Append("class CtClaimantDetails {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  Occupation: ").Append(Occupation).Append("\n");
            sb.Append("  ChildClaim: ").Append(ChildClaim).Append("\n");
            sb.Append("  NationalInsuranceNumber: ").Append(NationalInsuranceNumber).Append("\n");
            sb.Append("  NinComment: ").Append(NinComment).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serializes this instance with Newtonsoft.Json using indentation. The method is
            // virtual, so a subclass can change the output.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // A length of up to 9 is accepted, while "AB123456CX" (10 characters) yields this
            // result.
            if (this.NationalInsuranceNumber != null && this.NationalInsuranceNumber.Length > 9)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, length must be less than 9.", new [] { "NationalInsuranceNumber" });
            }

            if (this.NationalInsuranceNumber != null && this.NationalInsuranceNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, length must be greater than 0.", new [] { "NationalInsuranceNumber" });
            }

            // This check runs independently of the length checks, so one value can get both
            // results, or neither.
            if (this.NationalInsuranceNumber != null)
            {
                // NationalInsuranceNumber (string) pattern
                Regex regexNationalInsuranceNumber = new Regex(@"[A-CEGHJ-PR-TW-Z]{1}[A-CEGHJ-NPR-TW-Z]{1}[0-9]{6}[A-D ]{1}", RegexOptions.CultureInvariant);
                // Match searches anywhere in the string rather than requiring the whole string to
                // match. The pattern spans exactly nine characters, so together with the
                // 9-character limit, a passing value is the pattern alone. "AB123456C" passes.
                // "ab123456c" fails because the classes are uppercase and no IgnoreCase option is
                // set. "AB123456CX" passes this check because its first nine characters match, and
                // fails only the length check.
                if (!regexNationalInsuranceNumber.Match(this.NationalInsuranceNumber).Success)
                {
                    // The message appends the regex's pattern text through its ToString.
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NationalInsuranceNumber, must match a pattern of " + regexNationalInsuranceNumber, new [] { "NationalInsuranceNumber" });
                }
            }

            // NinComment may be up to 500 characters long, and 501 yields this result. A null
            // NinComment skips every comment check.
            if (this.NinComment != null && this.NinComment.Length > 500)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NinComment, length must be less than 500.", new [] { "NinComment" });
            }

            if (this.NinComment != null && this.NinComment.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for NinComment, length must be greater than 0.", new [] { "NinComment" });
            }

            // Ends the lazy sequence. A caller that never enumerates the results runs none of
            // these checks, and one that stops early skips the later ones.
            yield break;
        }
    }
}

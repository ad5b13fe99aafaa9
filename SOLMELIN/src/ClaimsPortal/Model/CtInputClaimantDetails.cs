using RestSharp;
using SOLMELIN.ClaimsPortal.Client;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Dynamic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using System.Text.RegularExpressions;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Claimant details
    /// </summary>
    [DataContract(Name = "ctInputClaimantDetails")]
    public class CtInputClaimantDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputClaimantDetails" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails (required).</param>
        /// <param name="vehicle">vehicle (required).</param>
        /// <param name="occupation">Claimants occupation. (required).</param>
        /// <param name="childClaim">ChildClaim, whether the claimant is a child. (required).</param>
        /// <param name="nationalInsuranceNumber">National insurance number.</param>
        /// <param name="ninComment">NIN comment.</param>
        /// <param name="askCuePiReference">Ask Cue/PI reference. (required).</param>
        [JsonConstructorAttribute]
        protected CtInputClaimantDetails() { }
        /// <summary>
        /// The four required references are checked in order: personalDetails, vehicle, occupation,
        /// then askCuePiReference. The first null throws, and no instance is returned.
        /// </summary>
        public CtInputClaimantDetails(CtInputClaimantPersonalDetails personalDetails = null, CtVehicle vehicle = null, string occupation = null, bool childClaim = false, string nationalInsuranceNumber = null, string ninComment = null, string askCuePiReference = null)
        {
            // to ensure "personalDetails" is required (not null)
            if (personalDetails == null)
            {
                // The exception is thrown before any property is assigned, so a partly built
                // object never escapes.
                throw new ArgumentNullException("personalDetails is a required property for CtInputClaimantDetails and cannot be null");
            }
            else
            {
                this.PersonalDetails = personalDetails;
            }
            // to ensure "vehicle" is required (not null)
            if (vehicle == null)
            {
                throw new ArgumentNullException("vehicle is a required property for CtInputClaimantDetails and cannot be null");
            }
            else
            {
                this.Vehicle = vehicle;
            }
            // to ensure "occupation" is required (not null)
            if (occupation == null)
            {
                throw new ArgumentNullException("occupation is a required property for CtInputClaimantDetails and cannot be null");
            }
            else
            {
                this.Occupation = occupation;
            }
            // ChildClaim is a value type and cannot be null. It is required on the wire and always
            // emitted, false included.
            this.ChildClaim = childClaim;
            // to ensure "askCuePiReference" is required (not null)
            if (askCuePiReference == null)
            {
                throw new ArgumentNullException("askCuePiReference is a required property for CtInputClaimantDetails and cannot be null");
            }
            else
            {
                this.AskCuePiReference = askCuePiReference;
            }
            // The optional fields are assigned after the required checks. Null here is allowed,
            // and its key is omitted from JSON.
            this.NationalInsuranceNumber = nationalInsuranceNumber;
            this.NinComment = ninComment;
        }
        
        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputClaimantPersonalDetails PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets Vehicle
        /// </summary>
        [DataMember(Name = "vehicle", IsRequired = true, EmitDefaultValue = true)]
        public CtVehicle Vehicle { get; set; }

        /// <summary>
        /// Claimants occupation.
        /// </summary>
        /// <value>Claimants occupation.</value>
        [DataMember(Name = "occupation", IsRequired = true, EmitDefaultValue = true)]
        public string Occupation { get; set; }

        /// <summary>
        /// ChildClaim, whether the claimant is a child.
        /// </summary>
        /// <value>ChildClaim, whether the claimant is a child.</value>
        [DataMember(Name = "childClaim", IsRequired = true, EmitDefaultValue = true)]
        public bool ChildClaim { get; set; }

        /// <summary>
        /// National insurance number
        /// </summary>
        /// <value>National insurance number</value>
        [DataMember(Name = "nationalInsuranceNumber", EmitDefaultValue = false)]
        public string NationalInsuranceNumber { get; set; }

        /// <summary>
        /// NIN comment
        /// </summary>
        /// <value>NIN comment</value>
        [DataMember(Name = "ninComment", EmitDefaultValue = false)]
        public string NinComment { get; set; }

        /// <summary>
        /// Ask Cue/PI reference.
        /// </summary>
        /// <value>Ask Cue/PI reference.</value>
        [DataMember(Name = "askCuePiReference", IsRequired = true, EmitDefaultValue = true)]
        public string AskCuePiReference { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // PersonalDetails and Vehicle are rendered through their own ToString output.
            var sb = new StringBuilder();
            sb.Append("class CtInputClaimantDetails {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  Occupation: ").Append(Occupation).Append("\n");
            sb.Append("  ChildClaim: ").Append(ChildClaim).Append("\n");
            sb.Append("  NationalInsuranceNumber: ").Append(NationalInsuranceNumber).Append("\n");
            sb.Append("  NinComment: ").Append(NinComment).Append("\n");
            sb.Append("  AskCuePiReference: ").Append(AskCuePiReference).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Required members emit their value even when it is null. The optional national
            // insurance number and comment are dropped when null.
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
            if (Occupation != null && Occupation.Length > 50)
            {
                // Occupation must be 1 to 50 characters. An empty string yields the minLength
                // result.
                yield return new ValidationResult("Invalid value for Occupation, length must be less than 50.", new [] { "Occupation" });
            }

            // Occupation (string) minLength
            if (Occupation != null && Occupation.Length < 1)
            {
                yield return new ValidationResult("Invalid value for Occupation, length must be greater than 1.", new [] { "Occupation" });
            }

            // NationalInsuranceNumber (string) maxLength
            if (NationalInsuranceNumber != null && NationalInsuranceNumber.Length > 9)
            {
                // Values up to 9 characters pass this check. A 10-character value is rejected here
                // and still goes on to the pattern check below.
                yield return new ValidationResult("Invalid value for NationalInsuranceNumber, length must be less than 9.", new [] { "NationalInsuranceNumber" });
            }

            // NationalInsuranceNumber (string) minLength
            if (NationalInsuranceNumber != null && NationalInsuranceNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for NationalInsuranceNumber, length must be greater than 0.", new [] { "NationalInsuranceNumber" });
            }

            // NationalInsuranceNumber (string) pattern
            if (NationalInsuranceNumber != null)
            {
                // The pattern spans exactly 9 characters: two restricted letters, six digits, then
                // A to D or a space. For example, "AB123456C" matches. Match succeeds if the
                // pattern is found anywhere in the value.
                Regex regexNationalInsuranceNumber = new Regex(@"[A-CEGHJ-PR-TW-Z]{1}[A-CEGHJ-NPR-TW-Z]{1}[0-9]{6}[A-D ]{1}", RegexOptions.CultureInvariant);
                if (false == regexNationalInsuranceNumber.Match(NationalInsuranceNumber).Success)
                {
                    // Appending the Regex object inserts its pattern text into the message.
                    yield return new ValidationResult("Invalid value for NationalInsuranceNumber, must match a pattern of " + regexNationalInsuranceNumber, new [] { "NationalInsuranceNumber" });
                }
            }

            // NinComment (string) maxLength
            if (NinComment != null && NinComment.Length > 500)
            {
                yield return new ValidationResult("Invalid value for NinComment, length must be less than 500.", new [] { "NinComment" });
            }

            // NinComment (string) minLength
            if (NinComment != null && NinComment.Length < 0)
            {
                yield return new ValidationResult("Invalid value for NinComment, length must be greater than 0.", new [] { "NinComment" });
            }

            // AskCuePiReference (string) maxLength
            if (AskCuePiReference != null && AskCuePiReference.Length > 18)
            {
                // The reference must be 1 to 18 characters. An empty string fails the minLength
                // check.
                yield return new ValidationResult("Invalid value for AskCuePiReference, length must be less than 18.", new [] { "AskCuePiReference" });
            }

            // AskCuePiReference (string) minLength
            if (AskCuePiReference != null && AskCuePiReference.Length < 1)
            {
                yield return new ValidationResult("Invalid value for AskCuePiReference, length must be greater than 1.", new [] { "AskCuePiReference" });
            }

            // Null national insurance numbers and comments skip every check and produce no result.
            yield break;
        }
    }
}

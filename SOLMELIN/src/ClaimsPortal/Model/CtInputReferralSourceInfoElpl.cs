/*
 * Carries the same optional referral details as CtInputReferralSourceInfo, but types the referral
 * source as C32ReferralSourceElpl?. It keeps the same contract name and JSON keys, so both models
 * serialize under identical keys. The constructor stores each argument unchanged, and ToString and
 * ToJson render the stored values. Validate applies length and pattern checks only when a caller
 * enumerates it. Every member starts as null unless it is passed in.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text.RegularExpressions;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Only DataMember properties are serialized, each under its Name. That is why the property
    /// ReferralSourceElpl is written and read under the key referralSource rather than under its
    /// own name.
    /// </summary>
    [DataContractAttribute(Name = "ctInputReferralSourceInfo")]
    public class CtInputReferralSourceInfoElpl : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets ReferralSource
        /// </summary>
        [DataMember(Name = "referralSource", EmitDefaultValue = false)]
        public C32ReferralSourceElpl? ReferralSourceElpl { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputReferralSourceInfoElpl" /> class.
        /// </summary>
        /// <param name="referralSourceElpl">referralSource.</param>
        /// <param name="cmcName">cmcName.</param>
        /// <param name="mojCmcAuthorisationNumber">mojCmcAuthorisationNumber.</param>
        /// <param name="referralSourceWebsite">referralSourceWebsite.</param>
        /// <param name="referralSourceSource">referralSourceSource.</param>
        public CtInputReferralSourceInfoElpl(C32ReferralSourceElpl? referralSourceElpl = default(C32ReferralSourceElpl?), string cmcName = default(string), string mojCmcAuthorisationNumber = default(string), string referralSourceWebsite = default(string), string referralSourceSource = default(string))
        {
            // The parameter is named referralSourceElpl even though the serialized key is
            // referralSource. All five arguments default to null and are assigned as given, with
            // no length or pattern check at this point.
            this.ReferralSourceElpl = referralSourceElpl;
            this.CmcName = cmcName;
            this.MojCmcAuthorisationNumber = mojCmcAuthorisationNumber;
            this.ReferralSourceWebsite = referralSourceWebsite;
            this.ReferralSourceSource = referralSourceSource;
        }

        /// <summary>
        /// Gets or Sets CmcName
        /// </summary>
        [DataMember(Name="cmcName", EmitDefaultValue=false)]
        public string CmcName { get; set; }

        /// <summary>
        /// Gets or Sets MojCmcAuthorisationNumber
        /// </summary>
        [DataMember(Name="mojCmcAuthorisationNumber", EmitDefaultValue=false)]
        public string MojCmcAuthorisationNumber { get; set; }

        /// <summary>
        /// Gets or Sets ReferralSourceWebsite
        /// </summary>
        [DataMember(Name="referralSourceWebsite", EmitDefaultValue=false)]
        public string ReferralSourceWebsite { get; set; }

        /// <summary>
        /// Gets or Sets ReferralSourceSource
        /// </summary>
        [DataMember(Name="referralSourceSource", EmitDefaultValue=false)]
        public string ReferralSourceSource { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // The referral source appears under the label ReferralSource rather than its property
            // name. A null member leaves its label with nothing after it.
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtInputReferralSourceInfo {\n");
            sb.Append("  ReferralSource: ").Append(ReferralSourceElpl).Append("\n");
            sb.Append("  CmcName: ").Append(CmcName).Append("\n");
            sb.Append("  MojCmcAuthorisationNumber: ").Append(MojCmcAuthorisationNumber).Append("\n");
            sb.Append("  ReferralSourceWebsite: ").Append(ReferralSourceWebsite).Append("\n");
            sb.Append("  ReferralSourceSource: ").Append(ReferralSourceSource).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Every member here has EmitDefaultValue=false, so an instance with nothing set
            // serializes as an empty JSON object.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CmcName (string) maxLength
            if(this.CmcName != null && this.CmcName.Length > 100)
            {
                // Checks run lazily, in declaration order, as the caller enumerates. Each failure
                // adds one result carrying the member's name. For example, a 150-character CmcName
                // produces exactly one result here, while a null CmcName skips both CmcName
                // checks.
                yield return new ValidationResult("Invalid value for CmcName, length must be less than 100.", new [] { "CmcName" });
            }

            // CmcName (string) minLength
            if(this.CmcName != null && this.CmcName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for CmcName, length must be greater than 0.", new [] { "CmcName" });
            }

            // MojCmcAuthorisationNumber (string) pattern
            if (this.MojCmcAuthorisationNumber != null)
            {
                // Only a non-null authorisation number reaches the pattern. A fresh
                // culture-invariant Regex is created on each validation, and its Match result
                // alone decides the outcome.
                Regex regexMojCmcAuthorisationNumber = new Regex(@"[0-9]{1,7}", RegexOptions.CultureInvariant);
                if (false == regexMojCmcAuthorisationNumber.Match(this.MojCmcAuthorisationNumber).Success)
                {
                    // The Regex's string form supplies the pattern text appended to this message.
                    yield return new ValidationResult("Invalid value for MojCmcAuthorisationNumber, must match a pattern of " + regexMojCmcAuthorisationNumber, new [] { "MojCmcAuthorisationNumber" });
                }
            }

            // ReferralSourceWebsite (string) maxLength
            if(this.ReferralSourceWebsite != null && this.ReferralSourceWebsite.Length > 100)
            {
                // ReferralSourceWebsite and ReferralSourceSource share the 100-character ceiling:
                // a length of 100 passes, and 101 fails.
                yield return new ValidationResult("Invalid value for ReferralSourceWebsite, length must be less than 100.", new [] { "ReferralSourceWebsite" });
            }

            // ReferralSourceWebsite (string) minLength
            if(this.ReferralSourceWebsite != null && this.ReferralSourceWebsite.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ReferralSourceWebsite, length must be greater than 0.", new [] { "ReferralSourceWebsite" });
            }

            // ReferralSourceSource (string) maxLength
            if(this.ReferralSourceSource != null && this.ReferralSourceSource.Length > 100)
            {
                // A null ReferralSourceSource skips this check, just as it does for the other
                // members.
                yield return new ValidationResult("Invalid value for ReferralSourceSource, length must be less than 100.", new [] { "ReferralSourceSource" });
            }

            // ReferralSourceSource (string) minLength
            if(this.ReferralSourceSource != null && this.ReferralSourceSource.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ReferralSourceSource, length must be greater than 0.", new [] { "ReferralSourceSource" });
            }

            // An instance whose members are all null or within limits yields an empty sequence.
            yield break;
        }
    }
}

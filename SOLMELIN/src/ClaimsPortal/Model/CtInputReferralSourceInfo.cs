/*
 * Holds a claim's optional referral details as a data-contract model. The constructor copies each
 * argument straight into its property without any check, and ToString and ToJson render whatever
 * values are currently stored. Validate inspects those same values later and applies length and
 * pattern limits. Nothing is enforced when a value is constructed or assigned, so the limits take
 * effect only when the IValidatableObject check is actually run. Every member is nullable and
 * starts as null unless it is passed in.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text.RegularExpressions;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Json.NET honours the DataContract opt-in, so only the DataMember properties are serialized,
    /// each under its Name. EmitDefaultValue=false leaves a null member out of the output entirely
    /// rather than writing it as null.
    /// </summary>
    [DataContractAttribute(Name = "ctInputReferralSourceInfo")]
    public class CtInputReferralSourceInfo : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets ReferralSource
        /// </summary>
        [DataMember(Name = "referralSource", EmitDefaultValue = false)]
        public C32ReferralSource? ReferralSource { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputReferralSourceInfo" /> class.
        /// </summary>
        /// <param name="referralSource">referralSource.</param>
        /// <param name="cmcName">cmcName.</param>
        /// <param name="mojCmcAuthorisationNumber">mojCmcAuthorisationNumber.</param>
        /// <param name="referralSourceWebsite">referralSourceWebsite.</param>
        /// <param name="referralSourceSource">referralSourceSource.</param>
        public CtInputReferralSourceInfo(C32ReferralSource? referralSource = default(C32ReferralSource?), string cmcName = default(string), string mojCmcAuthorisationNumber = default(string), string referralSourceWebsite = default(string), string referralSourceSource = default(string))
        {
            // Every parameter defaults to null, so new CtInputReferralSourceInfo() yields an
            // instance with all five members null. Arguments are stored as given, even ones longer
            // than the limits Validate applies.
            this.ReferralSource = referralSource;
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
            // A null member appends nothing, so an unset CmcName prints its label followed
            // directly by the newline. When ReferralSource is set, it prints its enum member name.
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtInputReferralSourceInfo {\n");
            sb.Append("  ReferralSource: ").Append(ReferralSource).Append("\n");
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
            // Serializes with Json.NET under the DataMember names, so null members are absent from
            // the indented output. No validation is run before serializing.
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
                // Validate is an iterator, so no check runs until the caller enumerates the
                // result. Each failing check yields one result naming its member, so several
                // members can be reported together. A null member skips all of its checks. A
                // 101-character CmcName yields this result, while one of exactly 100 characters
                // passes.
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
                // The pattern is built anew on each call that reaches it with a non-null number,
                // and only whether Match succeeds is tested.
                Regex regexMojCmcAuthorisationNumber = new Regex(@"[0-9]{1,7}", RegexOptions.CultureInvariant);
                if (false == regexMojCmcAuthorisationNumber.Match(this.MojCmcAuthorisationNumber).Success)
                {
                    // Concatenating the Regex object appends its pattern text, so the message ends
                    // with the pattern as written above.
                    yield return new ValidationResult("Invalid value for MojCmcAuthorisationNumber, must match a pattern of " + regexMojCmcAuthorisationNumber, new [] { "MojCmcAuthorisationNumber" });
                }
            }

            // ReferralSourceWebsite (string) maxLength
            if(this.ReferralSourceWebsite != null && this.ReferralSourceWebsite.Length > 100)
            {
                // Uses the same ceiling as CmcName: a website value of up to 100 characters
                // passes, and 101 fails.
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
                // The same 100-character ceiling applies to ReferralSourceSource, and a null value
                // skips it.
                yield return new ValidationResult("Invalid value for ReferralSourceSource, length must be less than 100.", new [] { "ReferralSourceSource" });
            }

            // ReferralSourceSource (string) minLength
            if(this.ReferralSourceSource != null && this.ReferralSourceSource.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ReferralSourceSource, length must be greater than 0.", new [] { "ReferralSourceSource" });
            }

            // When no check fails, the enumeration ends empty, meaning nothing was reported.
            yield break;
        }
    }
}

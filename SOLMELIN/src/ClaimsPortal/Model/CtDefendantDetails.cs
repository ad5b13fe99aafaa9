/*
 * Holds one defendant's details for a claim as a serializable data object: nested personal,
 * vehicle, insurer and company parts, plus status, name, policy and free-text fields. The
 * constructor copies each argument onto the matching property without checks, so any value can be
 * stored. ToJson serializes through Json.NET using the DataMember names, and ToString gives a
 * one-line-per-member text dump. Length and age bounds are enforced only when Validate is called
 * through IValidatableObject. It yields one result per broken rule rather than throwing.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Claimant requires Liability to be accepted
    /// </summary>
    [DataContract(Name = "ctDefendantDetails")]
    public class CtDefendantDetails : IValidatableObject
    {

        /// <summary>
        /// Gets or Sets DefendantStatus
        /// </summary>
        [DataMember(Name = "defendantStatus", EmitDefaultValue = false)]
        public C09SubjectStatus? DefendantStatus { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtDefendantDetails" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails.</param>
        /// <param name="vehicle">vehicle.</param>
        /// <param name="insurerInformation">insurerInformation.</param>
        /// <param name="companyDetails">companyDetails.</param>
        /// <param name="defendantStatus">defendantStatus.</param>
        /// <param name="defDriverName">defDriverName.</param>
        /// <param name="policyNumberReference">policyNumberReference.</param>
        /// <param name="referralSource">referralSource.</param>
        /// <param name="searchName">searchName.</param>
        /// <param name="comments">comments.</param>
        /// <param name="defendantAge">defendantAge.</param>
        /// <param name="defendantDescription">defendantDescription.</param>
        /// <param name="defendantDetailsObtained">defendantDetailsObtained.</param>
        public CtDefendantDetails(CtPersonalDetailsGetclaim personalDetails = default(CtPersonalDetailsGetclaim), CtVehicle vehicle = default(CtVehicle), CtInsurerInformation insurerInformation = default(CtInsurerInformation), CtCompanyDetails companyDetails = default(CtCompanyDetails), C09SubjectStatus? defendantStatus = default(C09SubjectStatus?), string defDriverName = default(string), string policyNumberReference = default(string), string referralSource = default(string), string searchName = default(string), string comments = default(string), int defendantAge = default(int), string defendantDescription = default(string), string defendantDetailsObtained = default(string))
        {
            // Every argument is optional. Omitted reference types stay null and DefendantAge stays
            // 0, which Validate reports as below its minimum of 1. The nested objects are stored
            // as the references passed in, so later changes the caller makes to them show through
            // this instance.
            this.PersonalDetails = personalDetails;
            this.Vehicle = vehicle;
            this.InsurerInformation = insurerInformation;
            this.CompanyDetails = companyDetails;
            this.DefendantStatus = defendantStatus;
            this.DefDriverName = defDriverName;
            this.PolicyNumberReference = policyNumberReference;
            this.ReferralSource = referralSource;
            this.SearchName = searchName;
            this.Comments = comments;
            // DefendantAge is a plain int, so there is no way to mark it as absent: 0 is both the
            // default and a value Validate rejects.
            this.DefendantAge = defendantAge;
            this.DefendantDescription = defendantDescription;
            this.DefendantDetailsObtained = defendantDetailsObtained;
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
        /// Gets or Sets InsurerInformation
        /// </summary>
        [DataMember(Name = "insurerInformation", EmitDefaultValue = false)]
        public CtInsurerInformation InsurerInformation { get; set; }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Gets or Sets DefDriverName
        /// </summary>
        [DataMember(Name = "defDriverName", EmitDefaultValue = false)]
        public string DefDriverName { get; set; }

        /// <summary>
        /// Gets or Sets PolicyNumberReference
        /// </summary>
        [DataMember(Name = "policyNumberReference", EmitDefaultValue = false)]
        public string PolicyNumberReference { get; set; }

        /// <summary>
        /// Gets or Sets ReferralSource
        /// </summary>
        [DataMember(Name = "referralSource", EmitDefaultValue = false)]
        public string ReferralSource { get; set; }

        /// <summary>
        /// Gets or Sets SearchName
        /// </summary>
        [DataMember(Name = "searchName", EmitDefaultValue = false)]
        public string SearchName { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Gets or Sets DefendantAge
        /// </summary>
        [DataMember(Name = "defendantAge", EmitDefaultValue = false)]
        public int DefendantAge { get; set; }

        /// <summary>
        /// Gets or Sets DefendantDescription
        /// </summary>
        [DataMember(Name = "defendantDescription", EmitDefaultValue = false)]
        public string DefendantDescription { get; set; }

        /// <summary>
        /// Gets or Sets DefendantDetailsObtained
        /// </summary>
        [DataMember(Name = "defendantDetailsObtained", EmitDefaultValue = false)]
        public string DefendantDetailsObtained { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each member goes on its own two-space-indented line. StringBuilder.Append(object)
            // writes nothing for null, so an unset member shows only its label, e.g. "  Vehicle: "
            // followed by the newline.
            var sb = new StringBuilder();
            sb.Append("class CtDefendantDetails {\n");
            // Nested objects are written via their own ToString, so this output is only as
            // detailed as theirs.
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  Vehicle: ").Append(Vehicle).Append("\n");
            sb.Append("  InsurerInformation: ").Append(InsurerInformation).Append("\n");
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            // A null status prints as an empty value; a set one prints the enum's ToString text.
            sb.Append("  DefendantStatus: ").Append(DefendantStatus).Append("\n");
            sb.Append("  DefDriverName: ").Append(DefDriverName).Append("\n");
            sb.Append("  PolicyNumberReference: ").Append(PolicyNumberReference).Append("\n");
            sb.Append("  ReferralSource: ").Append(ReferralSource).Append("\n");
            sb.Append("  SearchName: ").Append(SearchName).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            // The age is always printed, showing 0 when it was never set.
            sb.Append("  DefendantAge: ").Append(DefendantAge).Append("\n");
            sb.Append("  DefendantDescription: ").Append(DefendantDescription).Append("\n");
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
            // Json.NET honours the DataContract and DataMember attributes, so properties take the
            // camel-case names given there. Because EmitDefaultValue is false, null members and a
            // DefendantAge of 0 are left out of the JSON entirely. Indented formatting only adds
            // line breaks and spacing.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // DefDriverName (string) maxLength
            if (this.DefDriverName != null && this.DefDriverName.Length > 100)
            {
                // The method is a lazy iterator, so nothing is checked until the caller enumerates
                // it. Each check is independent, so one instance can yield several results. Each
                // result names its property, so a caller can tie the message to that member. A
                // null string skips both length checks for that member. Here, a 100-character name
                // passes and a 101-character name yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefDriverName, length must be less than 100.", new [] { "DefDriverName" });
            }

            // DefDriverName (string) minLength
            if (this.DefDriverName != null && this.DefDriverName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefDriverName, length must be greater than 0.", new [] { "DefDriverName" });
            }

            // PolicyNumberReference (string) maxLength
            if (this.PolicyNumberReference != null && this.PolicyNumberReference.Length > 50)
            {
                // A 50-character policy reference passes; 51 characters yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumberReference, length must be less than 50.", new [] { "PolicyNumberReference" });
            }

            // PolicyNumberReference (string) minLength
            if (this.PolicyNumberReference != null && this.PolicyNumberReference.Length < 1)
            {
                // Null is skipped by the guard, so only the empty string reaches this result; "A"
                // passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumberReference, length must be greater than 1.", new [] { "PolicyNumberReference" });
            }

            // SearchName (string) maxLength
            if (this.SearchName != null && this.SearchName.Length > 100)
            {
                // Same 100-character ceiling as DefDriverName: 100 passes, 101 yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for SearchName, length must be less than 100.", new [] { "SearchName" });
            }

            // SearchName (string) minLength
            if (this.SearchName != null && this.SearchName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for SearchName, length must be greater than 0.", new [] { "SearchName" });
            }

            // Comments (string) maxLength
            if (this.Comments != null && this.Comments.Length > 500)
            {
                // Comments may hold up to 500 characters; 501 yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if (this.Comments != null && this.Comments.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // DefendantAge (int) maximum
            if (this.DefendantAge > (int)150)
            {
                // The upper bound is inclusive: 150 passes, 151 yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantAge, must be a value less than or equal to 150.", new [] { "DefendantAge" });
            }

            // DefendantAge (int) minimum
            if (this.DefendantAge < (int)1)
            {
                // This also fires for any instance built without an age, because the int default
                // is 0. Negative ages land here too.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantAge, must be a value greater than or equal to 1.", new [] { "DefendantAge" });
            }

            // DefendantDescription (string) maxLength
            if (this.DefendantDescription != null && this.DefendantDescription.Length > 500)
            {
                // Up to 500 characters pass; 501 yields this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantDescription, length must be less than 500.", new [] { "DefendantDescription" });
            }

            // DefendantDescription (string) minLength
            if (this.DefendantDescription != null && this.DefendantDescription.Length < 1)
            {
                // As with PolicyNumberReference, an empty string yields this result while null is
                // accepted.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantDescription, length must be greater than 1.", new [] { "DefendantDescription" });
            }

            // DefendantDetailsObtained (string) maxLength
            if (this.DefendantDetailsObtained != null && this.DefendantDetailsObtained.Length > 500)
            {
                // Same bounds as DefendantDescription: 1 to 500 characters, or null.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantDetailsObtained, length must be less than 500.", new [] { "DefendantDetailsObtained" });
            }

            // DefendantDetailsObtained (string) minLength
            if (this.DefendantDetailsObtained != null && this.DefendantDetailsObtained.Length < 1)
            {
                // A one-character value passes; only "" reaches this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for DefendantDetailsObtained, length must be greater than 1.", new [] { "DefendantDetailsObtained" });
            }

            // Ends the sequence. An instance whose strings are all null and whose age is between 1
            // and 150 yields no results at all, so Validator-based callers treat it as valid.
            yield break;
        }
    }
}

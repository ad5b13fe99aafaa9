/*
 * Holds the identifiers, names and reference numbers attached to a claim application:
 * representative, insurer and branch details, the allocated user, an end date, a two-valued claim
 * value and external references. It is a DataContract model, and Json.NET reads and writes it
 * under the camelCase names given in each DataMember. The constructor only stores its arguments.
 * Nothing is checked until the explicit IValidatableObject.Validate is enumerated, which bounds
 * the lengths of the names and references and matches CruReferenceNumber against a pattern.
 * ToString gives a readable dump and ToJson gives indented JSON of the same state.
 */
using System;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctApplicationIds
    /// </summary>
    [DataContract(Name = "ctApplicationIds")]
    public class CtApplicationIds : IValidatableObject
    {
        /// <summary>
        /// Defines ClaimValue
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimValueEnum
        {
            /// <summary>
            /// Enum _1 for value: 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,

            /// <summary>
            /// Enum _2 for value: 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2
        }

        /// <summary>
        /// Gets or Sets ClaimValue
        /// </summary>
        [DataMember(Name = "claimValue", EmitDefaultValue = false)]
        public ClaimValueEnum? ClaimValue { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtApplicationIds" /> class.
        /// </summary>
        public CtApplicationIds(string claimId = default, string representativeId = default, string representativeName = default, string representativeBranchId = default, string representativeBranchName = default, string representativeOrgPath = default, string insurerId = default, string insurerName = default, string insurerBranchId = default, string insurerBranchName = default, string insurerAcceptingBranchId = default, string insurerAcceptingBranchName = default, DateTime endDate = default, string mainApplicant = default, string allocatedUserId = default, string allocatedUserName = default, string allocatedSurname = default, string insurerClaimReferenceNumber = default, ClaimValueEnum? claimValue = default, string askCuePiReference = default, string medCoCaseId = default, string cruReferenceNumber = default)
        {
            // Every argument is optional, so an object built with no arguments has null strings, a
            // null ClaimValue and an EndDate of DateTime.MinValue. The values are assigned without
            // any checking, so an over-long name or a malformed CRU reference is accepted here and
            // only reported when Validate is enumerated.
            this.ClaimId = claimId;
            this.RepresentativeId = representativeId;
            this.RepresentativeName = representativeName;
            this.RepresentativeBranchId = representativeBranchId;
            this.RepresentativeBranchName = representativeBranchName;
            // RepresentativeOrgPath has no length or pattern check in Validate, so any string
            // stored here stays valid.
            this.RepresentativeOrgPath = representativeOrgPath;
            this.InsurerId = insurerId;
            this.InsurerName = insurerName;
            this.InsurerBranchId = insurerBranchId;
            this.InsurerBranchName = insurerBranchName;
            this.InsurerAcceptingBranchId = insurerAcceptingBranchId;
            this.InsurerAcceptingBranchName = insurerAcceptingBranchName;
            // endDate defaults to DateTime.MinValue. Because EndDate carries EmitDefaultValue =
            // false, that default is left out when ToJson writes the object, so an unset date
            // produces no "endDate" member instead of a year-one timestamp.
            this.EndDate = endDate;
            this.MainApplicant = mainApplicant;
            this.AllocatedUserId = allocatedUserId;
            this.AllocatedUserName = allocatedUserName;
            this.AllocatedSurname = allocatedSurname;
            this.InsurerClaimReferenceNumber = insurerClaimReferenceNumber;
            // A null ClaimValue is omitted from JSON. _1 and _2 are written as the strings "1" and
            // "2", because the enum carries StringEnumConverter and each member has an EnumMember
            // value.
            this.ClaimValue = claimValue;
            // AskCuePiReference, MedCoCaseId and CruReferenceNumber are the only properties here
            // with a lower length bound or a pattern in Validate.
            this.AskCuePiReference = askCuePiReference;
            this.MedCoCaseId = medCoCaseId;
            this.CruReferenceNumber = cruReferenceNumber;
        }

        /// <summary>
        /// Gets or Sets ClaimId
        /// </summary>
        [DataMember(Name = "claimId", EmitDefaultValue = false)]
        public string ClaimId { get; set; }

        /// <summary>
        /// Gets or Sets RepresentativeId
        /// </summary>
        [DataMember(Name = "representativeId", EmitDefaultValue = false)]
        public string RepresentativeId { get; set; }

        /// <summary>
        /// Gets or Sets RepresentativeName
        /// </summary>
        [DataMember(Name = "representativeName", EmitDefaultValue = false)]
        public string RepresentativeName { get; set; }

        /// <summary>
        /// Gets or Sets RepresentativeBranchId
        /// </summary>
        [DataMember(Name = "representativeBranchId", EmitDefaultValue = false)]
        public string RepresentativeBranchId { get; set; }

        /// <summary>
        /// Gets or Sets RepresentativeBranchName
        /// </summary>
        [DataMember(Name = "representativeBranchName", EmitDefaultValue = false)]
        public string RepresentativeBranchName { get; set; }

        /// <summary>
        /// Gets or Sets RepresentativeOrgPath
        /// </summary>
        [DataMember(Name = "representativeOrgPath", EmitDefaultValue = false)]
        public string RepresentativeOrgPath { get; set; }

        /// <summary>
        /// Gets or Sets InsurerId
        /// </summary>
        [DataMember(Name = "insurerId", EmitDefaultValue = false)]
        public string InsurerId { get; set; }

        /// <summary>
        /// Gets or Sets InsurerName
        /// </summary>
        [DataMember(Name = "insurerName", EmitDefaultValue = false)]
        public string InsurerName { get; set; }

        /// <summary>
        /// Gets or Sets InsurerBranchId
        /// </summary>
        [DataMember(Name = "insurerBranchId", EmitDefaultValue = false)]
        public string InsurerBranchId { get; set; }

        /// <summary>
        /// Gets or Sets InsurerBranchName
        /// </summary>
        [DataMember(Name = "insurerBranchName", EmitDefaultValue = false)]
        public string InsurerBranchName { get; set; }

        /// <summary>
        /// Gets or Sets InsurerAcceptingBranchId
        /// </summary>
        [DataMember(Name = "insurerAcceptingBranchId", EmitDefaultValue = false)]
        public string InsurerAcceptingBranchId { get; set; }

        /// <summary>
        /// Gets or Sets InsurerAcceptingBranchName
        /// </summary>
        [DataMember(Name = "insurerAcceptingBranchName", EmitDefaultValue = false)]
        public string InsurerAcceptingBranchName { get; set; }

        /// <summary>
        /// Gets or Sets EndDate
        /// </summary>
        [DataMember(Name = "endDate", EmitDefaultValue = false)]
        public DateTime EndDate { get; set; }

        /// <summary>
        /// Gets or Sets MainApplicant
        /// </summary>
        [DataMember(Name = "mainApplicant", EmitDefaultValue = false)]
        public string MainApplicant { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedUserId
        /// </summary>
        [DataMember(Name = "allocatedUserId", EmitDefaultValue = false)]
        public string AllocatedUserId { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedUserName
        /// </summary>
        [DataMember(Name = "allocatedUserName", EmitDefaultValue = false)]
        public string AllocatedUserName { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedSurname
        /// </summary>
        [DataMember(Name = "allocatedSurname", EmitDefaultValue = false)]
        public string AllocatedSurname { get; set; }

        /// <summary>
        /// Gets or Sets InsurerClaimReferenceNumber
        /// </summary>
        [DataMember(Name = "insurerClaimReferenceNumber", EmitDefaultValue = false)]
        public string InsurerClaimReferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets AskCuePiReference
        /// </summary>
        [DataMember(Name = "askCuePiReference", EmitDefaultValue = false)]
        public string AskCuePiReference { get; set; }

        /// <summary>
        /// Gets or Sets MedCoCaseId
        /// </summary>
        [DataMember(Name = "medCoCaseId", EmitDefaultValue = false)]
        public string MedCoCaseId { get; set; }

        /// <summary>
        /// Gets or Sets CruReferenceNumber
        /// </summary>
        [DataMember(Name = "cruReferenceNumber", EmitDefaultValue = false)]
        public string CruReferenceNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Builds one "Name: value" line per property, in declaration order, between a header
            // line and a closing brace. The text is meant for reading and is not JSON.
            var sb = new StringBuilder();
            sb.Append("class CtApplicationIds {\n");
            // StringBuilder.Append(object) writes nothing for null, so an unset property prints as
            // "  ClaimId: " with an empty value rather than the word null.
            sb.Append("  ClaimId: ").Append(ClaimId).Append("\n");
            sb.Append("  RepresentativeId: ").Append(RepresentativeId).Append("\n");
            sb.Append("  RepresentativeName: ").Append(RepresentativeName).Append("\n");
            sb.Append("  RepresentativeBranchId: ").Append(RepresentativeBranchId).Append("\n");
            sb.Append("  RepresentativeBranchName: ").Append(RepresentativeBranchName).Append("\n");
            sb.Append("  RepresentativeOrgPath: ").Append(RepresentativeOrgPath).Append("\n");
            sb.Append("  InsurerId: ").Append(InsurerId).Append("\n");
            sb.Append("  InsurerName: ").Append(InsurerName).Append("\n");
            sb.Append("  InsurerBranchId: ").Append(InsurerBranchId).Append("\n");
            sb.Append("  InsurerBranchName: ").Append(InsurerBranchName).Append("\n");
            sb.Append("  InsurerAcceptingBranchId: ").Append(InsurerAcceptingBranchId).Append("\n");
            sb.Append("  InsurerAcceptingBranchName: ").Append(InsurerAcceptingBranchName).Append("\n");
            // EndDate is appended through DateTime.ToString, so its text follows the current
            // culture, and an unset date prints as the minimum DateTime value.
            sb.Append("  EndDate: ").Append(EndDate).Append("\n");
            sb.Append("  MainApplicant: ").Append(MainApplicant).Append("\n");
            sb.Append("  AllocatedUserId: ").Append(AllocatedUserId).Append("\n");
            sb.Append("  AllocatedUserName: ").Append(AllocatedUserName).Append("\n");
            sb.Append("  AllocatedSurname: ").Append(AllocatedSurname).Append("\n");
            sb.Append("  InsurerClaimReferenceNumber: ").Append(InsurerClaimReferenceNumber).Append("\n");
            // A nullable enum appends its member name, so ClaimValueEnum._2 prints as "_2" here
            // while ToJson writes "2". A null ClaimValue prints as an empty value.
            sb.Append("  ClaimValue: ").Append(ClaimValue).Append("\n");
            sb.Append("  AskCuePiReference: ").Append(AskCuePiReference).Append("\n");
            sb.Append("  MedCoCaseId: ").Append(MedCoCaseId).Append("\n");
            sb.Append("  CruReferenceNumber: ").Append(CruReferenceNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Json.NET honours the DataContract attributes, so keys come out as the camelCase
            // DataMember names. Because every member here uses EmitDefaultValue = false, null
            // strings, a null ClaimValue and a default EndDate are skipped entirely.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // RepresentativeName (string) maxLength
            if(this.RepresentativeName != null && this.RepresentativeName.Length > 100)
            {
                // The method is an iterator, so its checks run only as the caller enumerates the
                // result. Each check is independent, so one instance can yield several results,
                // and a null string skips both of its checks. For RepresentativeName, 100
                // characters pass and 101 yield this result, with the property name in
                // MemberNames.
                yield return new ValidationResult("Invalid value for RepresentativeName, length must be less than 100.", new [] { "RepresentativeName" });
            }

            // RepresentativeName (string) minLength
            if(this.RepresentativeName != null && this.RepresentativeName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for RepresentativeName, length must be greater than 0.", new [] { "RepresentativeName" });
            }

            // RepresentativeBranchName (string) maxLength
            if(this.RepresentativeBranchName != null && this.RepresentativeBranchName.Length > 100)
            {
                // Same bound as RepresentativeName: a 100-character branch name passes and a
                // 101-character one yields this result.
                yield return new ValidationResult("Invalid value for RepresentativeBranchName, length must be less than 100.", new [] { "RepresentativeBranchName" });
            }

            // RepresentativeBranchName (string) minLength
            if(this.RepresentativeBranchName != null && this.RepresentativeBranchName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for RepresentativeBranchName, length must be greater than 0.", new [] { "RepresentativeBranchName" });
            }

            // InsurerName (string) maxLength
            if(this.InsurerName != null && this.InsurerName.Length > 100)
            {
                // InsurerName uses the same 100-character ceiling: length 100 passes, length 101
                // fails.
                yield return new ValidationResult("Invalid value for InsurerName, length must be less than 100.", new [] { "InsurerName" });
            }

            // InsurerName (string) minLength
            if(this.InsurerName != null && this.InsurerName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for InsurerName, length must be greater than 0.", new [] { "InsurerName" });
            }

            // InsurerBranchName (string) maxLength
            if(this.InsurerBranchName != null && this.InsurerBranchName.Length > 100)
            {
                // InsurerBranchName allows up to 100 characters inclusive. An empty string passes,
                // because only the upper bound can trigger.
                yield return new ValidationResult("Invalid value for InsurerBranchName, length must be less than 100.", new [] { "InsurerBranchName" });
            }

            // InsurerBranchName (string) minLength
            if(this.InsurerBranchName != null && this.InsurerBranchName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for InsurerBranchName, length must be greater than 0.", new [] { "InsurerBranchName" });
            }

            // InsurerAcceptingBranchName (string) maxLength
            if(this.InsurerAcceptingBranchName != null && this.InsurerAcceptingBranchName.Length > 100)
            {
                // InsurerAcceptingBranchName follows the same 100-character rule as the other
                // branch names.
                yield return new ValidationResult("Invalid value for InsurerAcceptingBranchName, length must be less than 100.", new [] { "InsurerAcceptingBranchName" });
            }

            // InsurerAcceptingBranchName (string) minLength
            if(this.InsurerAcceptingBranchName != null && this.InsurerAcceptingBranchName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for InsurerAcceptingBranchName, length must be greater than 0.", new [] { "InsurerAcceptingBranchName" });
            }

            // AllocatedUserName (string) maxLength
            if(this.AllocatedUserName != null && this.AllocatedUserName.Length > 100)
            {
                // AllocatedUserName allows up to 100 characters, while AllocatedUserId next to it
                // gets no check at all.
                yield return new ValidationResult("Invalid value for AllocatedUserName, length must be less than 100.", new [] { "AllocatedUserName" });
            }

            // AllocatedUserName (string) minLength
            if(this.AllocatedUserName != null && this.AllocatedUserName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for AllocatedUserName, length must be greater than 0.", new [] { "AllocatedUserName" });
            }

            // AllocatedSurname (string) maxLength
            if(this.AllocatedSurname != null && this.AllocatedSurname.Length > 50)
            {
                // AllocatedSurname has a tighter ceiling of 50 characters: 50 passes and 51 yields
                // this result.
                yield return new ValidationResult("Invalid value for AllocatedSurname, length must be less than 50.", new [] { "AllocatedSurname" });
            }

            // AllocatedSurname (string) minLength
            if(this.AllocatedSurname != null && this.AllocatedSurname.Length < 0)
            {
                yield return new ValidationResult("Invalid value for AllocatedSurname, length must be greater than 0.", new [] { "AllocatedSurname" });
            }

            // AskCuePiReference (string) maxLength
            if(this.AskCuePiReference != null && this.AskCuePiReference.Length > 18)
            {
                // AskCuePiReference must be 1 to 18 characters inclusive: an 18-character value
                // passes and a 19-character one yields this result.
                yield return new ValidationResult("Invalid value for AskCuePiReference, length must be less than 18.", new [] { "AskCuePiReference" });
            }

            // AskCuePiReference (string) minLength
            if(this.AskCuePiReference != null && this.AskCuePiReference.Length < 1)
            {
                // An empty string has length 0 and fails here, unlike the name fields above, where
                // an empty value passes. Null still skips both checks.
                yield return new ValidationResult("Invalid value for AskCuePiReference, length must be greater than 1.", new [] { "AskCuePiReference" });
            }

            // MedCoCaseId (string) maxLength
            if(this.MedCoCaseId != null && this.MedCoCaseId.Length > 11)
            {
                // MedCoCaseId must be 3 to 11 characters inclusive: "ABC" and an 11-character id
                // pass, while a 12-character id yields this result.
                yield return new ValidationResult("Invalid value for MedCoCaseId, length must be less than 11.", new [] { "MedCoCaseId" });
            }

            // MedCoCaseId (string) minLength
            if(this.MedCoCaseId != null && this.MedCoCaseId.Length < 3)
            {
                // A 2-character id such as "AB" fails here. A length can't be both above 11 and
                // below 3, so MedCoCaseId produces at most one result.
                yield return new ValidationResult("Invalid value for MedCoCaseId, length must be greater than 3.", new [] { "MedCoCaseId" });
            }

            // CruReferenceNumber (string) pattern
            if (this.CruReferenceNumber != null)
            {
                // The pattern is not anchored, so Match succeeds when three ASCII letters followed
                // by three digits appear anywhere in the value. "ABC123" and "xABC1234" both pass,
                // while "AB1234" and "123ABC" fail. A null reference skips the check.
                Regex regexCruReferenceNumber = new Regex(@"([a-zA-Z]{3})([0-9]{3})", RegexOptions.CultureInvariant);
                if (false == regexCruReferenceNumber.Match(this.CruReferenceNumber).Success)
                {
                    // Concatenating the Regex calls its ToString, which returns the pattern text,
                    // so the message ends with the pattern itself.
                    yield return new ValidationResult("Invalid value for CruReferenceNumber, must match a pattern of " + regexCruReferenceNumber, new [] { "CruReferenceNumber" });
                }
            }

            // ClaimId, the id fields, RepresentativeOrgPath, MainApplicant,
            // InsurerClaimReferenceNumber, EndDate and ClaimValue get no check, so any value of
            // them passes.
            yield break;
        }
    }
}

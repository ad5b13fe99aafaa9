/*
 * Holds the contact and identifying details of a claimant representative company as a
 * data-contract object, nested under the stage 2 settlement pack. Callers fill it through the
 * constructor, whose parameters all default to null, or by setting properties; no rule is checked
 * at that point. Validation happens only when the IValidatableObject.Validate iterator is
 * enumerated: it walks the string properties in a fixed order, yields one ValidationResult per
 * broken rule and skips any property that is null. ToString and ToJson render the same state as
 * debug text and as indented Newtonsoft JSON, using the DataMember names as keys.
 */
using System;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The contract name is the dotted path of this object inside the settlement pack, matching how
    /// it sits under claimantRepresentative.companyDetails; each member is marked with
    /// EmitDefaultValue false so a null value is left out of the serialized form.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.claimantRepresentative.companyDetails")]
    public class Stage2SettlementPackClaimantRepresentativeCompanyDetails:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackClaimantRepresentativeCompanyDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="companyName">companyName.</param>
        /// <param name="contactName">contactName.</param>
        /// <param name="contactSurname">contactSurname.</param>
        /// <param name="emailAddress">emailAddress.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        /// <param name="telephoneNumber">telephoneNumber.</param>
        /// <param name="policyNumber">policyNumber.</param>
        /// <param name="providerAddress">providerAddress.</param>
        /// <param name="contactMiddleName">contactMiddleName.</param>
        public Stage2SettlementPackClaimantRepresentativeCompanyDetails(Stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress address = default(Stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress), string companyName = default(string), string contactName = default(string), string contactSurname = default(string), string emailAddress = default(string), string referenceNumber = default(string), string telephoneNumber = default(string), string policyNumber = default(string), string providerAddress = default(string), string contactMiddleName = default(string))
        {
            // Values are stored exactly as passed, with no trimming, length check or null
            // replacement, so an over-long value is only reported later when Validate is
            // enumerated.
            this.Address = address;
            this.CompanyName = companyName;
            this.ContactName = contactName;
            this.ContactSurname = contactSurname;
            this.EmailAddress = emailAddress;
            this.ReferenceNumber = referenceNumber;
            this.TelephoneNumber = telephoneNumber;
            this.PolicyNumber = policyNumber;
            // ProviderAddress is a plain string kept apart from the structured Address object
            // assigned above, and Validate only limits its length.
            this.ProviderAddress = providerAddress;
            this.ContactMiddleName = contactMiddleName;
        }
        
        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public Stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets CompanyName
        /// </summary>
        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Gets or Sets ContactSurname
        /// </summary>
        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        /// <summary>
        /// Gets or Sets EmailAddress
        /// </summary>
        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Gets or Sets PolicyNumber
        /// </summary>
        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        /// <summary>
        /// Gets or Sets ProviderAddress
        /// </summary>
        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }

        /// <summary>
        /// Gets or Sets ContactMiddleName
        /// </summary>
        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each property goes on its own line with a two-space indent; StringBuilder.Append
            // with a null value adds nothing, so an unset field shows as its label followed by an
            // empty value.
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackClaimantRepresentativeCompanyDetails {\n");
            // Address is appended as an object, so its own ToString output is embedded here,
            // newlines included.
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("  ContactName: ").Append(ContactName).Append("\n");
            sb.Append("  ContactSurname: ").Append(ContactSurname).Append("\n");
            sb.Append("  EmailAddress: ").Append(EmailAddress).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("  PolicyNumber: ").Append(PolicyNumber).Append("\n");
            sb.Append("  ProviderAddress: ").Append(ProviderAddress).Append("\n");
            sb.Append("  ContactMiddleName: ").Append(ContactMiddleName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serializes the whole object graph, including the nested Address, with indented
            // formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CompanyName (string) maxLength
            if(CompanyName != null && CompanyName.Length > 100)
            {
                // The test is strictly greater than 100, so a company name of exactly 100
                // characters passes and one of 101 yields this result; the member name in the
                // array lets callers tie the error to the field.
                yield return new ValidationResult("Invalid value for CompanyName, length must be less than 100.", new [] { "CompanyName" });
            }

            // CompanyName (string) minLength
            if(CompanyName != null && CompanyName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for CompanyName, length must be greater than 0.", new [] { "CompanyName" });
            }

            // ContactName (string) maxLength
            if(ContactName != null && ContactName.Length > 25)
            {
                // ContactName allows up to 25 characters: a 25-character name passes, a
                // 26-character one produces this result.
                yield return new ValidationResult("Invalid value for ContactName, length must be less than 25.", new [] { "ContactName" });
            }

            // ContactName (string) minLength
            if(ContactName != null && ContactName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be greater than 0.", new [] { "ContactName" });
            }

            // ContactSurname (string) maxLength
            if(ContactSurname != null && ContactSurname.Length > 25)
            {
                // ContactSurname uses the same 25-character limit as ContactName, and each failure
                // is reported separately, so both names being too long yields two results.
                yield return new ValidationResult("Invalid value for ContactSurname, length must be less than 25.", new [] { "ContactSurname" });
            }

            // ContactSurname (string) minLength
            if(ContactSurname != null && ContactSurname.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactSurname, length must be greater than 0.", new [] { "ContactSurname" });
            }

            // EmailAddress (string) maxLength
            if(EmailAddress != null && EmailAddress.Length > 100)
            {
                // EmailAddress is only checked for length here, with the same 100-character
                // ceiling as CompanyName.
                yield return new ValidationResult("Invalid value for EmailAddress, length must be less than 100.", new [] { "EmailAddress" });
            }

            // EmailAddress (string) minLength
            if(EmailAddress != null && EmailAddress.Length < 0)
            {
                yield return new ValidationResult("Invalid value for EmailAddress, length must be greater than 0.", new [] { "EmailAddress" });
            }

            // ReferenceNumber (string) maxLength
            if(ReferenceNumber != null && ReferenceNumber.Length > 50)
            {
                // ReferenceNumber is the only field with both a length rule and a pattern rule; a
                // 51-character reference fails here and is still tested against the pattern below,
                // so one value can yield two results.
                yield return new ValidationResult("Invalid value for ReferenceNumber, length must be less than 50.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if(ReferenceNumber != null && ReferenceNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ReferenceNumber, length must be greater than 0.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) pattern
            Regex regexReferenceNumber = new Regex(@"[^|?#$,?~\^`\[\]\{\}_??][A-Za-z0-9 \/.-]{0,48}[A-Za-z0-9]{0,1}", RegexOptions.CultureInvariant);
            // The pattern has no ^ or $ anchors and Match searches the whole value, so a reference
            // passes as soon as any part of it fits; an empty string fails because the first
            // character class must consume one character. A new Regex is built on every Validate
            // call.
            if(ReferenceNumber != null && !regexReferenceNumber.Match(ReferenceNumber).Success)
            {
                // Concatenating the Regex calls its ToString, which returns the pattern text, so
                // the message shows the exact expression tested.
                yield return new ValidationResult("Invalid value for ReferenceNumber, must match a pattern of " + regexReferenceNumber, new [] { "ReferenceNumber" });
            }

            // TelephoneNumber (string) maxLength
            if(TelephoneNumber != null && TelephoneNumber.Length > 100)
            {
                // TelephoneNumber has only a length limit of 100 characters; its content is not
                // checked against any pattern.
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if(TelephoneNumber != null && TelephoneNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be greater than 0.", new [] { "TelephoneNumber" });
            }

            // PolicyNumber (string) maxLength
            if(PolicyNumber != null && PolicyNumber.Length > 16)
            {
                // PolicyNumber has the tightest limit of these fields: 16 characters pass, while a
                // 17-character policy number produces this result.
                yield return new ValidationResult("Invalid value for PolicyNumber, length must be less than 16.", new [] { "PolicyNumber" });
            }

            // PolicyNumber (string) minLength
            if(PolicyNumber != null && PolicyNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for PolicyNumber, length must be greater than 0.", new [] { "PolicyNumber" });
            }

            // ProviderAddress (string) maxLength
            if(ProviderAddress != null && ProviderAddress.Length > 100)
            {
                // ProviderAddress shares the 100-character limit with CompanyName, EmailAddress
                // and TelephoneNumber.
                yield return new ValidationResult("Invalid value for ProviderAddress, length must be less than 100.", new [] { "ProviderAddress" });
            }

            // ProviderAddress (string) minLength
            if(ProviderAddress != null && ProviderAddress.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ProviderAddress, length must be greater than 0.", new [] { "ProviderAddress" });
            }

            // ContactMiddleName (string) maxLength
            if(ContactMiddleName != null && ContactMiddleName.Length > 25)
            {
                // ContactMiddleName follows the same 25-character limit as the other name fields,
                // and a null middle name skips the check entirely.
                yield return new ValidationResult("Invalid value for ContactMiddleName, length must be less than 25.", new [] { "ContactMiddleName" });
            }

            // ContactMiddleName (string) minLength
            if(ContactMiddleName != null && ContactMiddleName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactMiddleName, length must be greater than 0.", new [] { "ContactMiddleName" });
            }

            // Ends the iterator; results are produced lazily as the caller enumerates, so a caller
            // that stops after the first result never runs the later checks, and an empty sequence
            // means every non-null property met its rules.
            yield break;
        }
    }
}

/*
 * Holds the company contact details of a claimant's representative within a court proceedings
 * pack: a nested address object plus nine free-text fields for names, email, phone, reference,
 * policy number and provider address. Callers fill it through the all-optional constructor or the
 * public setters. They can then render it as a debug block with ToString, or as indented JSON with
 * ToJson, whose key names and omission of null members come from the DataMember attributes. Length
 * and pattern rules are checked only when the IValidatableObject implementation is enumerated, for
 * example by the DataAnnotations Validator; nothing stops out-of-range values from being set.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// courtProceedingsPack.claimantRepresentative.companyDetails
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.claimantRepresentative.companyDetails")]
    public class CourtProceedingsPackClaimantRepresentativeCompanyDetails : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name="address", EmitDefaultValue=false)]
        public CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress Address { get; set; }
        /// <summary>
        /// Gets or Sets CompanyName
        /// </summary>
        [DataMember(Name="companyName", EmitDefaultValue=false)]
        public string CompanyName { get; set; }
        /// <summary>
        /// Gets or Sets ContactMiddleName
        /// </summary>
        [DataMember(Name="contactMiddleName", EmitDefaultValue=false)]
        public string ContactMiddleName { get; set; }
        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name="contactName", EmitDefaultValue=false)]
        public string ContactName { get; set; }
        /// <summary>
        /// Gets or Sets ContactSurname
        /// </summary>
        [DataMember(Name="contactSurname", EmitDefaultValue=false)]
        public string ContactSurname { get; set; }
        /// <summary>
        /// Gets or Sets EmailAddress
        /// </summary>
        [DataMember(Name="emailAddress", EmitDefaultValue=false)]
        public string EmailAddress { get; set; }
        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name="referenceNumber", EmitDefaultValue=false)]
        public string ReferenceNumber { get; set; }
        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name="telephoneNumber", EmitDefaultValue=false)]
        public string TelephoneNumber { get; set; }
        /// <summary>
        /// Gets or Sets PolicyNumber
        /// </summary>
        [DataMember(Name="policyNumber", EmitDefaultValue=false)]
        public string PolicyNumber { get; set; }
        /// <summary>
        /// Gets or Sets ProviderAddress
        /// </summary>
        [DataMember(Name="providerAddress", EmitDefaultValue=false)]
        public string ProviderAddress { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackClaimantRepresentativeCompanyDetails" /> class.
        /// </summary>
        /// <param name="Address">Address (default to null).</param>
        /// <param name="CompanyName">CompanyName (default to null).</param>
        /// <param name="ContactMiddleName">ContactMiddleName (default to null).</param>
        /// <param name="ContactName">ContactName (default to null).</param>
        /// <param name="ContactSurname">ContactSurname (default to null).</param>
        /// <param name="EmailAddress">EmailAddress (default to null).</param>
        /// <param name="ReferenceNumber">ReferenceNumber (default to null).</param>
        /// <param name="TelephoneNumber">TelephoneNumber (default to null).</param>
        /// <param name="PolicyNumber">PolicyNumber (default to null).</param>
        /// <param name="ProviderAddress">ProviderAddress (default to null).</param>
        public CourtProceedingsPackClaimantRepresentativeCompanyDetails(CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress address = default(CourtProceedingsPackClaimantRepresentativeCompanyDetailsAddress), string companyName = default(string), string contactMiddleName = default(string), string contactName = default(string), string contactSurname = default(string), string emailAddress = default(string), string referenceNumber = default(string), string telephoneNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
        {
            // Every parameter defaults to null, so a call with no arguments gives an object whose
            // fields are all null. Each null field is then skipped by every Validate check and
            // left out of ToJson output. Values are stored exactly as given; no trimming or length
            // check happens here.
            this.Address = address;
            this.CompanyName = companyName;
            this.ContactMiddleName = contactMiddleName;
            this.ContactName = contactName;
            this.ContactSurname = contactSurname;
            this.EmailAddress = emailAddress;
            this.ReferenceNumber = referenceNumber;
            this.TelephoneNumber = telephoneNumber;
            this.PolicyNumber = policyNumber;
            this.ProviderAddress = providerAddress;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each field goes on its own line after two spaces. A null field appends nothing, so
            // it shows as the label followed by an empty value, for example "  EmailAddress: " and
            // a newline.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackClaimantRepresentativeCompanyDetails {\n");
            // Address is appended through its own ToString, so its multi-line block is embedded
            // here without extra indentation; a null Address leaves the line empty after the
            // label.
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("  ContactMiddleName: ").Append(ContactMiddleName).Append("\n");
            sb.Append("  ContactName: ").Append(ContactName).Append("\n");
            sb.Append("  ContactSurname: ").Append(ContactSurname).Append("\n");
            sb.Append("  EmailAddress: ").Append(EmailAddress).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("  PolicyNumber: ").Append(PolicyNumber).Append("\n");
            sb.Append("  ProviderAddress: ").Append(ProviderAddress).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serialization follows the DataContract attributes, so keys are the DataMember names
            // such as "companyName". Members left null are omitted because EmitDefaultValue is
            // false, and the nested Address is written as a nested JSON object.
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CompanyName (string) maxLength
            if (this.CompanyName != null && this.CompanyName.Length > 100)
            {
                // Validate is an explicit interface member, reachable only through
                // IValidatableObject, and it is an iterator: no check runs until the result is
                // enumerated. Each failing rule yields its own result naming one property, so one
                // object can produce several results. A null CompanyName skips its checks; a
                // 100-character name passes and a 101-character one yields this result.
                yield return new ValidationResult("Invalid value for CompanyName, length must be less than 100.", new [] { "CompanyName" });
            }

            // CompanyName (string) minLength
            if (this.CompanyName != null && this.CompanyName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for CompanyName, length must be greater than 0.", new [] { "CompanyName" });
            }

            // ContactMiddleName (string) maxLength
            if (this.ContactMiddleName != null && this.ContactMiddleName.Length > 25)
            {
                // The three contact-name fields share a 25-character ceiling: 25 characters pass,
                // 26 yield a result.
                yield return new ValidationResult("Invalid value for ContactMiddleName, length must be less than 25.", new [] { "ContactMiddleName" });
            }

            // ContactMiddleName (string) minLength
            if (this.ContactMiddleName != null && this.ContactMiddleName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactMiddleName, length must be greater than 0.", new [] { "ContactMiddleName" });
            }

            // ContactName (string) maxLength
            if (this.ContactName != null && this.ContactName.Length > 25)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be less than 25.", new [] { "ContactName" });
            }

            // ContactName (string) minLength
            if (this.ContactName != null && this.ContactName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactName, length must be greater than 0.", new [] { "ContactName" });
            }

            // ContactSurname (string) maxLength
            if (this.ContactSurname != null && this.ContactSurname.Length > 25)
            {
                yield return new ValidationResult("Invalid value for ContactSurname, length must be less than 25.", new [] { "ContactSurname" });
            }

            // ContactSurname (string) minLength
            if (this.ContactSurname != null && this.ContactSurname.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactSurname, length must be greater than 0.", new [] { "ContactSurname" });
            }

            // EmailAddress (string) maxLength
            if (this.EmailAddress != null && this.EmailAddress.Length > 100)
            {
                // EmailAddress is only length-checked; its format is not examined, so any text of
                // up to 100 characters is accepted.
                yield return new ValidationResult("Invalid value for EmailAddress, length must be less than 100.", new [] { "EmailAddress" });
            }

            // EmailAddress (string) minLength
            if (this.EmailAddress != null && this.EmailAddress.Length < 0)
            {
                yield return new ValidationResult("Invalid value for EmailAddress, length must be greater than 0.", new [] { "EmailAddress" });
            }

            // ReferenceNumber (string) maxLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length > 50)
            {
                // ReferenceNumber is the only field here with two kinds of rule. A value longer
                // than 50 characters yields this length result and may also yield the pattern
                // result below, giving two entries for the same member.
                yield return new ValidationResult("Invalid value for ReferenceNumber, length must be less than 50.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ReferenceNumber, length must be greater than 0.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) pattern
            if (this.ReferenceNumber != null)
            {
                // The Regex is built anew on every validation pass. Its first class accepts any
                // single character outside the listed symbols, and every later part of the pattern
                // may match zero characters.
                Regex regexReferenceNumber = new Regex(@"[^|?#$,?~\^`\[\]\{\}_¿][A-Za-z0-9 \/.-]{0,48}[A-Za-z0-9]{0,1}", RegexOptions.CultureInvariant);
                // Match is not anchored to the start or end, so success needs only one character
                // somewhere in the value that is not among the listed symbols. "AB|" passes
                // through its "A", "||" fails, and an empty string fails because at least one
                // character is needed.
                if (!regexReferenceNumber.Match(this.ReferenceNumber).Success)
                {
                    // Concatenating the Regex calls its ToString, which returns the pattern text,
                    // so the message carries the full pattern.
                    yield return new ValidationResult("Invalid value for ReferenceNumber, must match a pattern of " + regexReferenceNumber, new [] { "ReferenceNumber" });
                }
            }

            // TelephoneNumber (string) maxLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length > 100)
            {
                // TelephoneNumber is length-checked only: 100 characters pass, and digits or
                // format are not examined.
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for TelephoneNumber, length must be greater than 0.", new [] { "TelephoneNumber" });
            }

            // PolicyNumber (string) maxLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length > 16)
            {
                // PolicyNumber has the tightest limit in this class: 16 characters pass, 17 yield
                // this result.
                yield return new ValidationResult("Invalid value for PolicyNumber, length must be less than 16.", new [] { "PolicyNumber" });
            }

            // PolicyNumber (string) minLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length < 0)
            {
                yield return new ValidationResult("Invalid value for PolicyNumber, length must be greater than 0.", new [] { "PolicyNumber" });
            }

            // ProviderAddress (string) maxLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length > 100)
            {
                // ProviderAddress is a plain string capped at 100 characters, separate from the
                // structured Address object. This method does not descend into Address; its fields
                // are checked only when its own Validate is called.
                yield return new ValidationResult("Invalid value for ProviderAddress, length must be less than 100.", new [] { "ProviderAddress" });
            }

            // ProviderAddress (string) minLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ProviderAddress, length must be greater than 0.", new [] { "ProviderAddress" });
            }

            // Reaching here ends the sequence, so a fully valid or all-null object yields an empty
            // sequence rather than null.
            yield break;
        }
    }

}

using System;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "ctInputClaimDetails")]
    public class CtInputClaimDetails
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimValueEnum
        {
            [EnumMember(Value = "1")] Not10000OrLess = 1,
            [EnumMember(Value = "2")] MoreThan10000 = 2
        }

        [DataMember(Name = "signatory", EmitDefaultValue = false)]
        public C16SignatoryType? Signatory { get; set; }

        [DataMember(Name = "retainedCopy", EmitDefaultValue = true)]
        public bool RetainedCopy { get; set; }

        [DataMember(Name = "claimValue", EmitDefaultValue = false)]
        public ClaimValueEnum? ClaimValue { get; set; }

        [DataMember(Name = "oicReferenceNumber", EmitDefaultValue = false)]
        public string OicReferenceNumber { get; set; }
    }

    [DataContract(Name = "ctInputClaimDetailsElpl")]
    public class CtInputClaimDetailsElpl
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimTypeEnum
        {
            [EnumMember(Value = "EL")] Occupational_Stress = 1,
            [EnumMember(Value = "ELD")] RTD = 2,
            [EnumMember(Value = "PL")] Asbestos = 3
        }

        [DataMember(Name = "signatory", EmitDefaultValue = false)]
        public C16SignatoryType? Signatory { get; set; }

        [DataMember(Name = "retainedCopy", EmitDefaultValue = true)]
        public bool RetainedCopy { get; set; }

        [DataMember(Name = "claimValue", EmitDefaultValue = false)]
        public CtInputClaimDetails.ClaimValueEnum? ClaimValue { get; set; }

        [DataMember(Name = "claimType", EmitDefaultValue = false)]
        public ClaimTypeEnum? ClaimType { get; set; }

        [DataMember(Name = "notificationDate", EmitDefaultValue = false)]
        public DateTime? NotificationDate { get; set; }

        [DataMember(Name = "oicReferenceNumber", EmitDefaultValue = false)]
        public string OicReferenceNumber { get; set; }
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetails")]
    public class CtInputClaimantRepresentativeCompanyDetails
    {
        public CtInputClaimantRepresentativeCompanyDetails(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string branchName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
        {
            this.Address = address;
            this.CompanyName = companyName;
            this.BranchName = branchName;
            this.EmailAddress = emailAddress;
            this.ContactName = contactName;
            this.ContactMiddleName = contactMiddleName;
            this.ContactSurname = contactSurname;
            this.TelephoneNumber = telephoneNumber;
            this.ReferenceNumber = referenceNumber;
            this.PolicyNumber = policyNumber;
            this.ProviderAddress = providerAddress;
        }

        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }

        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetailsElpl")]
    public class CtInputClaimantRepresentativeCompanyDetailsElpl
    {
        public CtInputClaimantRepresentativeCompanyDetailsElpl(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string branchName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string))
        {
            this.Address = address;
            this.CompanyName = companyName;
            this.BranchName = branchName;
            this.EmailAddress = emailAddress;
            this.ContactName = contactName;
            this.ContactMiddleName = contactMiddleName;
            this.ContactSurname = contactSurname;
            this.TelephoneNumber = telephoneNumber;
            this.ReferenceNumber = referenceNumber;
        }

        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }

        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }
    }

    [DataContract(Name = "ctInputDefendantCompanyDetails")]
    public class CtInputDefendantCompanyDetails
    {
        public CtInputDefendantCompanyDetails(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
        {
            this.Address = address;
            this.CompanyName = companyName;
            this.EmailAddress = emailAddress;
            this.ContactName = contactName;
            this.ContactMiddleName = contactMiddleName;
            this.ContactSurname = contactSurname;
            this.TelephoneNumber = telephoneNumber;
            this.ReferenceNumber = referenceNumber;
            this.PolicyNumber = policyNumber;
            this.ProviderAddress = providerAddress;
        }

        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }
    }

    [DataContract(Name = "ctInputDefendantDetailsElpl")]
    public class CtInputDefendantDetailsElpl
    {
        public CtInputDefendantDetailsElpl(CtInputDefendantPersonalDetailsElpl personalDetails = default(CtInputDefendantPersonalDetailsElpl), CtInputInsurerInformationElpl insurerInformation = default(CtInputInsurerInformationElpl), CtInputDefendantCompanyDetails companyDetails = default(CtInputDefendantCompanyDetails), CtInputDefendantDetails.DefendantStatusEnum? defendantStatus = default(CtInputDefendantDetails.DefendantStatusEnum?), string policyNumberReference = default(string))
        {
            this.PersonalDetails = personalDetails;
            this.InsurerInformation = insurerInformation;
            this.CompanyDetails = companyDetails;
            this.DefendantStatus = defendantStatus;
            this.PolicyNumberReference = policyNumberReference;
        }

        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public CtInputDefendantPersonalDetailsElpl PersonalDetails { get; set; }

        [DataMember(Name = "insurerInformation", EmitDefaultValue = false)]
        public CtInputInsurerInformationElpl InsurerInformation { get; set; }

        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtInputDefendantCompanyDetails CompanyDetails { get; set; }

        [DataMember(Name = "defendantStatus", EmitDefaultValue = false)]
        public CtInputDefendantDetails.DefendantStatusEnum? DefendantStatus { get; set; }

        [DataMember(Name = "policyNumberReference", EmitDefaultValue = false)]
        public string PolicyNumberReference { get; set; }
    }

    [DataContract(Name = "ctInputDefendantPersonalDetailsElpl")]
    public class CtInputDefendantPersonalDetailsElpl
    {
        public CtInputDefendantPersonalDetailsElpl(CtInputAddress address = default(CtInputAddress), string name = default(string), string middleName = default(string), string surname = default(string), CtInputDefendantPersonalDetails.TitleTypeEnum? titleType = default(CtInputDefendantPersonalDetails.TitleTypeEnum?), string otherTitle = default(string))
        {
            this.Address = address;
            this.Name = name;
            this.MiddleName = middleName;
            this.Surname = surname;
            this.TitleType = titleType;
            this.OtherTitle = otherTitle;
        }

        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [DataMember(Name = "middleName", EmitDefaultValue = false)]
        public string MiddleName { get; set; }

        [DataMember(Name = "surname", EmitDefaultValue = false)]
        public string Surname { get; set; }

        [DataMember(Name = "titleType", EmitDefaultValue = false)]
        public CtInputDefendantPersonalDetails.TitleTypeEnum? TitleType { get; set; }

        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }
    }
}

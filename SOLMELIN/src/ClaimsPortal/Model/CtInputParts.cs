/*
 * Holds the request-side contracts for claim details, company contact details and defendant
 * details, including the Elpl variants. The company classes form constructor chains: each
 * constructor passes the shared contact fields to its base class and assigns only the fields that
 * class adds, so one call on the most derived type fills every level. Enum members go out under
 * their EnumMember values through StringEnumConverter, and a member marked EmitDefaultValue false
 * is dropped when it is null or default.
 */
using System;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// No constructor is declared, so instances come from the implicit parameterless one and are
    /// filled through setters.
    /// </summary>
    [DataContract(Name = "ctInputClaimDetails")]
    public class CtInputClaimDetails
    {
        /// <summary>
        /// The converter writes the EnumMember value, so MoreThan10000 goes out as the string "2",
        /// not as its name or a bare number.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimValueEnum
        {
            [EnumMember(Value = "1")] Not10000OrLess = 1,
            [EnumMember(Value = "2")] MoreThan10000 = 2
        }

        [DataMember(Name = "signatory", EmitDefaultValue = false)]
        public C16SignatoryType? Signatory { get; set; }

        /// <summary>
        /// Written even when false, because EmitDefaultValue is true here while the other members
        /// of this class are omitted when unset.
        /// </summary>
        [DataMember(Name = "retainedCopy", EmitDefaultValue = true)]
        public bool RetainedCopy { get; set; }

        [DataMember(Name = "claimValue", EmitDefaultValue = false)]
        public ClaimValueEnum? ClaimValue { get; set; }

        [DataMember(Name = "oicReferenceNumber", EmitDefaultValue = false)]
        public string OicReferenceNumber { get; set; }
    }

    [DataContract(Name = "ctInputClaimDetailsElpl")]
    public class CtInputClaimDetailsElpl : CtInputClaimDetails
    {
        /// <summary>
        /// The wire value comes from EnumMember, not from the member name: Occupational_Stress is
        /// sent as "EL", RTD as "ELD" and Asbestos as "PL".
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimTypeEnum
        {
            [EnumMember(Value = "EL")] Occupational_Stress = 1,
            [EnumMember(Value = "ELD")] RTD = 2,
            [EnumMember(Value = "PL")] Asbestos = 3
        }

        [DataMember(Name = "claimType", EmitDefaultValue = false)]
        public ClaimTypeEnum? ClaimType { get; set; }

        /// <summary>
        /// Left out of the output while null; no default date is filled in.
        /// </summary>
        [DataMember(Name = "notificationDate", EmitDefaultValue = false)]
        public DateTime? NotificationDate { get; set; }
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetails")]
    public class CtInputClaimantRepresentativeCompanyDetails : CtInputClaimantRepresentativeCompanyDetailsElpl
    {
        /// <summary>
        /// Takes the nine Elpl arguments plus two of its own. The nine go to the Elpl constructor,
        /// which forwards seven of them to CtInputDefendantInsurerDetails and keeps companyName and
        /// branchName, so one call sets all eleven values across three levels.
        /// </summary>
        public CtInputClaimantRepresentativeCompanyDetails(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string branchName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
            : base(address, companyName, branchName, emailAddress, contactName, contactMiddleName, contactSurname, telephoneNumber, referenceNumber)
        {
            this.PolicyNumber = policyNumber;
            this.ProviderAddress = providerAddress;
        }

        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetailsElpl")]
    public class CtInputClaimantRepresentativeCompanyDetailsElpl : CtInputDefendantInsurerDetails
    {
        /// <summary>
        /// Forwards the address, the email, the three contact name parts, the telephone number and
        /// the reference to the base constructor. companyName and branchName are not passed on and
        /// are assigned here instead.
        /// </summary>
        public CtInputClaimantRepresentativeCompanyDetailsElpl(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string branchName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string))
            : base(address, emailAddress, contactName, contactMiddleName, contactSurname, telephoneNumber, referenceNumber)
        {
            this.CompanyName = companyName;
            this.BranchName = branchName;
        }

        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }
    }

    [DataContract(Name = "ctInputDefendantCompanyDetails")]
    public class CtInputDefendantCompanyDetails : CtInputDefendantInsurerDetails
    {
        /// <summary>
        /// Derives from the same base as the Elpl representative class but has no BranchName. It
        /// adds CompanyName, PolicyNumber and ProviderAddress directly, so it has no subtype
        /// relation to CtInputClaimantRepresentativeCompanyDetails even though both carry
        /// policyNumber and providerAddress.
        /// </summary>
        public CtInputDefendantCompanyDetails(CtInputAddress address = default(CtInputAddress), string companyName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
            : base(address, emailAddress, contactName, contactMiddleName, contactSurname, telephoneNumber, referenceNumber)
        {
            this.CompanyName = companyName;
            this.PolicyNumber = policyNumber;
            this.ProviderAddress = providerAddress;
        }

        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        [DataMember(Name = "providerAddress", EmitDefaultValue = false)]
        public string ProviderAddress { get; set; }
    }

    [DataContract(Name = "ctInputDefendantDetailsElpl")]
    public class CtInputDefendantDetailsElpl
    {
        /// <summary>
        /// Stores each argument as given. No check allows only one of personal details or company
        /// details to be set, and any null part is omitted on output.
        /// </summary>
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

        /// <summary>
        /// Reuses the status enum nested in CtInputDefendantDetails, so its wire values are defined
        /// by that type.
        /// </summary>
        [DataMember(Name = "defendantStatus", EmitDefaultValue = false)]
        public CtInputDefendantDetails.DefendantStatusEnum? DefendantStatus { get; set; }

        [DataMember(Name = "policyNumberReference", EmitDefaultValue = false)]
        public string PolicyNumberReference { get; set; }
    }

    [DataContract(Name = "ctInputDefendantPersonalDetailsElpl")]
    public class CtInputDefendantPersonalDetailsElpl : CtInputVehicleOwnerPersonalDetails
    {
        /// <summary>
        /// Passes the address and the three name parts to CtInputVehicleOwnerPersonalDetails, and
        /// adds a title whose enum is taken from CtInputDefendantPersonalDetails.
        /// </summary>
        public CtInputDefendantPersonalDetailsElpl(CtInputAddress address = default(CtInputAddress), string name = default(string), string middleName = default(string), string surname = default(string), CtInputDefendantPersonalDetails.TitleTypeEnum? titleType = default(CtInputDefendantPersonalDetails.TitleTypeEnum?), string otherTitle = default(string))
            : base(address, name, middleName, surname)
        {
            this.TitleType = titleType;
            this.OtherTitle = otherTitle;
        }

        [DataMember(Name = "titleType", EmitDefaultValue = false)]
        public CtInputDefendantPersonalDetails.TitleTypeEnum? TitleType { get; set; }

        /// <summary>
        /// Kept as a separate string alongside TitleType; no code here requires it to be set for
        /// any particular title value.
        /// </summary>
        [DataMember(Name = "otherTitle", EmitDefaultValue = false)]
        public string OtherTitle { get; set; }
    }
}

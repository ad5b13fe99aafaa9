using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtClaimantRepresentative
    /// </summary>
    [DataContract(Name = "ctClaimantRepresentative")]
    public class CtClaimantRepresentative : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantRepresentative" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails.</param>
        /// <param name="litigantInPerson">litigantInPerson.</param>
        /// <param name="paymentMoreRequested">paymentMoreRequested.</param>
        public CtClaimantRepresentative(CtCompanyDetails companyDetails = default(CtCompanyDetails), bool litigantInPerson = false, bool paymentMoreRequested = false)
        {
            this.CompanyDetails = companyDetails;
            this.LitigantInPerson = litigantInPerson;
            this.PaymentMoreRequested = paymentMoreRequested;
        }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtCompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Gets or Sets LitigantInPerson
        /// </summary>
        [DataMember(Name = "litigantInPerson", EmitDefaultValue = true)]
        public bool LitigantInPerson { get; set; }

        /// <summary>
        /// Gets or Sets PaymentMoreRequested
        /// </summary>
        [DataMember(Name = "paymentMoreRequested", EmitDefaultValue = true)]
        public bool PaymentMoreRequested { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimantRepresentative {\n");
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            sb.Append("  LitigantInPerson: ").Append(LitigantInPerson).Append("\n");
            sb.Append("  PaymentMoreRequested: ").Append(PaymentMoreRequested).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            yield break;
        }
    }

    /// <summary>
    /// CtClaimantRepresentativeDates
    /// </summary>
    [DataContract(Name = "ctClaimantRepresentativeDates")]
    public class CtClaimantRepresentativeDates : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantRepresentativeDates" /> class.
        /// </summary>
        /// <param name="dateOfNotification">dateOfNotification.</param>
        /// <param name="dateOfClaimantFirstOffer">dateOfClaimantFirstOffer.</param>
        /// <param name="dateOfClaimantReplyToInsurer">dateOfClaimantReplyToInsurer.</param>
        /// <param name="dateOfNotificationCourtProceedingsPack">dateOfNotificationCourtProceedingsPack.</param>
        public CtClaimantRepresentativeDates(string dateOfNotification = default(string), string dateOfClaimantFirstOffer = default(string), string dateOfClaimantReplyToInsurer = default(string), string dateOfNotificationCourtProceedingsPack = default(string))
        {
            this.DateOfNotification = dateOfNotification;
            this.DateOfClaimantFirstOffer = dateOfClaimantFirstOffer;
            this.DateOfClaimantReplyToInsurer = dateOfClaimantReplyToInsurer;
            this.DateOfNotificationCourtProceedingsPack = dateOfNotificationCourtProceedingsPack;
        }

        /// <summary>
        /// Gets or Sets DateOfNotification
        /// </summary>
        [DataMember(Name = "dateOfNotification", EmitDefaultValue = false)]
        public string DateOfNotification { get; set; }

        /// <summary>
        /// Gets or Sets DateOfClaimantFirstOffer
        /// </summary>
        [DataMember(Name = "dateOfClaimantFirstOffer", EmitDefaultValue = false)]
        public string DateOfClaimantFirstOffer { get; set; }

        /// <summary>
        /// Gets or Sets DateOfClaimantReplyToInsurer
        /// </summary>
        [DataMember(Name = "dateOfClaimantReplyToInsurer", EmitDefaultValue = false)]
        public string DateOfClaimantReplyToInsurer { get; set; }

        /// <summary>
        /// Gets or Sets DateOfNotificationCourtProceedingsPack
        /// </summary>
        [DataMember(Name = "dateOfNotificationCourtProceedingsPack", EmitDefaultValue = false)]
        public string DateOfNotificationCourtProceedingsPack { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimantRepresentativeDates {\n");
            sb.Append("  DateOfNotification: ").Append(DateOfNotification).Append("\n");
            sb.Append("  DateOfClaimantFirstOffer: ").Append(DateOfClaimantFirstOffer).Append("\n");
            sb.Append("  DateOfClaimantReplyToInsurer: ").Append(DateOfClaimantReplyToInsurer).Append("\n");
            sb.Append("  DateOfNotificationCourtProceedingsPack: ").Append(DateOfNotificationCourtProceedingsPack).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            yield break;
        }
    }

    /// <summary>
    /// CtClaimantRequestForInterimPayment
    /// </summary>
    [DataContract(Name = "ctClaimantRequestForInterimPayment")]
    public class CtClaimantRequestForInterimPayment : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets PaymentDecision
        /// </summary>
        [DataMember(Name = "paymentDecision", EmitDefaultValue = false)]
        public C19PaymentDecision? PaymentDecision { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantRequestForInterimPayment" /> class.
        /// </summary>
        /// <param name="dateOfRequest">dateOfRequest.</param>
        /// <param name="valueOfInterimRequest">valueOfInterimRequest.</param>
        /// <param name="reasonsForInterimPaymentRequest">reasonsForInterimPaymentRequest.</param>
        /// <param name="paymentDecision">paymentDecision.</param>
        public CtClaimantRequestForInterimPayment(DateTime dateOfRequest = default(DateTime), decimal valueOfInterimRequest = default(decimal), string reasonsForInterimPaymentRequest = default(string), C19PaymentDecision? paymentDecision = default(C19PaymentDecision?))
        {
            this.DateOfRequest = dateOfRequest;
            this.ValueOfInterimRequest = valueOfInterimRequest;
            this.ReasonsForInterimPaymentRequest = reasonsForInterimPaymentRequest;
            this.PaymentDecision = paymentDecision;
        }

        /// <summary>
        /// Gets or Sets DateOfRequest
        /// </summary>
        [DataMember(Name = "dateOfRequest", EmitDefaultValue = false)]
        public DateTime DateOfRequest { get; set; }

        /// <summary>
        /// Gets or Sets ValueOfInterimRequest
        /// </summary>
        [DataMember(Name = "valueOfInterimRequest", EmitDefaultValue = false)]
        public decimal ValueOfInterimRequest { get; set; }

        /// <summary>
        /// Gets or Sets ReasonsForInterimPaymentRequest
        /// </summary>
        [DataMember(Name = "reasonsForInterimPaymentRequest", EmitDefaultValue = false)]
        public string ReasonsForInterimPaymentRequest { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimantRequestForInterimPayment {\n");
            sb.Append("  DateOfRequest: ").Append(DateOfRequest).Append("\n");
            sb.Append("  ValueOfInterimRequest: ").Append(ValueOfInterimRequest).Append("\n");
            sb.Append("  ReasonsForInterimPaymentRequest: ").Append(ReasonsForInterimPaymentRequest).Append("\n");
            sb.Append("  PaymentDecision: ").Append(PaymentDecision).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // ReasonsForInterimPaymentRequest (string) maxLength
            if (this.ReasonsForInterimPaymentRequest != null && this.ReasonsForInterimPaymentRequest.Length > 500)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReasonsForInterimPaymentRequest, length must be less than 500.", new [] { "ReasonsForInterimPaymentRequest" });
            }

            // ReasonsForInterimPaymentRequest (string) minLength
            if (this.ReasonsForInterimPaymentRequest != null && this.ReasonsForInterimPaymentRequest.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReasonsForInterimPaymentRequest, length must be greater than 0.", new [] { "ReasonsForInterimPaymentRequest" });
            }
        }
    }

    /// <summary>
    /// CtClaimDetails
    /// </summary>
    [DataContract(Name = "ctClaimDetails")]
    public class CtClaimDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimDetails" /> class.
        /// </summary>
        /// <param name="sentDate">sentDate.</param>
        /// <param name="article75">article75.</param>
        /// <param name="freeLegalExpanses">freeLegalExpanses.</param>
        /// <param name="otherRelevantInfo">otherRelevantInfo.</param>
        /// <param name="sighOffDate">sighOffDate.</param>
        /// <param name="insurerType">insurerType.</param>
        /// <param name="medicalReport">medicalReport.</param>
        /// <param name="medicalReportStage2">medicalReportStage2.</param>
        public CtClaimDetails(string sentDate = default(string), int article75 = default(int), int freeLegalExpanses = default(int), string otherRelevantInfo = default(string), string sighOffDate = default(string), string insurerType = default(string), string medicalReport = default(string), string medicalReportStage2 = default(string))
        {
            this.SentDate = sentDate;
            this.Article75 = article75;
            this.FreeLegalExpanses = freeLegalExpanses;
            this.OtherRelevantInfo = otherRelevantInfo;
            this.SighOffDate = sighOffDate;
            this.InsurerType = insurerType;
            this.MedicalReport = medicalReport;
            this.MedicalReportStage2 = medicalReportStage2;
        }

        /// <summary>
        /// Gets or Sets SentDate
        /// </summary>
        [DataMember(Name = "sentDate", EmitDefaultValue = false)]
        public string SentDate { get; set; }

        /// <summary>
        /// Gets or Sets Article75
        /// </summary>
        [DataMember(Name = "article75", EmitDefaultValue = false)]
        public int Article75 { get; set; }

        /// <summary>
        /// Gets or Sets FreeLegalExpanses
        /// </summary>
        [DataMember(Name = "freeLegalExpanses", EmitDefaultValue = false)]
        public int FreeLegalExpanses { get; set; }

        /// <summary>
        /// Gets or Sets OtherRelevantInfo
        /// </summary>
        [DataMember(Name = "otherRelevantInfo", EmitDefaultValue = false)]
        public string OtherRelevantInfo { get; set; }

        /// <summary>
        /// Gets or Sets SighOffDate
        /// </summary>
        [DataMember(Name = "sighOffDate", EmitDefaultValue = false)]
        public string SighOffDate { get; set; }

        /// <summary>
        /// Gets or Sets InsurerType
        /// </summary>
        [DataMember(Name = "insurerType", EmitDefaultValue = false)]
        public string InsurerType { get; set; }

        /// <summary>
        /// Gets or Sets MedicalReport
        /// </summary>
        [DataMember(Name = "medicalReport", EmitDefaultValue = false)]
        public string MedicalReport { get; set; }

        /// <summary>
        /// Gets or Sets MedicalReportStage2
        /// </summary>
        [DataMember(Name = "medicalReportStage2", EmitDefaultValue = false)]
        public string MedicalReportStage2 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimDetails {\n");
            sb.Append("  SentDate: ").Append(SentDate).Append("\n");
            sb.Append("  Article75: ").Append(Article75).Append("\n");
            sb.Append("  FreeLegalExpanses: ").Append(FreeLegalExpanses).Append("\n");
            sb.Append("  OtherRelevantInfo: ").Append(OtherRelevantInfo).Append("\n");
            sb.Append("  SighOffDate: ").Append(SighOffDate).Append("\n");
            sb.Append("  InsurerType: ").Append(InsurerType).Append("\n");
            sb.Append("  MedicalReport: ").Append(MedicalReport).Append("\n");
            sb.Append("  MedicalReportStage2: ").Append(MedicalReportStage2).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            yield break;
        }
    }

    /// <summary>
    /// CtClaimDetails2
    /// </summary>
    [DataContract(Name = "ctClaimDetails2")]
    public class CtClaimDetails2 : IValidatableObject
    {
        /// <summary>
        /// Defines ClaimValue
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ClaimValueEnum : int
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
        /// Initializes a new instance of the <see cref="CtClaimDetails2" /> class.
        /// </summary>
        /// <param name="sentDate">sentDate.</param>
        /// <param name="article75">article75.</param>
        /// <param name="claimValue">claimValue.</param>
        /// <param name="interimPaymentTimeoutExtended">interimPaymentTimeoutExtended.</param>
        /// <param name="oicReferenceNumber">oicReferenceNumber.</param>
        public CtClaimDetails2(DateTime sentDate = default(DateTime), bool article75 = default(bool), ClaimValueEnum? claimValue = default(ClaimValueEnum?), bool interimPaymentTimeoutExtended = default(bool), string oicReferenceNumber = default(string))
        {
            this.SentDate = sentDate;
            this.Article75 = article75;
            this.ClaimValue = claimValue;
            this.InterimPaymentTimeoutExtended = interimPaymentTimeoutExtended;
            this.OicReferenceNumber = oicReferenceNumber;
        }

        /// <summary>
        /// Gets or Sets SentDate
        /// </summary>
        [DataMember(Name = "sentDate", EmitDefaultValue = false)]
        public DateTime SentDate { get; set; }

        /// <summary>
        /// Gets or Sets Article75
        /// </summary>
        [DataMember(Name = "article75", EmitDefaultValue = true)]
        public bool Article75 { get; set; }

        /// <summary>
        /// Gets or Sets InterimPaymentTimeoutExtended
        /// </summary>
        [DataMember(Name = "interimPaymentTimeoutExtended", EmitDefaultValue = true)]
        public bool InterimPaymentTimeoutExtended { get; set; }

        /// <summary>
        /// Gets or Sets OicReferenceNumber
        /// </summary>
        [DataMember(Name = "oicReferenceNumber", EmitDefaultValue = false)]
        public string OicReferenceNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimDetails2 {\n");
            sb.Append("  SentDate: ").Append(SentDate).Append("\n");
            sb.Append("  Article75: ").Append(Article75).Append("\n");
            sb.Append("  ClaimValue: ").Append(ClaimValue).Append("\n");
            sb.Append("  InterimPaymentTimeoutExtended: ").Append(InterimPaymentTimeoutExtended).Append("\n");
            sb.Append("  OicReferenceNumber: ").Append(OicReferenceNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // OicReferenceNumber (string) pattern
            if (this.OicReferenceNumber != null)
            {
                System.Text.RegularExpressions.Regex regexOicReferenceNumber = new System.Text.RegularExpressions.Regex(@"(OIC-)[0-9\-]{1,28}", System.Text.RegularExpressions.RegexOptions.CultureInvariant);
                if (!regexOicReferenceNumber.Match(this.OicReferenceNumber).Success)
                {
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OicReferenceNumber, must match a pattern of " + regexOicReferenceNumber, new [] { "OicReferenceNumber" });
                }
            }

        }
    }

    /// <summary>
    /// CtCompanyDetails
    /// </summary>
    [DataContract(Name = "ctCompanyDetails")]
    public class CtCompanyDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtCompanyDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="companyName">companyName.</param>
        /// <param name="branchName">branchName.</param>
        /// <param name="emailAddress">emailAddress.</param>
        /// <param name="contactName">contactName.</param>
        /// <param name="contactMiddleName">contactMiddleName.</param>
        /// <param name="contactSurname">contactSurname.</param>
        /// <param name="telephoneNumber">telephoneNumber.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        /// <param name="policyNumber">policyNumber.</param>
        /// <param name="providerAddress">providerAddress.</param>
        public CtCompanyDetails(CtAddress address = default(CtAddress), string companyName = default(string), string branchName = default(string), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string), string policyNumber = default(string), string providerAddress = default(string))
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

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets CompanyName
        /// </summary>
        [DataMember(Name = "companyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        /// <summary>
        /// Gets or Sets BranchName
        /// </summary>
        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }

        /// <summary>
        /// Gets or Sets EmailAddress
        /// </summary>
        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Gets or Sets ContactMiddleName
        /// </summary>
        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        /// <summary>
        /// Gets or Sets ContactSurname
        /// </summary>
        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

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
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtCompanyDetails {\n");
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("  BranchName: ").Append(BranchName).Append("\n");
            sb.Append("  EmailAddress: ").Append(EmailAddress).Append("\n");
            sb.Append("  ContactName: ").Append(ContactName).Append("\n");
            sb.Append("  ContactMiddleName: ").Append(ContactMiddleName).Append("\n");
            sb.Append("  ContactSurname: ").Append(ContactSurname).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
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
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // CompanyName (string) maxLength
            if (this.CompanyName != null && this.CompanyName.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be less than 100.", new [] { "CompanyName" });
            }

            // CompanyName (string) minLength
            if (this.CompanyName != null && this.CompanyName.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for CompanyName, length must be greater than 1.", new [] { "CompanyName" });
            }

            // BranchName (string) maxLength
            if (this.BranchName != null && this.BranchName.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for BranchName, length must be less than 100.", new [] { "BranchName" });
            }

            // BranchName (string) minLength
            if (this.BranchName != null && this.BranchName.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for BranchName, length must be greater than 1.", new [] { "BranchName" });
            }

            // EmailAddress (string) maxLength
            if (this.EmailAddress != null && this.EmailAddress.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for EmailAddress, length must be less than 100.", new [] { "EmailAddress" });
            }

            // EmailAddress (string) minLength
            if (this.EmailAddress != null && this.EmailAddress.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for EmailAddress, length must be greater than 1.", new [] { "EmailAddress" });
            }

            // ContactName (string) maxLength
            if (this.ContactName != null && this.ContactName.Length > 25)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactName, length must be less than 25.", new [] { "ContactName" });
            }

            // ContactName (string) minLength
            if (this.ContactName != null && this.ContactName.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactName, length must be greater than 1.", new [] { "ContactName" });
            }

            // ContactMiddleName (string) maxLength
            if (this.ContactMiddleName != null && this.ContactMiddleName.Length > 25)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactMiddleName, length must be less than 25.", new [] { "ContactMiddleName" });
            }

            // ContactMiddleName (string) minLength
            if (this.ContactMiddleName != null && this.ContactMiddleName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactMiddleName, length must be greater than 0.", new [] { "ContactMiddleName" });
            }

            // ContactSurname (string) maxLength
            if (this.ContactSurname != null && this.ContactSurname.Length > 25)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactSurname, length must be less than 25.", new [] { "ContactSurname" });
            }

            // ContactSurname (string) minLength
            if (this.ContactSurname != null && this.ContactSurname.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactSurname, length must be greater than 1.", new [] { "ContactSurname" });
            }

            // TelephoneNumber (string) maxLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TelephoneNumber, length must be less than 100.", new [] { "TelephoneNumber" });
            }

            // TelephoneNumber (string) minLength
            if (this.TelephoneNumber != null && this.TelephoneNumber.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for TelephoneNumber, length must be greater than 1.", new [] { "TelephoneNumber" });
            }

            // ReferenceNumber (string) maxLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length > 50)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be less than 50.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) minLength
            if (this.ReferenceNumber != null && this.ReferenceNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, length must be greater than 0.", new [] { "ReferenceNumber" });
            }

            // ReferenceNumber (string) pattern
            if (this.ReferenceNumber != null)
            {
                System.Text.RegularExpressions.Regex regexReferenceNumber = new System.Text.RegularExpressions.Regex(@"[^|?#$,?~\^`\[\]\{\}_??][A-Za-z0-9 \/.-]{0,48}[A-Za-z0-9]{0,1}", System.Text.RegularExpressions.RegexOptions.CultureInvariant);
                if (!regexReferenceNumber.Match(this.ReferenceNumber).Success)
                {
                    yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ReferenceNumber, must match a pattern of " + regexReferenceNumber, new [] { "ReferenceNumber" });
                }
            }

            // PolicyNumber (string) maxLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length > 16)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be less than 16.", new [] { "PolicyNumber" });
            }

            // PolicyNumber (string) minLength
            if (this.PolicyNumber != null && this.PolicyNumber.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be greater than 0.", new [] { "PolicyNumber" });
            }

            // ProviderAddress (string) maxLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be less than 100.", new [] { "ProviderAddress" });
            }

            // ProviderAddress (string) minLength
            if (this.ProviderAddress != null && this.ProviderAddress.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ProviderAddress, length must be greater than 0.", new [] { "ProviderAddress" });
            }
        }
    }

    /// <summary>
    /// CtCourtProceedingsPartB
    /// </summary>
    [DataContract(Name = "ctCourtProceedingsPartB")]
    public class CtCourtProceedingsPartB : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtCourtProceedingsPartB" /> class.
        /// </summary>
        /// <param name="fixedCosts">fixedCosts.</param>
        /// <param name="claimantFinalOffer">claimantFinalOffer.</param>
        /// <param name="defendantFinalOffer">defendantFinalOffer.</param>
        public CtCourtProceedingsPartB(CtFixedCosts fixedCosts = default(CtFixedCosts), decimal claimantFinalOffer = default(decimal), decimal defendantFinalOffer = default(decimal))
        {
            this.FixedCosts = fixedCosts;
            this.ClaimantFinalOffer = claimantFinalOffer;
            this.DefendantFinalOffer = defendantFinalOffer;
        }

        /// <summary>
        /// Gets or Sets FixedCosts
        /// </summary>
        [DataMember(Name = "fixedCosts", EmitDefaultValue = false)]
        public CtFixedCosts FixedCosts { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantFinalOffer
        /// </summary>
        [DataMember(Name = "claimantFinalOffer", EmitDefaultValue = false)]
        public decimal ClaimantFinalOffer { get; set; }

        /// <summary>
        /// Gets or Sets DefendantFinalOffer
        /// </summary>
        [DataMember(Name = "defendantFinalOffer", EmitDefaultValue = false)]
        public decimal DefendantFinalOffer { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtCourtProceedingsPartB {\n");
            sb.Append("  FixedCosts: ").Append(FixedCosts).Append("\n");
            sb.Append("  ClaimantFinalOffer: ").Append(ClaimantFinalOffer).Append("\n");
            sb.Append("  DefendantFinalOffer: ").Append(DefendantFinalOffer).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            yield break;
        }
    }

    /// <summary>
    /// CtDefendantAdmits
    /// </summary>
    [DataContract(Name = "ctDefendantAdmits")]
    public class CtDefendantAdmits : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtDefendantAdmits" /> class.
        /// </summary>
        /// <param name="accidentOccurred">accidentOccurred.</param>
        /// <param name="causedByDefendant">causedByDefendant.</param>
        /// <param name="causedSomeLossToTheClaimant">causedSomeLossToTheClaimant.</param>
        public CtDefendantAdmits(bool accidentOccurred = default(bool), bool causedByDefendant = default(bool), bool causedSomeLossToTheClaimant = default(bool))
        {
            this.AccidentOccurred = accidentOccurred;
            this.CausedByDefendant = causedByDefendant;
            this.CausedSomeLossToTheClaimant = causedSomeLossToTheClaimant;
        }

        /// <summary>
        /// Gets or Sets AccidentOccurred
        /// </summary>
        [DataMember(Name = "accidentOccurred", EmitDefaultValue = true)]
        public bool AccidentOccurred { get; set; }

        /// <summary>
        /// Gets or Sets CausedByDefendant
        /// </summary>
        [DataMember(Name = "causedByDefendant", EmitDefaultValue = true)]
        public bool CausedByDefendant { get; set; }

        /// <summary>
        /// Gets or Sets CausedSomeLossToTheClaimant
        /// </summary>
        [DataMember(Name = "causedSomeLossToTheClaimant", EmitDefaultValue = true)]
        public bool CausedSomeLossToTheClaimant { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtDefendantAdmits {\n");
            sb.Append("  AccidentOccurred: ").Append(AccidentOccurred).Append("\n");
            sb.Append("  CausedByDefendant: ").Append(CausedByDefendant).Append("\n");
            sb.Append("  CausedSomeLossToTheClaimant: ").Append(CausedSomeLossToTheClaimant).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            yield break;
        }
    }
}

/*
 * Request bodies a caller builds to submit a stage-2 settlement pack, send a counter offer, or
 * send additional damages losses and agreement details. Each top-level request is made of small
 * wrapper types, one per dotted contract name. Every constructor argument has a default, so a
 * caller sets only the parts it needs. Reference-typed members are dropped from output when null,
 * while the medical report count and the signed-copy flag are always written. The enums use
 * StringEnumConverter, so Json.NET writes each member's EnumMember value instead of its name or
 * number.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The top-level body of a settlement pack submission. Its five parts map one to one to the
    /// constructor arguments.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackRequest")]
    public class Stage2SettlementPackRequest
    {
        /// <summary>
        /// Assigns each argument straight to its property with no checks, so any part left at its
        /// default of null is omitted when the request is serialised.
        /// </summary>
        public Stage2SettlementPackRequest(Stage2SettlementPackRequestClaimantRepresentative claimantRepresentative = default(Stage2SettlementPackRequestClaimantRepresentative), Stage2SettlementPackRequestMedicalReport medicalReport = default(Stage2SettlementPackRequestMedicalReport), Stage2SettlementPackRequestClaimantLosses claimantLosses = default(Stage2SettlementPackRequestClaimantLosses), Stage2SettlementPackRequestStatementOfTruth statementOfTruth = default(Stage2SettlementPackRequestStatementOfTruth), Stage2SettlementPackRequestAgreementData agreementData = default(Stage2SettlementPackRequestAgreementData))
        {
            this.ClaimantRepresentative = claimantRepresentative;
            this.MedicalReport = medicalReport;
            this.ClaimantLosses = claimantLosses;
            this.StatementOfTruth = statementOfTruth;
            this.AgreementData = agreementData;
        }

        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public Stage2SettlementPackRequestClaimantRepresentative ClaimantRepresentative { get; set; }

        [DataMember(Name = "medicalReport", EmitDefaultValue = false)]
        public Stage2SettlementPackRequestMedicalReport MedicalReport { get; set; }

        [DataMember(Name = "claimantLosses", EmitDefaultValue = false)]
        public Stage2SettlementPackRequestClaimantLosses ClaimantLosses { get; set; }

        [DataMember(Name = "statementOfTruth", EmitDefaultValue = false)]
        public Stage2SettlementPackRequestStatementOfTruth StatementOfTruth { get; set; }

        [DataMember(Name = "agreementData", EmitDefaultValue = false)]
        public Stage2SettlementPackRequestAgreementData AgreementData { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackRequest.claimantRepresentative")]
    public class Stage2SettlementPackRequestClaimantRepresentative : CtA2ACompanyDetails
    {
        /// <summary>
        /// The contact fields go unchanged to the CtA2ACompanyDetails base constructor; only the
        /// MedCo case is kept here.
        /// </summary>
        public Stage2SettlementPackRequestClaimantRepresentative(CtA2AMedCoCase medCoCase = default(CtA2AMedCoCase), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string emailAddress = default(string), string referenceNumber = default(string), string telephoneNumber = default(string))
            : base(contactName, contactMiddleName, contactSurname, emailAddress, referenceNumber, telephoneNumber)
        {
            this.MedCoCase = medCoCase;
        }

        [DataMember(Name = "medCoCase", EmitDefaultValue = false)]
        public CtA2AMedCoCase MedCoCase { get; set; }
    }

    /// <summary>
    /// Number of medical reports; enum value n + 1 stands for n reports.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackRequest.medicalReport")]
    public class Stage2SettlementPackRequestMedicalReport
    {
        /// <summary>
        /// Json.NET writes the EnumMember string. For example, _2, whose number is 3, goes out as
        /// "2", meaning two reports.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum MedicalReportStage2Enum
        {
            [EnumMember(Value = "0")] _0 = 1,
            [EnumMember(Value = "1")] _1 = 2,
            [EnumMember(Value = "2")] _2 = 3,
            [EnumMember(Value = "3")] _3 = 4,
            [EnumMember(Value = "4")] _4 = 5
        }

        public Stage2SettlementPackRequestMedicalReport(MedicalReportStage2Enum medicalReportStage2 = default(MedicalReportStage2Enum))
        {
            this.MedicalReportStage2 = medicalReportStage2;
        }

        /// <summary>
        /// EmitDefaultValue is true, so this value is written even when it holds the enum's
        /// default.
        /// </summary>
        [DataMember(Name = "medicalReportStage2", EmitDefaultValue = true)]
        public MedicalReportStage2Enum MedicalReportStage2 { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackRequest.claimantLosses")]
    public class Stage2SettlementPackRequestClaimantLosses
    {
        /// <summary>
        /// The list is kept by reference, not copied, so later changes to the caller's list show up
        /// in the request.
        /// </summary>
        public Stage2SettlementPackRequestClaimantLosses(List<CtA2AClaimantLosses> claimantLossesToDate = default(List<CtA2AClaimantLosses>))
        {
            this.ClaimantLossesToDate = claimantLossesToDate;
        }

        [DataMember(Name = "claimantLossesToDate", EmitDefaultValue = false)]
        public List<CtA2AClaimantLosses> ClaimantLossesToDate { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackRequest.statementOfTruth")]
    public class Stage2SettlementPackRequestStatementOfTruth
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SignatoryTypeEnum
        {
            [EnumMember(Value = "S")] Adviser = 1,
            [EnumMember(Value = "C")] LipsoClaimant = 2
        }

        /// <summary>
        /// signatoryType is nullable and defaults to null, which leaves the signatory out of the
        /// output. retainedSignedCopy defaults to false, and false is still written because its
        /// EmitDefaultValue is true.
        /// </summary>
        public Stage2SettlementPackRequestStatementOfTruth(bool retainedSignedCopy = default(bool), SignatoryTypeEnum? signatoryType = default(SignatoryTypeEnum?))
        {
            this.RetainedSignedCopy = retainedSignedCopy;
            this.SignatoryType = signatoryType;
        }

        [DataMember(Name = "retainedSignedCopy", EmitDefaultValue = true)]
        public bool RetainedSignedCopy { get; set; }

        [DataMember(Name = "signatoryType", EmitDefaultValue = false)]
        public SignatoryTypeEnum? SignatoryType { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackRequest.agreementData")]
    public class Stage2SettlementPackRequestAgreementData
    {
        /// <summary>
        /// A null comment is omitted; an empty string is written as given.
        /// </summary>
        public Stage2SettlementPackRequestAgreementData(string comments = default(string))
        {
            this.Comments = comments;
        }

        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }
    }

    /// <summary>
    /// The counter offer request carries the same claimant losses list as the settlement pack
    /// request plus final agreement details. It has no representative, medical report or statement
    /// of truth.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackCounterOfferByCr")]
    public class Stage2SettlementPackCounterOfferByCr
    {
        public Stage2SettlementPackCounterOfferByCr(Stage2SettlementPackCounterOfferByCrClaimantLosses claimantLosses = default(Stage2SettlementPackCounterOfferByCrClaimantLosses), Stage2SettlementPackCounterOfferByCrAgreementData agreementData = default(Stage2SettlementPackCounterOfferByCrAgreementData))
        {
            this.ClaimantLosses = claimantLosses;
            this.AgreementData = agreementData;
        }

        [DataMember(Name = "claimantLosses", EmitDefaultValue = false)]
        public Stage2SettlementPackCounterOfferByCrClaimantLosses ClaimantLosses { get; set; }

        [DataMember(Name = "agreementData", EmitDefaultValue = false)]
        public Stage2SettlementPackCounterOfferByCrAgreementData AgreementData { get; set; }
    }

    /// <summary>
    /// Same list type and member name as the settlement pack request's claimant losses, so both
    /// requests write losses in the same shape.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackCounterOfferByCr.claimantLosses")]
    public class Stage2SettlementPackCounterOfferByCrClaimantLosses
    {
        public Stage2SettlementPackCounterOfferByCrClaimantLosses(List<CtA2AClaimantLosses> claimantLossesToDate = default(List<CtA2AClaimantLosses>))
        {
            this.ClaimantLossesToDate = claimantLossesToDate;
        }

        [DataMember(Name = "claimantLossesToDate", EmitDefaultValue = false)]
        public List<CtA2AClaimantLosses> ClaimantLossesToDate { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCr.agreementData")]
    public class Stage2SettlementPackCounterOfferByCrAgreementData
    {
        /// <summary>
        /// Two wrapper levels sit between the request and CtA2AAgreementDetails, matching the
        /// agreementData.finalAgreementDetails path in the contract names.
        /// </summary>
        public Stage2SettlementPackCounterOfferByCrAgreementData(Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails finalAgreementDetails = default(Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails))
        {
            this.FinalAgreementDetails = finalAgreementDetails;
        }

        [DataMember(Name = "finalAgreementDetails", EmitDefaultValue = false)]
        public Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails FinalAgreementDetails { get; set; }
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCr.agreementData.finalAgreementDetails")]
    public class Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails
    {
        public Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails(CtA2AAgreementDetails agreementDetails = default(CtA2AAgreementDetails))
        {
            this.AgreementDetails = agreementDetails;
        }

        [DataMember(Name = "agreementDetails", EmitDefaultValue = false)]
        public CtA2AAgreementDetails AgreementDetails { get; set; }
    }

    /// <summary>
    /// Like the other claimant losses wrappers, except that the list holds CtA2AClaimantLossesAD
    /// items.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequest.claimantLosses")]
    public class Stage2SettlementPackAdditionalDamagesRequestClaimantLosses
    {
        public Stage2SettlementPackAdditionalDamagesRequestClaimantLosses(List<CtA2AClaimantLossesAD> claimantLossesToDate = default(List<CtA2AClaimantLossesAD>))
        {
            this.ClaimantLossesToDate = claimantLossesToDate;
        }

        [DataMember(Name = "claimantLossesToDate", EmitDefaultValue = false)]
        public List<CtA2AClaimantLossesAD> ClaimantLossesToDate { get; set; }
    }

    /// <summary>
    /// Same shape as the counter-offer final agreement details, but under the additional damages
    /// request's contract name.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequest.agreementData.finalAgreementDetails")]
    public class Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails
    {
        public Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails(CtA2AAgreementDetails agreementDetails = default(CtA2AAgreementDetails))
        {
            this.AgreementDetails = agreementDetails;
        }

        [DataMember(Name = "agreementDetails", EmitDefaultValue = false)]
        public CtA2AAgreementDetails AgreementDetails { get; set; }
    }
}

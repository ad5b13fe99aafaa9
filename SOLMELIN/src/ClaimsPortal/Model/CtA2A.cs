/*
 * Shared building blocks of the claimant's requests to the claims service: representative contact
 * details, MedCo case, interim payment request, agreement amounts and two kinds of loss line.
 * CtA2ACompanyDetails and CtA2AClaimantLossesInterim only forward their values to base types,
 * while the rest hold their own members. Loss lines use string enums that StringEnumConverter
 * writes as their EnumMember text. Members with EmitDefaultValue on always write their value, so a
 * zero amount or false flag there is sent, while the others drop nulls and defaults.
 */
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The representative's contact block of the pack requests: the insurer contact fields without an address.
    /// </summary>
    [DataContract(Name = "ctA2ACompanyDetails")]
    public class CtA2ACompanyDetails : CtInputDefendantInsurerDetails
    {
        /// <summary>
        /// The base receives null first, then email, the three name parts, telephone and reference.
        /// That order differs from this constructor's, so any signature change must keep the
        /// mapping.
        /// </summary>
        public CtA2ACompanyDetails(string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string emailAddress = default(string), string referenceNumber = default(string), string telephoneNumber = default(string))
            : base(null, emailAddress, contactName, contactMiddleName, contactSurname, telephoneNumber, referenceNumber)
        {
        }
    }

    [DataContract(Name = "ctA2AMedCoCase")]
    public class CtA2AMedCoCase
    {
        /// <summary>
        /// softTissue is always written, false included, and a null case id is omitted.
        /// </summary>
        public CtA2AMedCoCase(bool softTissue = default(bool), string medCoCaseId = default(string))
        {
            this.SoftTissue = softTissue;
            this.MedCoCaseId = medCoCaseId;
        }

        [DataMember(Name = "softTissue", EmitDefaultValue = true)]
        public bool SoftTissue { get; set; }

        [DataMember(Name = "medCoCaseId", EmitDefaultValue = false)]
        public string MedCoCaseId { get; set; }
    }

    [DataContract(Name = "ctA2AClaimantRequestForInterimPayment")]
    public class CtA2AClaimantRequestForInterimPayment
    {
        /// <summary>
        /// The value emits defaults, so a request for 0 is sent as 0 rather than dropped.
        /// </summary>
        public CtA2AClaimantRequestForInterimPayment(decimal valueOfInterimRequest = default(decimal), string reasonsForInterimPaymentRequest = default(string))
        {
            this.ValueOfInterimRequest = valueOfInterimRequest;
            this.ReasonsForInterimPaymentRequest = reasonsForInterimPaymentRequest;
        }

        [DataMember(Name = "valueOfInterimRequest", EmitDefaultValue = true)]
        public decimal ValueOfInterimRequest { get; set; }

        /// <summary>
        /// Null reasons are omitted, so an amount can be sent on its own.
        /// </summary>
        [DataMember(Name = "reasonsForInterimPaymentRequest", EmitDefaultValue = false)]
        public string ReasonsForInterimPaymentRequest { get; set; }
    }

    [DataContract(Name = "ctA2AAgreementDetails")]
    public class CtA2AAgreementDetails
    {
        /// <summary>
        /// Both amounts emit defaults, so gross 0 and interim 0 still write both members. Only null
        /// comments are omitted.
        /// </summary>
        public CtA2AAgreementDetails(decimal grossAmount = default(decimal), decimal interimPaymentAmount = default(decimal), string comments = default(string))
        {
            this.GrossAmount = grossAmount;
            this.InterimPaymentAmount = interimPaymentAmount;
            this.Comments = comments;
        }

        [DataMember(Name = "grossAmount", EmitDefaultValue = true)]
        public decimal GrossAmount { get; set; }

        [DataMember(Name = "interimPaymentAmount", EmitDefaultValue = true)]
        public decimal InterimPaymentAmount { get; set; }

        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }
    }

    /// <summary>
    /// One loss line of the interim settlement pack request; loss type n on the wire is enum value n + 1. Value after contribution and interest rate stay unset.
    /// </summary>
    [DataContract(Name = "ctA2AClaimantLossesInterim")]
    public class CtA2AClaimantLossesInterim : CtClaimantLossesToDateInterim
    {
        /// <summary>
        /// The first five values go to the base by position and itemBeingPursued by name. Base
        /// parameters that are not passed take their defaults.
        /// </summary>
        public CtA2AClaimantLossesInterim(LossTypeEnum? lossType = default(LossTypeEnum?), bool evidenceAttached = default(bool), string comments = default(string), decimal grossValueClaimed = default(decimal), decimal percContribNegDeductions = default(decimal), bool itemBeingPursued = default(bool))
            : base(lossType, evidenceAttached, comments, grossValueClaimed, percContribNegDeductions, itemBeingPursued: itemBeingPursued)
        {
        }
    }

    /// <summary>
    /// One loss line of the stage 2 settlement pack request and counter offer. Loss type and injury duration n are enum value n + 1; tariff type and uplift percent are their own value.
    /// </summary>
    [DataContract(Name = "ctA2AClaimantLosses")]
    public class CtA2AClaimantLosses
    {
        /// <summary>
        /// Uses the same numbering as the court pack loss type: _0 is 1, so the wire text "16" is
        /// _16 with value 17, and (LossTypeEnum)16 is _15.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum LossTypeEnum
        {
            [EnumMember(Value = "0")] _0 = 1,
            [EnumMember(Value = "1")] _1 = 2,
            [EnumMember(Value = "2")] _2 = 3,
            [EnumMember(Value = "3")] _3 = 4,
            [EnumMember(Value = "4")] _4 = 5,
            [EnumMember(Value = "5")] _5 = 6,
            [EnumMember(Value = "6")] _6 = 7,
            [EnumMember(Value = "7")] _7 = 8,
            [EnumMember(Value = "8")] _8 = 9,
            [EnumMember(Value = "9")] _9 = 10,
            [EnumMember(Value = "10")] _10 = 11,
            [EnumMember(Value = "11")] _11 = 12,
            [EnumMember(Value = "12")] _12 = 13,
            [EnumMember(Value = "13")] _13 = 14,
            [EnumMember(Value = "14")] _14 = 15,
            [EnumMember(Value = "15")] _15 = 16,
            [EnumMember(Value = "16")] _16 = 17
        }

        [JsonConverter(typeof(StringEnumConverter))]
        public enum TariffTypeEnum
        {
            [EnumMember(Value = "1")] _1 = 1,
            [EnumMember(Value = "2")] _2 = 2
        }

        /// <summary>
        /// Offset by one like the loss type, so (SelectDurationOfTheInjuryEnum)1 is _0.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum SelectDurationOfTheInjuryEnum
        {
            [EnumMember(Value = "0")] _0 = 1,
            [EnumMember(Value = "1")] _1 = 2,
            [EnumMember(Value = "2")] _2 = 3,
            [EnumMember(Value = "3")] _3 = 4,
            [EnumMember(Value = "4")] _4 = 5,
            [EnumMember(Value = "5")] _5 = 6,
            [EnumMember(Value = "6")] _6 = 7
        }

        /// <summary>
        /// Numbered without offset, with _01 = 1, unlike the court pack request's uplift enum where
        /// _01 = 2. A cast of 5 gives _05 here but _04 there, so values must move between the two
        /// by name or text.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ExcepCircumstancesUpliftPercEnum
        {
            [EnumMember(Value = "01")] _01 = 1,
            [EnumMember(Value = "02")] _02 = 2,
            [EnumMember(Value = "03")] _03 = 3,
            [EnumMember(Value = "04")] _04 = 4,
            [EnumMember(Value = "05")] _05 = 5,
            [EnumMember(Value = "06")] _06 = 6,
            [EnumMember(Value = "07")] _07 = 7,
            [EnumMember(Value = "08")] _08 = 8,
            [EnumMember(Value = "09")] _09 = 9,
            [EnumMember(Value = "10")] _10 = 10,
            [EnumMember(Value = "11")] _11 = 11,
            [EnumMember(Value = "12")] _12 = 12,
            [EnumMember(Value = "13")] _13 = 13,
            [EnumMember(Value = "14")] _14 = 14,
            [EnumMember(Value = "15")] _15 = 15,
            [EnumMember(Value = "16")] _16 = 16,
            [EnumMember(Value = "17")] _17 = 17,
            [EnumMember(Value = "18")] _18 = 18,
            [EnumMember(Value = "19")] _19 = 19,
            [EnumMember(Value = "20")] _20 = 20
        }

        /// <summary>
        /// Unlike the court pack loss line, this one takes interest and has no after-contribution
        /// value or interest rate. Every argument is optional, and unset nullable ones are omitted.
        /// </summary>
        public CtA2AClaimantLosses(LossTypeEnum? lossType = default(LossTypeEnum?), bool evidenceAttached = default(bool), string comments = default(string), decimal grossValueClaimed = default(decimal), decimal percContribNegDeductions = default(decimal), decimal interest = default(decimal), TariffTypeEnum? tariffType = default(TariffTypeEnum?), SelectDurationOfTheInjuryEnum? selectDurationOfTheInjury = default(SelectDurationOfTheInjuryEnum?), bool? excepCircumstancesUplift = default(bool?), ExcepCircumstancesUpliftPercEnum? excepCircumstancesUpliftPerc = default(ExcepCircumstancesUpliftPercEnum?), string excepCircumstancesUpliftNote = default(string))
        {
            this.LossType = lossType;
            this.EvidenceAttached = evidenceAttached;
            this.Comments = comments;
            this.GrossValueClaimed = grossValueClaimed;
            this.PercContribNegDeductions = percContribNegDeductions;
            this.Interest = interest;
            this.TariffType = tariffType;
            this.SelectDurationOfTheInjury = selectDurationOfTheInjury;
            this.ExcepCircumstancesUplift = excepCircumstancesUplift;
            this.ExcepCircumstancesUpliftPerc = excepCircumstancesUpliftPerc;
            this.ExcepCircumstancesUpliftNote = excepCircumstancesUpliftNote;
        }

        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public LossTypeEnum? LossType { get; set; }

        /// <summary>
        /// EmitDefaultValue is on, so false is sent explicitly.
        /// </summary>
        [DataMember(Name = "evidenceAttached", EmitDefaultValue = true)]
        public bool EvidenceAttached { get; set; }

        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Zero gross value, contribution percentage and interest are omitted on write, so a line
        /// with all three at zero shows none of them.
        /// </summary>
        [DataMember(Name = "grossValueClaimed", EmitDefaultValue = false)]
        public decimal GrossValueClaimed { get; set; }

        [DataMember(Name = "percContribNegDeductions", EmitDefaultValue = false)]
        public decimal PercContribNegDeductions { get; set; }

        /// <summary>
        /// Stored as given; nothing here derives it from the gross value or the contribution.
        /// </summary>
        [DataMember(Name = "interest", EmitDefaultValue = false)]
        public decimal Interest { get; set; }

        [DataMember(Name = "tariffType", EmitDefaultValue = false)]
        public TariffTypeEnum? TariffType { get; set; }

        [DataMember(Name = "selectDurationOfTheInjury", EmitDefaultValue = false)]
        public SelectDurationOfTheInjuryEnum? SelectDurationOfTheInjury { get; set; }

        /// <summary>
        /// The property is nullable, so null is omitted but false is written, unlike a plain bool
        /// with defaults off.
        /// </summary>
        [DataMember(Name = "excepCircumstancesUplift", EmitDefaultValue = false)]
        public bool? ExcepCircumstancesUplift { get; set; }

        /// <summary>
        /// Written only when set; nothing here ties it to ExcepCircumstancesUplift being true.
        /// </summary>
        [DataMember(Name = "excepCircumstancesUpliftPerc", EmitDefaultValue = false)]
        public ExcepCircumstancesUpliftPercEnum? ExcepCircumstancesUpliftPerc { get; set; }

        /// <summary>
        /// A null note is omitted whatever the uplift fields hold.
        /// </summary>
        [DataMember(Name = "excepCircumstancesUpliftNote", EmitDefaultValue = false)]
        public string ExcepCircumstancesUpliftNote { get; set; }
    }
}

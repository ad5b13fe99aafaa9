/*
 * Builds the nested parts of a court proceedings pack request, each a DataContract whose dotted
 * name traces its path in the request. Several parts are thin subclasses of shared pack types
 * (claimant details, fixed costs, disputed disbursements, statement of truth). Their constructors
 * only forward values to the base, some in a different order. The loss line defines its own
 * string-valued enums, which StringEnumConverter writes as the EnumMember text. Members with
 * EmitDefaultValue off drop nulls and value-type defaults on write, while the few with it on
 * always write their value, false included.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Top-level claim and claimant block of the request, combining the representative's details
    /// and the claimant's details.
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest.claimAndClaimantDetails")]
    public class CourtProceedingPackRequestClaimAndClaimantDetails
    {
        /// <summary>
        /// Either part may be left null, in which case it is omitted from the JSON.
        /// </summary>
        public CourtProceedingPackRequestClaimAndClaimantDetails(CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative claimantRepresentative = default(CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative), CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails claimantDetails = default(CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails))
        {
            this.ClaimantRepresentative = claimantRepresentative;
            this.ClaimantDetails = claimantDetails;
        }

        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative ClaimantRepresentative { get; set; }

        [DataMember(Name = "claimantDetails", EmitDefaultValue = false)]
        public CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails ClaimantDetails { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.claimAndClaimantDetails.claimantRepresentative")]
    public class CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative
    {
        /// <summary>
        /// Only company contact details are carried here, and a null block is omitted.
        /// </summary>
        public CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative(CtA2ACompanyDetails companyDetails = default(CtA2ACompanyDetails))
        {
            this.CompanyDetails = companyDetails;
        }

        [DataMember(Name = "companyDetails", EmitDefaultValue = false)]
        public CtA2ACompanyDetails CompanyDetails { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.claimAndClaimantDetails.claimantDetails")]
    public class CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails : CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails
    {
        /// <summary>
        /// Passes the occupation by name, so any other base constructor parameters keep their
        /// defaults.
        /// </summary>
        public CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails(string occupationCpp = default(string))
            : base(occupationCpp: occupationCpp)
        {
        }
    }

    /// <summary>
    /// Groups the claimant's offer lines, and the JSON array keeps the list's order.
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest.claimantLosses")]
    public class CourtProceedingPackRequestClaimantLosses
    {
        /// <summary>
        /// A null list is omitted, but an empty list is not null and is written as an empty array.
        /// </summary>
        public CourtProceedingPackRequestClaimantLosses(List<CourtProceedingPackRequestClaimantLossesLastClaimantOffer> lastClaimantOffer = default(List<CourtProceedingPackRequestClaimantLossesLastClaimantOffer>))
        {
            this.LastClaimantOffer = lastClaimantOffer;
        }

        [DataMember(Name = "lastClaimantOffer", EmitDefaultValue = false)]
        public List<CourtProceedingPackRequestClaimantLossesLastClaimantOffer> LastClaimantOffer { get; set; }
    }

    /// <summary>
    /// One loss line of the court proceedings pack request. Loss type, injury duration and uplift percent n are enum value n + 1; tariff type is its own value.
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest.claimantLosses.lastClaimantOffer")]
    public class CourtProceedingPackRequestClaimantLossesLastClaimantOffer
    {
        /// <summary>
        /// The JSON carries the EnumMember text, not the number: _3 has value 4 and writes "3". A
        /// cast from int therefore lands one step off, since (LossTypeEnum)3 is _2.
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

        /// <summary>
        /// Here the numeric value equals the text, so (TariffTypeEnum)2 is _2 and writes "2".
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TariffTypeEnum
        {
            [EnumMember(Value = "1")] _1 = 1,
            [EnumMember(Value = "2")] _2 = 2
        }

        /// <summary>
        /// Uses the same offset as the loss type: _6 has value 7 and writes "6".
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
        /// No member has value 1, because the list starts at _01 = 2. The same-named enum in
        /// CtA2AClaimantLosses starts at _01 = 1, so casting 5 gives _04 here but _05 there. Moving
        /// a value between the two must go by name or wire text, or the percentage shifts by one.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ExcepCircumstancesUpliftPercEnum
        {
            [EnumMember(Value = "01")] _01 = 2,
            [EnumMember(Value = "02")] _02 = 3,
            [EnumMember(Value = "03")] _03 = 4,
            [EnumMember(Value = "04")] _04 = 5,
            [EnumMember(Value = "05")] _05 = 6,
            [EnumMember(Value = "06")] _06 = 7,
            [EnumMember(Value = "07")] _07 = 8,
            [EnumMember(Value = "08")] _08 = 9,
            [EnumMember(Value = "09")] _09 = 10,
            [EnumMember(Value = "10")] _10 = 11,
            [EnumMember(Value = "11")] _11 = 12,
            [EnumMember(Value = "12")] _12 = 13,
            [EnumMember(Value = "13")] _13 = 14,
            [EnumMember(Value = "14")] _14 = 15,
            [EnumMember(Value = "15")] _15 = 16,
            [EnumMember(Value = "16")] _16 = 17,
            [EnumMember(Value = "17")] _17 = 18,
            [EnumMember(Value = "18")] _18 = 19,
            [EnumMember(Value = "19")] _19 = 20,
            [EnumMember(Value = "20")] _20 = 21
        }

        /// <summary>
        /// Every parameter is optional. The nullable enums and the uplift flag default to null and
        /// are then omitted. evidenceAttached defaults to false but is still written, because its
        /// member emits defaults.
        /// </summary>
        public CourtProceedingPackRequestClaimantLossesLastClaimantOffer(LossTypeEnum? lossType = default(LossTypeEnum?), bool evidenceAttached = default(bool), string comments = default(string), decimal grossValueClaimed = default(decimal), decimal percContribNegDeductions = default(decimal), decimal valueClaimedAfterContrib = default(decimal), bool? excepCircumstancesUplift = default(bool?), decimal percInterestRate = default(decimal), TariffTypeEnum? tariffType = default(TariffTypeEnum?), SelectDurationOfTheInjuryEnum? selectDurationOfTheInjury = default(SelectDurationOfTheInjuryEnum?), ExcepCircumstancesUpliftPercEnum? excepCircumstancesUpliftPerc = default(ExcepCircumstancesUpliftPercEnum?), string excepCircumstancesUpliftNote = default(string))
        {
            this.LossType = lossType;
            this.EvidenceAttached = evidenceAttached;
            this.Comments = comments;
            this.GrossValueClaimed = grossValueClaimed;
            // Both percentages and the after-contribution value are stored as given. Nothing here
            // derives one from another, so any consistency between them is up to the caller.
            this.PercContribNegDeductions = percContribNegDeductions;
            this.ValueClaimedAfterContrib = valueClaimedAfterContrib;
            this.ExcepCircumstancesUplift = excepCircumstancesUplift;
            this.PercInterestRate = percInterestRate;
            this.TariffType = tariffType;
            this.SelectDurationOfTheInjury = selectDurationOfTheInjury;
            this.ExcepCircumstancesUpliftPerc = excepCircumstancesUpliftPerc;
            this.ExcepCircumstancesUpliftNote = excepCircumstancesUpliftNote;
        }

        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public LossTypeEnum? LossType { get; set; }

        /// <summary>
        /// EmitDefaultValue is on, so false is written explicitly rather than omitted, unlike the
        /// decimals below.
        /// </summary>
        [DataMember(Name = "evidenceAttached", EmitDefaultValue = true)]
        public bool EvidenceAttached { get; set; }

        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// A zero decimal, including 0.00, equals the default and is omitted, so the JSON shows no
        /// value rather than 0.
        /// </summary>
        [DataMember(Name = "grossValueClaimed", EmitDefaultValue = false)]
        public decimal GrossValueClaimed { get; set; }

        [DataMember(Name = "percContribNegDeductions", EmitDefaultValue = false)]
        public decimal PercContribNegDeductions { get; set; }

        [DataMember(Name = "valueClaimedAfterContrib", EmitDefaultValue = false)]
        public decimal ValueClaimedAfterContrib { get; set; }

        /// <summary>
        /// The property is nullable, so its default is null. Null is omitted but false is written,
        /// which lets the request state a no explicitly.
        /// </summary>
        [DataMember(Name = "excepCircumstancesUplift", EmitDefaultValue = false)]
        public bool? ExcepCircumstancesUplift { get; set; }

        [DataMember(Name = "percInterestRate", EmitDefaultValue = false)]
        public decimal PercInterestRate { get; set; }

        [DataMember(Name = "tariffType", EmitDefaultValue = false)]
        public TariffTypeEnum? TariffType { get; set; }

        [DataMember(Name = "selectDurationOfTheInjury", EmitDefaultValue = false)]
        public SelectDurationOfTheInjuryEnum? SelectDurationOfTheInjury { get; set; }

        /// <summary>
        /// This field, the uplift flag and the note are each written or omitted on their own;
        /// nothing in this class links them.
        /// </summary>
        [DataMember(Name = "excepCircumstancesUpliftPerc", EmitDefaultValue = false)]
        public ExcepCircumstancesUpliftPercEnum? ExcepCircumstancesUpliftPerc { get; set; }

        [DataMember(Name = "excepCircumstancesUpliftNote", EmitDefaultValue = false)]
        public string ExcepCircumstancesUpliftNote { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.courtProceedingsPackPartA")]
    public class CourtProceedingPackRequestCourtProceedingsPackPartA
    {
        /// <summary>
        /// The flag emits defaults, so this part always writes allDisbursementAgreedAndPaid, false
        /// included.
        /// </summary>
        public CourtProceedingPackRequestCourtProceedingsPackPartA(bool allDisbursementAgreedAndPaid = default(bool))
        {
            this.AllDisbursementAgreedAndPaid = allDisbursementAgreedAndPaid;
        }

        [DataMember(Name = "allDisbursementAgreedAndPaid", EmitDefaultValue = true)]
        public bool AllDisbursementAgreedAndPaid { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.courtProceedingsPackPartB")]
    public class CourtProceedingPackRequestCourtProceedingsPackPartB
    {
        /// <summary>
        /// Final offers of zero are omitted on write, and a null fixed costs block is omitted too.
        /// </summary>
        public CourtProceedingPackRequestCourtProceedingsPackPartB(CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts fixedCosts = default(CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts), decimal claimantFinalOffer = default(decimal), decimal defendantFinalOffer = default(decimal))
        {
            this.FixedCosts = fixedCosts;
            this.ClaimantFinalOffer = claimantFinalOffer;
            this.DefendantFinalOffer = defendantFinalOffer;
        }

        [DataMember(Name = "fixedCosts", EmitDefaultValue = false)]
        public CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts FixedCosts { get; set; }

        [DataMember(Name = "claimantFinalOffer", EmitDefaultValue = false)]
        public decimal ClaimantFinalOffer { get; set; }

        [DataMember(Name = "defendantFinalOffer", EmitDefaultValue = false)]
        public decimal DefendantFinalOffer { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.courtProceedingsPackPartB.fixedCosts")]
    public class CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts : CourtProceedingsPackCourtProceedingsPackPartBFixedCosts
    {
        /// <summary>
        /// Both flags go to the base in the same order, and this type adds no members of its own.
        /// </summary>
        public CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts(bool stage1FixedCostsPaid = default(bool), bool stage2FixedCostsPaid = default(bool))
            : base(stage1FixedCostsPaid, stage2FixedCostsPaid)
        {
        }
    }

    [DataContract(Name = "courtProceedingPackRequest.defendantLegalRepresentative")]
    public class CourtProceedingPackRequestDefendantLegalRepresentative
    {
        /// <summary>
        /// hasDefendantNamedLegalRep is always written, false included, while null details are
        /// omitted.
        /// </summary>
        public CourtProceedingPackRequestDefendantLegalRepresentative(bool hasDefendantNamedLegalRep = default(bool), string defendantLegalDetails = default(string))
        {
            this.HasDefendantNamedLegalRep = hasDefendantNamedLegalRep;
            this.DefendantLegalDetails = defendantLegalDetails;
        }

        [DataMember(Name = "hasDefendantNamedLegalRep", EmitDefaultValue = true)]
        public bool HasDefendantNamedLegalRep { get; set; }

        [DataMember(Name = "defendantLegalDetails", EmitDefaultValue = false)]
        public string DefendantLegalDetails { get; set; }
    }

    [DataContract(Name = "courtProceedingPackRequest.disbursmentDisputed")]
    public class CourtProceedingPackRequestDisbursmentDisputed
    {
        public CourtProceedingPackRequestDisbursmentDisputed(List<CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse> disbursementDisputedRequestResponse = default(List<CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse>))
        {
            this.DisbursementDisputedRequestResponse = disbursementDisputedRequestResponse;
        }

        [DataMember(Name = "disbursementDisputedRequestResponse", EmitDefaultValue = false)]
        public List<CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse> DisbursementDisputedRequestResponse { get; set; }
    }

    /// <summary>
    /// Reuses the shared disputed-disbursement shape under the request's own contract name.
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest.disbursmentDisputed.disbursementDisputedRequestResponse")]
    public class CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse : CtDisbursementDisputedRequestResponse
    {
        /// <summary>
        /// The base takes the values in another order: disbursementId first, then the two amounts,
        /// a null fourth argument, and disbursementDisputed last. Any change to either signature
        /// must keep this mapping.
        /// </summary>
        public CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse(decimal amountClaimed = default(decimal), decimal amountPaid = default(decimal), string disbursementDisputed = default(string), int disbursementId = default(int))
            : base(disbursementId, amountClaimed, amountPaid, null, disbursementDisputed)
        {
        }
    }

    /// <summary>
    /// Reuses the shared statement of truth under the request's contract name, with its own
    /// parameter order.
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest.statementOfTruth")]
    public class CourtProceedingPackRequestStatementOfTruth : CtStatementsOfTruth
    {
        /// <summary>
        /// The base receives the two values swapped, with signatoryType first, and a null signatory
        /// is passed on as null.
        /// </summary>
        public CourtProceedingPackRequestStatementOfTruth(bool retainedSignedCopy = default(bool), C16SignatoryType? signatoryType = default(C16SignatoryType?))
            : base(signatoryType, retainedSignedCopy)
        {
        }
    }
}

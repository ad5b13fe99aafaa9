/*
 * Models the defendant's reply to one loss line, plus two subclasses that add only a different
 * contract name, so the same fields can appear at the interim settlement path and the court
 * proceedings path of a claim. Every member is omitted from output when it is null, false or zero.
 */
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The defendant's reply to one loss line of a pack. LossType's enum value is the loss type number itself.
    /// </summary>
    [DataContract(Name = "currentDefendantResponse")]
    public class CurrentDefendantResponse
    {
        /// <summary>
        /// Each value is written as its number in string form, so _7 goes out as "7". Values
        /// outside 0 to 16 have no named member.
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum LossTypeEnum
        {
            [EnumMember(Value = "0")] _0 = 0,
            [EnumMember(Value = "1")] _1 = 1,
            [EnumMember(Value = "2")] _2 = 2,
            [EnumMember(Value = "3")] _3 = 3,
            [EnumMember(Value = "4")] _4 = 4,
            [EnumMember(Value = "5")] _5 = 5,
            [EnumMember(Value = "6")] _6 = 6,
            [EnumMember(Value = "7")] _7 = 7,
            [EnumMember(Value = "8")] _8 = 8,
            [EnumMember(Value = "9")] _9 = 9,
            [EnumMember(Value = "10")] _10 = 10,
            [EnumMember(Value = "11")] _11 = 11,
            [EnumMember(Value = "12")] _12 = 12,
            [EnumMember(Value = "13")] _13 = 13,
            [EnumMember(Value = "14")] _14 = 14,
            [EnumMember(Value = "15")] _15 = 15,
            [EnumMember(Value = "16")] _16 = 16
        }

        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public LossTypeEnum? LossType { get; set; }

        /// <summary>
        /// A non-nullable bool with EmitDefaultValue false, so a false answer is not written at all
        /// and reads back as false when absent.
        /// </summary>
        [DataMember(Name = "isGrossAmountAgreed", EmitDefaultValue = false)]
        public bool IsGrossAmountAgreed { get; set; }

        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        [DataMember(Name = "grossValueOffered", EmitDefaultValue = false)]
        public decimal GrossValueOffered { get; set; }

        /// <summary>
        /// The amounts are stored as received. Nothing here derives ValueOfferedAfterContrib or
        /// AmountInDispute from the offer and the percentage, and any amount of zero is dropped
        /// from the output.
        /// </summary>
        [DataMember(Name = "percContribNegDeductions", EmitDefaultValue = false)]
        public decimal PercContribNegDeductions { get; set; }

        [DataMember(Name = "valueOfferedAfterContrib", EmitDefaultValue = false)]
        public decimal ValueOfferedAfterContrib { get; set; }

        [DataMember(Name = "amountInDispute", EmitDefaultValue = false)]
        public decimal AmountInDispute { get; set; }

        [DataMember(Name = "interest", EmitDefaultValue = false)]
        public decimal Interest { get; set; }
    }

    /// <summary>
    /// Serves as the element type of the interim settlement pack's defendant replies list in the
    /// claim data.
    /// </summary>
    [DataContract(Name = "interimSettlementPack.lossesToDate.defendantReplies.defendantResponse")]
    public class InterimSettlementPackLossesToDateDefendantRepliesDefendantResponse : CurrentDefendantResponse
    {
    }

    [DataContract(Name = "courtProceedingsPack.lossesToDate.defendantReplies.lastDefendantResponse")]
    public class CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse : CurrentDefendantResponse
    {
    }
}

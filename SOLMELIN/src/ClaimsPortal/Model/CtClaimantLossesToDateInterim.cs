using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// This interim variant differs from CtClaimantLossesToDate. LossType is an enum,
    /// EvidenceAttached and ItemBeingPursued are booleans, and it adds PercContribNegDeductions
    /// together with range checks.
    /// </summary>
    [DataContract(Name = "ctClaimantLossesToDateInterim")]
    public class CtClaimantLossesToDateInterim : IValidatableObject
    {
        /// <summary>
        /// Defines the values of LossType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum LossTypeEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,

            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,

            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3,

            /// <summary>
            /// Enum _3 for 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 4,

            /// <summary>
            /// Enum _4 for 4
            /// </summary>
            [EnumMember(Value = "4")]
            _4 = 5,

            /// <summary>
            /// Enum _5 for 5
            /// </summary>
            [EnumMember(Value = "5")]
            _5 = 6,

            /// <summary>
            /// Enum _6 for 6
            /// </summary>
            [EnumMember(Value = "6")]
            _6 = 7,

            /// <summary>
            /// Enum _7 for 7
            /// </summary>
            [EnumMember(Value = "7")]
            _7 = 8,

            /// <summary>
            /// Enum _8 for 8
            /// </summary>
            [EnumMember(Value = "8")]
            _8 = 9,

            /// <summary>
            /// Enum _9 for 9
            /// </summary>
            [EnumMember(Value = "9")]
            _9 = 10,

            /// <summary>
            /// Enum _10 for 10
            /// </summary>
            [EnumMember(Value = "10")]
            _10 = 11,

            /// <summary>
            /// Enum _11 for 11
            /// </summary>
            [EnumMember(Value = "11")]
            _11 = 12,

            /// <summary>
            /// Enum _12 for 12
            /// </summary>
            [EnumMember(Value = "12")]
            _12 = 13,

            /// <summary>
            /// Enum _13 for 13
            /// </summary>
            [EnumMember(Value = "13")]
            _13 = 14,

            /// <summary>
            /// Enum _14 for 14
            /// </summary>
            [EnumMember(Value = "14")]
            _14 = 15,

            /// <summary>
            /// Enum _15 for 15
            /// </summary>
            [EnumMember(Value = "15")]
            _15 = 16,

            /// <summary>
            /// Enum _16 for 16
            /// </summary>
            [EnumMember(Value = "16")]
            _16 = 17
        }

        /// <summary>
        /// Gets or Sets LossType
        /// </summary>
        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public LossTypeEnum? LossType { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantLossesToDateInterim" /> class.
        /// </summary>
        /// <param name="lossType">lossType.</param>
        /// <param name="evidenceAttached">evidenceAttached (default to false).</param>
        /// <param name="comments">comments.</param>
        /// <param name="grossValueClaimed">grossValueClaimed.</param>
        /// <param name="percContribNegDeductions">percContribNegDeductions.</param>
        /// <param name="valueClaimedAfterContrib">valueClaimedAfterContrib.</param>
        /// <param name="percInterestRate">percInterestRate.</param>
        /// <param name="itemBeingPursued">itemBeingPursued (default to false).</param>
        public CtClaimantLossesToDateInterim(LossTypeEnum? lossType = default(LossTypeEnum?), bool evidenceAttached = false, string comments = null, decimal grossValueClaimed = default(decimal), decimal percContribNegDeductions = default(decimal), decimal valueClaimedAfterContrib = default(decimal), decimal percInterestRate = default(decimal), bool itemBeingPursued = false)
        {
            // Both booleans default to false and are always emitted, so false is written
            // explicitly. The decimal fields default to 0 and are omitted when they are 0.
            this.LossType = lossType;
            this.EvidenceAttached = evidenceAttached;
            this.Comments = comments;
            this.GrossValueClaimed = grossValueClaimed;
            this.PercContribNegDeductions = percContribNegDeductions;
            this.ValueClaimedAfterContrib = valueClaimedAfterContrib;
            this.PercInterestRate = percInterestRate;
            this.ItemBeingPursued = itemBeingPursued;
        }

        /// <summary>
        /// Gets or Sets EvidenceAttached
        /// </summary>
        [DataMember(Name = "evidenceAttached", EmitDefaultValue = true)]
        public bool EvidenceAttached { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Gets or Sets GrossValueClaimed
        /// </summary>
        [DataMember(Name = "grossValueClaimed", EmitDefaultValue = false)]
        public decimal GrossValueClaimed { get; set; }

        /// <summary>
        /// Gets or Sets PercContribNegDeductions
        /// </summary>
        [DataMember(Name = "percContribNegDeductions", EmitDefaultValue = false)]
        public decimal PercContribNegDeductions { get; set; }

        /// <summary>
        /// Gets or Sets ValueClaimedAfterContrib
        /// </summary>
        [DataMember(Name = "valueClaimedAfterContrib", EmitDefaultValue = false)]
        public decimal ValueClaimedAfterContrib { get; set; }

        /// <summary>
        /// Gets or Sets PercInterestRate
        /// </summary>
        [DataMember(Name = "percInterestRate", EmitDefaultValue = false)]
        public decimal PercInterestRate { get; set; }

        /// <summary>
        /// Gets or Sets ItemBeingPursued
        /// </summary>
        [DataMember(Name = "itemBeingPursued", EmitDefaultValue = true)]
        public bool ItemBeingPursued { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtClaimantLossesToDateInterim {\n");
            // A set LossType prints its member name, such as _3, and not the wire string "3" that
            // the JSON uses.
            sb.Append("  LossType: ").Append(LossType).Append("\n");
            sb.Append("  EvidenceAttached: ").Append(EvidenceAttached).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("  GrossValueClaimed: ").Append(GrossValueClaimed).Append("\n");
            sb.Append("  PercContribNegDeductions: ").Append(PercContribNegDeductions).Append("\n");
            sb.Append("  ValueClaimedAfterContrib: ").Append(ValueClaimedAfterContrib).Append("\n");
            sb.Append("  PercInterestRate: ").Append(PercInterestRate).Append("\n");
            sb.Append("  ItemBeingPursued: ").Append(ItemBeingPursued).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Comments may hold up to 500 characters. A null comment passes this check and is left
            // out of the JSON.
            if (this.Comments != null && this.Comments.Length > 500)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            if (this.Comments != null && this.Comments.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // PercContribNegDeductions (decimal) maximum
            if(this.PercContribNegDeductions > (decimal)100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PercContribNegDeductions, must be a value less than or equal to 100.", new [] { "PercContribNegDeductions" });
            }

            // PercContribNegDeductions (decimal) minimum
            if(this.PercContribNegDeductions < (decimal)0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PercContribNegDeductions, must be a value greater than or equal to 0.", new [] { "PercContribNegDeductions" });
            }

            // PercInterestRate (decimal) maximum
            if(this.PercInterestRate > (decimal)100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PercInterestRate, must be a value less than or equal to 100.", new [] { "PercInterestRate" });
            }

            // PercInterestRate (decimal) minimum
            if(this.PercInterestRate < (decimal)0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PercInterestRate, must be a value greater than or equal to 0.", new [] { "PercInterestRate" });
            }

            // Each bound is tested on its own, so a single value can fail at most one of its two
            // range checks. Results are yielded lazily in the order the checks appear.
            yield break;
        }
    }
}

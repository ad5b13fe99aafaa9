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
    /// This record carries the amounts as plain decimals, with LossType as a free string and
    /// EvidenceAttached as an int.
    /// </summary>
    [DataContract(Name = "ctClaimantLossesToDate")]
    public class CtClaimantLossesToDate : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CtClaimantLossesToDate" /> class.
        /// </summary>
        /// <param name="lossType">lossType.</param>
        /// <param name="evidenceAttached">evidenceAttached.</param>
        /// <param name="comments">comments.</param>
        /// <param name="grossValueClaimed">grossValueClaimed.</param>
        /// <param name="valueClaimedAfterContrib">valueClaimedAfterContrib.</param>
        /// <param name="percInterestRate">percInterestRate.</param>
        /// <param name="itemBeingPursued">itemBeingPursued.</param>
        /// <param name="agreedInS2SP">agreedInS2SP (default to false).</param>
        public CtClaimantLossesToDate(string lossType = null, int evidenceAttached = default(int), string comments = null, decimal grossValueClaimed = default(decimal), decimal valueClaimedAfterContrib = default(decimal), decimal percInterestRate = default(decimal), decimal itemBeingPursued = default(decimal), bool agreedInS2SP = false)
        {
            // The numeric arguments default to zero and LossType and Comments to null. Apart from
            // AgreedInS2SP, each of these defaults is dropped from the JSON.
            this.LossType = lossType;
            // EvidenceAttached is an int that does not emit its default, so a count of 0 is not
            // written to the JSON at all.
            this.EvidenceAttached = evidenceAttached;
            this.Comments = comments;
            // With EmitDefaultValue = false, a value of exactly 0 is omitted on serialization. A
            // zero claim therefore cannot be told apart from an unset one once it is in JSON.
            this.GrossValueClaimed = grossValueClaimed;
            this.ValueClaimedAfterContrib = valueClaimedAfterContrib;
            this.PercInterestRate = percInterestRate;
            this.ItemBeingPursued = itemBeingPursued;
            // AgreedInS2SP emits its default, so false always appears in the JSON, unlike the
            // other fields of this record.
            this.AgreedInS2SP = agreedInS2SP;
        }

        /// <summary>
        /// Gets or Sets LossType
        /// </summary>
        [DataMember(Name = "lossType", EmitDefaultValue = false)]
        public string LossType { get; set; }

        /// <summary>
        /// Gets or Sets EvidenceAttached
        /// </summary>
        [DataMember(Name = "evidenceAttached", EmitDefaultValue = false)]
        public int EvidenceAttached { get; set; }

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
        [DataMember(Name = "itemBeingPursued", EmitDefaultValue = false)]
        public decimal ItemBeingPursued { get; set; }

        /// <summary>
        /// Gets or Sets AgreedInS2SP
        /// </summary>
        [DataMember(Name = "agreedInS2SP", EmitDefaultValue = true)]
        public bool AgreedInS2SP { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Decimals are appended through the current culture's formatting, so the separator
            // shown here can differ from the one in the JSON output.
            var sb = new StringBuilder();
            sb.Append("class CtClaimantLossesToDate {\n");
            sb.Append("  LossType: ").Append(LossType).Append("\n");
            sb.Append("  EvidenceAttached: ").Append(EvidenceAttached).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("  GrossValueClaimed: ").Append(GrossValueClaimed).Append("\n");
            sb.Append("  ValueClaimedAfterContrib: ").Append(ValueClaimedAfterContrib).Append("\n");
            sb.Append("  PercInterestRate: ").Append(PercInterestRate).Append("\n");
            sb.Append("  ItemBeingPursued: ").Append(ItemBeingPursued).Append("\n");
            sb.Append("  AgreedInS2SP: ").Append(AgreedInS2SP).Append("\n");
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
            // No rule constrains this record: any lengths, any negative amounts and any rates
            // pass, and an empty sequence is always returned.
            yield break;
        }
    }
}

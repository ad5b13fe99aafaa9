/*
 * Holds a court proceedings pack as a plain data contract: nine nested part objects are set
 * through a constructor whose arguments are all optional, exposed as read-write properties, and
 * turned into text in two ways. ToString builds a labelled line for each property, while ToJson
 * hands the whole object graph to Newtonsoft.Json, which reads the DataContract and DataMember
 * attributes for key names and for which members to write. No state is shared and no call order is
 * needed. Any property may be null at any time, and validation reports nothing, so nothing here
 * checks that a pack is complete.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Because the class carries DataContract, Newtonsoft.Json serializes only members marked
    /// DataMember, under their Name values such as claimantRepresentative, so renaming a C#
    /// property leaves the JSON key unchanged, while changing a Name value changes the wire format.
    /// </summary>
    [DataContract(Name = "courtProceedingsPack")]
    public class CourtProceedingsPack : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPack" /> class.
        /// </summary>
        /// <param name="claimantRepresentative">claimantRepresentative.</param>
        /// <param name="defendantRepresentative">defendantRepresentative.</param>
        /// <param name="lossesToDate">lossesToDate.</param>
        /// <param name="courtProceedingsPackPartA">courtProceedingsPackPartA.</param>
        /// <param name="disbursmentDisputed">disbursmentDisputed.</param>
        /// <param name="courtProceedingsPackPartB">courtProceedingsPackPartB.</param>
        /// <param name="statementOfTruth">statementOfTruth.</param>
        /// <param name="phase2ClaimantDefendantDates">phase2ClaimantDefendantDates.</param>
        /// <param name="claimAndClaimantDetails">claimAndClaimantDetails.</param>
        public CourtProceedingsPack(CourtProceedingsPackClaimantRepresentative claimantRepresentative = default(CourtProceedingsPackClaimantRepresentative), CourtProceedingsPackDefendantRepresentative defendantRepresentative = default(CourtProceedingsPackDefendantRepresentative), CourtProceedingsPackLossesToDate lossesToDate = default(CourtProceedingsPackLossesToDate), CourtProceedingsPackCourtProceedingsPackPartA courtProceedingsPackPartA = default(CourtProceedingsPackCourtProceedingsPackPartA), CourtProceedingsPackDisbursmentDisputed disbursmentDisputed = default(CourtProceedingsPackDisbursmentDisputed), CourtProceedingsPackCourtProceedingsPackPartB courtProceedingsPackPartB = default(CourtProceedingsPackCourtProceedingsPackPartB), CtStatementsOfTruth statementOfTruth = default(CtStatementsOfTruth), CourtProceedingsPackPhase2ClaimantDefendantDates phase2ClaimantDefendantDates = default(CourtProceedingsPackPhase2ClaimantDefendantDates), CourtProceedingsPackClaimAndClaimantDetails claimAndClaimantDetails = default(CourtProceedingsPackClaimAndClaimantDetails))
        {
            // Each argument defaults to null, so new CourtProceedingsPack() gives a pack with
            // every part null; the constructor stores the references as given without copying or
            // checking them, so a caller that later changes a passed part also changes this pack.
            this.ClaimantRepresentative = claimantRepresentative;
            this.DefendantRepresentative = defendantRepresentative;
            this.LossesToDate = lossesToDate;
            this.CourtProceedingsPackPartA = courtProceedingsPackPartA;
            this.DisbursmentDisputed = disbursmentDisputed;
            this.CourtProceedingsPackPartB = courtProceedingsPackPartB;
            this.StatementOfTruth = statementOfTruth;
            this.Phase2ClaimantDefendantDates = phase2ClaimantDefendantDates;
            this.ClaimAndClaimantDetails = claimAndClaimantDetails;
        }

        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public CourtProceedingsPackClaimantRepresentative ClaimantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets DefendantRepresentative
        /// </summary>
        [DataMember(Name = "defendantRepresentative", EmitDefaultValue = false)]
        public CourtProceedingsPackDefendantRepresentative DefendantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets LossesToDate
        /// </summary>
        [DataMember(Name = "lossesToDate", EmitDefaultValue = false)]
        public CourtProceedingsPackLossesToDate LossesToDate { get; set; }

        /// <summary>
        /// Gets or Sets CourtProceedingsPackPartA
        /// </summary>
        [DataMember(Name = "courtProceedingsPackPartA", EmitDefaultValue = false)]
        public CourtProceedingsPackCourtProceedingsPackPartA CourtProceedingsPackPartA { get; set; }

        /// <summary>
        /// Gets or Sets DisbursmentDisputed
        /// </summary>
        [DataMember(Name = "disbursmentDisputed", EmitDefaultValue = false)]
        public CourtProceedingsPackDisbursmentDisputed DisbursmentDisputed { get; set; }

        /// <summary>
        /// Gets or Sets CourtProceedingsPackPartB
        /// </summary>
        [DataMember(Name = "courtProceedingsPackPartB", EmitDefaultValue = false)]
        public CourtProceedingsPackCourtProceedingsPackPartB CourtProceedingsPackPartB { get; set; }

        /// <summary>
        /// Gets or Sets StatementOfTruth
        /// </summary>
        [DataMember(Name = "statementOfTruth", EmitDefaultValue = false)]
        public CtStatementsOfTruth StatementOfTruth { get; set; }

        /// <summary>
        /// Gets or Sets Phase2ClaimantDefendantDates
        /// </summary>
        [DataMember(Name = "phase2ClaimantDefendantDates", EmitDefaultValue = false)]
        public CourtProceedingsPackPhase2ClaimantDefendantDates Phase2ClaimantDefendantDates { get; set; }

        /// <summary>
        /// Gets or Sets ClaimAndClaimantDetails
        /// </summary>
        [DataMember(Name = "claimAndClaimantDetails", EmitDefaultValue = false)]
        public CourtProceedingsPackClaimAndClaimantDetails ClaimAndClaimantDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // StringBuilder.Append(object) writes nothing for a null part, so an unset property
            // shows only its label, for example "  LossesToDate: " followed by a newline.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPack {\n");
            // A non-null part is appended through its own ToString; for the nested model types
            // shown here that is a multi-line "class ... { }" block, placed after the label with
            // no extra indentation.
            sb.Append("  ClaimantRepresentative: ").Append(ClaimantRepresentative).Append("\n");
            sb.Append("  DefendantRepresentative: ").Append(DefendantRepresentative).Append("\n");
            sb.Append("  LossesToDate: ").Append(LossesToDate).Append("\n");
            sb.Append("  CourtProceedingsPackPartA: ").Append(CourtProceedingsPackPartA).Append("\n");
            sb.Append("  DisbursmentDisputed: ").Append(DisbursmentDisputed).Append("\n");
            sb.Append("  CourtProceedingsPackPartB: ").Append(CourtProceedingsPackPartB).Append("\n");
            sb.Append("  StatementOfTruth: ").Append(StatementOfTruth).Append("\n");
            sb.Append("  Phase2ClaimantDefendantDates: ").Append(Phase2ClaimantDefendantDates).Append("\n");
            sb.Append("  ClaimAndClaimantDetails: ").Append(ClaimAndClaimantDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // EmitDefaultValue = false on every member makes Newtonsoft.Json leave out null parts
            // instead of writing null, so a pack with no parts set serializes as {}; Indented adds
            // line breaks and spaces but changes no content.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Returns an empty sequence, so Validator finds no object-level errors here; the
            // properties carry no DataAnnotations attributes and nested parts are not validated
            // from this method, so any mix of null or filled parts passes.
            yield break;
        }
    }
}

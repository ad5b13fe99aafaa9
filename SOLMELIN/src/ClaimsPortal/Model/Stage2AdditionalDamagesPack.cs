using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Second-stage damages pack, a container of nested parts. Each part is optional, and a null
    /// part is left out of the JSON. A pack built with no arguments therefore serialises to {}.
    /// </summary>
    [DataContract(Name = "stage2AdditionalDamagesPack")]
    public class Stage2AdditionalDamagesPack : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2AdditionalDamagesPack" /> class.
        /// </summary>
        /// <param name="claimantRepresentative">claimantRepresentative (default to null).</param>
        /// <param name="defendantRepresentative">defendantRepresentative (default to null).</param>
        /// <param name="medicalReport">medicalReport (default to null).</param>
        /// <param name="lossesToDate">lossesToDate (default to null).</param>
        /// <param name="agreementData">agreementData (default to null).</param>
        /// <param name="lastExtendedTime">lastExtendedTime (default to null).</param>
        /// <param name="statementOfTruth">statementOfTruth (default to null).</param>
        /// <param name="phase2ClaimantDefendantDates">phase2ClaimantDefendantDates (default to null).</param>
        public Stage2AdditionalDamagesPack(Stage2AdditionalDamagesPackClaimantRepresentative claimantRepresentative = default(Stage2AdditionalDamagesPackClaimantRepresentative), Stage2AdditionalDamagesPackDefendantRepresentative defendantRepresentative = default(Stage2AdditionalDamagesPackDefendantRepresentative), Stage2AdditionalDamagesPackMedicalReport medicalReport = default(Stage2AdditionalDamagesPackMedicalReport), Stage2AdditionalDamagesPackLossesToDate lossesToDate = default(Stage2AdditionalDamagesPackLossesToDate), Stage2AdditionalDamagesPackAgreementData agreementData = default(Stage2AdditionalDamagesPackAgreementData), Stage2AdditionalDamagesPackLastExtendedTime lastExtendedTime = default(Stage2AdditionalDamagesPackLastExtendedTime), CtStatementsOfTruth statementOfTruth = default(CtStatementsOfTruth), Stage2AdditionalDamagesPackPhase2ClaimantDefendantDates phase2ClaimantDefendantDates = default(Stage2AdditionalDamagesPackPhase2ClaimantDefendantDates))
        {
            // Parts are stored by reference, not copied. The same object placed in two packs is
            // shared, and editing it changes both.
            ClaimantRepresentative = claimantRepresentative;
            DefendantRepresentative = defendantRepresentative;
            MedicalReport = medicalReport;
            LossesToDate = lossesToDate;
            AgreementData = agreementData;
            LastExtendedTime = lastExtendedTime;
            StatementOfTruth = statementOfTruth;
            Phase2ClaimantDefendantDates = phase2ClaimantDefendantDates;
        }

        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackClaimantRepresentative ClaimantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets DefendantRepresentative
        /// </summary>
        [DataMember(Name = "defendantRepresentative", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackDefendantRepresentative DefendantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets MedicalReport
        /// </summary>
        [DataMember(Name = "medicalReport", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackMedicalReport MedicalReport { get; set; }

        /// <summary>
        /// Gets or Sets LossesToDate
        /// </summary>
        [DataMember(Name = "lossesToDate", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackLossesToDate LossesToDate { get; set; }

        /// <summary>
        /// Gets or Sets AgreementData
        /// </summary>
        [DataMember(Name = "agreementData", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackAgreementData AgreementData { get; set; }

        /// <summary>
        /// Gets or Sets LastExtendedTime
        /// </summary>
        [DataMember(Name = "lastExtendedTime", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackLastExtendedTime LastExtendedTime { get; set; }

        /// <summary>
        /// Gets or Sets StatementOfTruth
        /// </summary>
        [DataMember(Name = "statementOfTruth", EmitDefaultValue = false)]
        public CtStatementsOfTruth StatementOfTruth { get; set; }

        /// <summary>
        /// Gets or Sets Phase2ClaimantDefendantDates
        /// </summary>
        [DataMember(Name = "phase2ClaimantDefendantDates", EmitDefaultValue = false)]
        public Stage2AdditionalDamagesPackPhase2ClaimantDefendantDates Phase2ClaimantDefendantDates { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2AdditionalDamagesPack {\n");
            // Each part prints through its own ToString. A null part leaves the label with an
            // empty value.
            sb.Append("  ClaimantRepresentative: ").Append(ClaimantRepresentative).Append("\n");
            sb.Append("  DefendantRepresentative: ").Append(DefendantRepresentative).Append("\n");
            sb.Append("  MedicalReport: ").Append(MedicalReport).Append("\n");
            sb.Append("  LossesToDate: ").Append(LossesToDate).Append("\n");
            sb.Append("  AgreementData: ").Append(AgreementData).Append("\n");
            sb.Append("  LastExtendedTime: ").Append(LastExtendedTime).Append("\n");
            sb.Append("  StatementOfTruth: ").Append(StatementOfTruth).Append("\n");
            sb.Append("  Phase2ClaimantDefendantDates: ").Append(Phase2ClaimantDefendantDates).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Nested parts are serialised recursively under their own DataMember names, indented.
            // Null parts are omitted at every level.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields nothing. The nested parts, including the reply records whose comments carry a
            // length rule, are not validated through this pack. Validate them directly.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Root of the settlement pack. DataContract makes serialisation opt-in. Newtonsoft.Json
    /// honours these attributes, so only properties marked DataMember are written, and they use
    /// their camel-case Name values rather than the C# property names.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack")]
    public class Stage2SettlementPack:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPack" /> class.
        /// </summary>
        /// <param name="claimantRepresentative">claimantRepresentative.</param>
        /// <param name="defendantRepresentative">defendantRepresentative.</param>
        /// <param name="medicalReport">medicalReport.</param>
        /// <param name="lossesToDate">lossesToDate.</param>
        /// <param name="agreementData">agreementData.</param>
        /// <param name="lastExtendedTime">lastExtendedTime.</param>
        /// <param name="statementOfTruth">statementOfTruth.</param>
        /// <param name="phase2ClaimantDefendantDates">phase2ClaimantDefendantDates.</param>
        public Stage2SettlementPack(Stage2SettlementPackClaimantRepresentative claimantRepresentative = default(Stage2SettlementPackClaimantRepresentative), Stage2SettlementPackDefendantRepresentative defendantRepresentative = default(Stage2SettlementPackDefendantRepresentative), Stage2SettlementPackMedicalReport medicalReport = default(Stage2SettlementPackMedicalReport), Stage2SettlementPackLossesToDate lossesToDate = default(Stage2SettlementPackLossesToDate), Stage2SettlementPackAgreementData agreementData = default(Stage2SettlementPackAgreementData), Stage2SettlementPackLastExtendedTime lastExtendedTime = default(Stage2SettlementPackLastExtendedTime), CtStatementsOfTruth statementOfTruth = default(CtStatementsOfTruth), Stage2SettlementPackPhase2ClaimantDefendantDates phase2ClaimantDefendantDates = default(Stage2SettlementPackPhase2ClaimantDefendantDates))
        {
            // Every argument is optional, and any one left out stays null. Each member has
            // EmitDefaultValue = false, so a null section is left out of the JSON instead of being
            // written as null. The references are stored as given, so the caller's objects are
            // shared with this pack, not copied.
            this.ClaimantRepresentative = claimantRepresentative;
            this.DefendantRepresentative = defendantRepresentative;
            this.MedicalReport = medicalReport;
            this.LossesToDate = lossesToDate;
            this.AgreementData = agreementData;
            this.LastExtendedTime = lastExtendedTime;
            this.StatementOfTruth = statementOfTruth;
            this.Phase2ClaimantDefendantDates = phase2ClaimantDefendantDates;
        }
        
        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", EmitDefaultValue = false)]
        public Stage2SettlementPackClaimantRepresentative ClaimantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets DefendantRepresentative
        /// </summary>
        [DataMember(Name = "defendantRepresentative", EmitDefaultValue = false)]
        public Stage2SettlementPackDefendantRepresentative DefendantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets MedicalReport
        /// </summary>
        [DataMember(Name = "medicalReport", EmitDefaultValue = false)]
        public Stage2SettlementPackMedicalReport MedicalReport { get; set; }

        /// <summary>
        /// Gets or Sets LossesToDate
        /// </summary>
        [DataMember(Name = "lossesToDate", EmitDefaultValue = false)]
        public Stage2SettlementPackLossesToDate LossesToDate { get; set; }

        /// <summary>
        /// Gets or Sets AgreementData
        /// </summary>
        [DataMember(Name = "agreementData", EmitDefaultValue = false)]
        public Stage2SettlementPackAgreementData AgreementData { get; set; }

        /// <summary>
        /// Gets or Sets LastExtendedTime
        /// </summary>
        [DataMember(Name = "lastExtendedTime", EmitDefaultValue = false)]
        public Stage2SettlementPackLastExtendedTime LastExtendedTime { get; set; }

        /// <summary>
        /// Gets or Sets StatementOfTruth
        /// </summary>
        [DataMember(Name = "statementOfTruth", EmitDefaultValue = false)]
        public CtStatementsOfTruth StatementOfTruth { get; set; }

        /// <summary>
        /// Gets or Sets Phase2ClaimantDefendantDates
        /// </summary>
        [DataMember(Name = "phase2ClaimantDefendantDates", EmitDefaultValue = false)]
        public Stage2SettlementPackPhase2ClaimantDefendantDates Phase2ClaimantDefendantDates { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPack {\n");
            // Append(object) calls each section's own ToString and inserts its multi-line output
            // without extra indentation. A null section prints as an empty value.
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
            // Serialises with the DataContract names and omissions described above, indented. It
            // is virtual, so a derived type can replace the output.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields no results. Validator does not descend into properties, so the length and
            // pattern checks of the nested sections run only when each section is validated on its
            // own.
            yield break;
        }
    }
}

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
    /// Final outcome of the exchange: the agreed figures, whether agreement was reached, and the
    /// pack decision.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.agreementData.finalAgreementDetails")]
    public class Stage2SettlementPackAgreementDataFinalAgreementDetails:  IValidatableObject
    {
        /// <summary>
        /// Gets or Sets SettlementPackDecision
        /// </summary>
        [DataMember(Name = "settlementPackDecision", EmitDefaultValue = false)]
        public C20SettlementPackDecision? SettlementPackDecision { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAgreementDataFinalAgreementDetails" /> class.
        /// </summary>
        /// <param name="agreementDetails">agreementDetails.</param>
        /// <param name="agreementReached">agreementReached.</param>
        /// <param name="settlementPackDecision">settlementPackDecision.</param>
        public Stage2SettlementPackAgreementDataFinalAgreementDetails(Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails agreementDetails = default(Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails), bool agreementReached = default(bool), C20SettlementPackDecision? settlementPackDecision = default(C20SettlementPackDecision?))
        {
            this.AgreementDetails = agreementDetails;
            // AgreementReached is the only member here with EmitDefaultValue = true, so false is
            // still written as "agreementReached": false instead of being dropped.
            this.AgreementReached = agreementReached;
            // The decision is nullable, so "not set" is distinct from every enum value. Null is
            // left out of the JSON.
            this.SettlementPackDecision = settlementPackDecision;
        }
        
        /// <summary>
        /// Gets or Sets AgreementDetails
        /// </summary>
        [DataMember(Name = "agreementDetails", EmitDefaultValue = false)]
        public Stage2SettlementPackAgreementDataFinalAgreementDetailsAgreementDetails AgreementDetails { get; set; }

        /// <summary>
        /// Gets or Sets AgreementReached
        /// </summary>
        [DataMember(Name = "agreementReached", EmitDefaultValue = true)]
        public bool AgreementReached { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackAgreementDataFinalAgreementDetails {\n");
            sb.Append("  AgreementDetails: ").Append(AgreementDetails).Append("\n");
            sb.Append("  AgreementReached: ").Append(AgreementReached).Append("\n");
            // A null decision prints as an empty value.
            sb.Append("  SettlementPackDecision: ").Append(SettlementPackDecision).Append("\n");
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
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields no results. The Comments limit inside AgreementDetails applies only when that
            // object is validated itself.
            yield break;
        }
    }
}

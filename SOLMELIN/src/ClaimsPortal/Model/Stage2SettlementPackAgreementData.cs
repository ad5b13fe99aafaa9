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
    /// Holds the two lists of replies exchanged between the sides, plus the final agreement. The
    /// same opt-in DataContract rules apply, so only members marked DataMember reach the JSON.
    /// </summary>
    [DataContract(Name = "stage2SettlementPack.agreementData")]
    public class Stage2SettlementPackAgreementData:  IValidatableObject
    {
        
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAgreementData" /> class.
        /// </summary>
        /// <param name="claimantResponsesToDefendantReplies">claimantResponsesToDefendantReplies.</param>
        /// <param name="defendantResponsesToClaimantReplies">defendantResponsesToClaimantReplies.</param>
        /// <param name="finalAgreementDetails">finalAgreementDetails.</param>
        public Stage2SettlementPackAgreementData(List<Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies> claimantResponsesToDefendantReplies = default(List<Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies>), List<Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies> defendantResponsesToClaimantReplies = default(List<Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies>), Stage2SettlementPackAgreementDataFinalAgreementDetails finalAgreementDetails = default(Stage2SettlementPackAgreementDataFinalAgreementDetails))
        {
            // The lists are kept by reference, so entries the caller adds afterwards also appear
            // here and in ToJson. A null list is left out of the JSON, but an empty list is still
            // written as [].
            this.ClaimantResponsesToDefendantReplies = claimantResponsesToDefendantReplies;
            this.DefendantResponsesToClaimantReplies = defendantResponsesToClaimantReplies;
            this.FinalAgreementDetails = finalAgreementDetails;
        }
        
        /// <summary>
        /// Gets or Sets ClaimantResponsesToDefendantReplies
        /// </summary>
        [DataMember(Name = "claimantResponsesToDefendantReplies", EmitDefaultValue = false)]
        public List<Stage2SettlementPackAgreementDataClaimantResponsesToDefendantReplies> ClaimantResponsesToDefendantReplies { get; set; }

        /// <summary>
        /// Gets or Sets DefendantResponsesToClaimantReplies
        /// </summary>
        [DataMember(Name = "defendantResponsesToClaimantReplies", EmitDefaultValue = false)]
        public List<Stage2SettlementPackAgreementDataDefendantResponsesToClaimantReplies> DefendantResponsesToClaimantReplies { get; set; }

        /// <summary>
        /// Gets or Sets FinalAgreementDetails
        /// </summary>
        [DataMember(Name = "finalAgreementDetails", EmitDefaultValue = false)]
        public Stage2SettlementPackAgreementDataFinalAgreementDetails FinalAgreementDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackAgreementData {\n");
            // List<T> does not override ToString, so these two lines show the list's type name,
            // not its entries.
            sb.Append("  ClaimantResponsesToDefendantReplies: ").Append(ClaimantResponsesToDefendantReplies).Append("\n");
            sb.Append("  DefendantResponsesToClaimantReplies: ").Append(DefendantResponsesToClaimantReplies).Append("\n");
            sb.Append("  FinalAgreementDetails: ").Append(FinalAgreementDetails).Append("\n");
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
            // Yields nothing. Each entry in both lists carries its own Comments check and has to
            // be validated separately.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctSettlementPackAgreement
    /// </summary>
    [DataContract(Name = "ctSettlementPackAgreement")]
    public class CtSettlementPackAgreement : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtSettlementPackAgreement" /> class.
        /// </summary>
        /// <param name="agreementDetails">AgreementDetails.</param>
        /// <param name="settlementPackDecision">SettlementPackDecision.</param>
        public CtSettlementPackAgreement(CtAgreementDetails agreementDetails = default(CtAgreementDetails), C20SettlementPackDecision? settlementPackDecision = default(C20SettlementPackDecision?))
        {
            // Both parts are optional. The decision is nullable, so an unset decision is left out
            // of the JSON rather than sent as the enum's zero value.
            this.AgreementDetails = agreementDetails;
            this.SettlementPackDecision = settlementPackDecision;
        }
        
        /// <summary>
        /// Gets or Sets AgreementDetails
        /// </summary>
        [DataMember(Name="agreementDetails", EmitDefaultValue=false)]
        public CtAgreementDetails AgreementDetails { get; set; }

        /// <summary>
        /// Gets or Sets SettlementPackDecision
        /// </summary>
        [DataMember(Name="settlementPackDecision", EmitDefaultValue=false)]
        public C20SettlementPackDecision? SettlementPackDecision { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtSettlementPackAgreement {\n");
            // AgreementDetails prints through its own ToString. A null one prints nothing after
            // the label.
            sb.Append("  AgreementDetails: ").Append(AgreementDetails).Append("\n");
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
            // A decision that has been set is written using that enum type's own serialisation
            // attributes.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Nested AgreementDetails is not validated from here. A caller must validate it
            // separately if that is needed.
            yield break;
        }
    }

}

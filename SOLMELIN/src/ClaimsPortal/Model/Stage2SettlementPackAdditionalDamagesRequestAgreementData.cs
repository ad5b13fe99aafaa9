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
    /// The agreement-data part of the stage 2 additional-damages pack. It holds only the final
    /// agreement details.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequest.agreementData")]
    public class Stage2SettlementPackAdditionalDamagesRequestAgreementData : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAdditionalDamagesRequestAgreementData" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected Stage2SettlementPackAdditionalDamagesRequestAgreementData() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAdditionalDamagesRequestAgreementData" /> class.
        /// </summary>
        /// <param name="finalAgreementDetails">finalAgreementDetails (required).</param>
        public Stage2SettlementPackAdditionalDamagesRequestAgreementData(Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails finalAgreementDetails = default(Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails))
        {
            // to ensure "finalAgreementDetails" is required (not null)
            if (finalAgreementDetails == null)
            {
                // Throws before the property is set, so no instance exists with a null
                // FinalAgreementDetails after this constructor.
                throw new ArgumentNullException("finalAgreementDetails is a required property for Stage2SettlementPackAdditionalDamagesRequestAgreementData and cannot be null");
            }
            else
            {
                // The reference is stored as is. The same object is shared with the caller.
                this.FinalAgreementDetails = finalAgreementDetails;
            }
        }

        /// <summary>
        /// Gets or Sets FinalAgreementDetails
        /// </summary>
        [DataMember(Name = "finalAgreementDetails", IsRequired = true, EmitDefaultValue = true)]
        public Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails FinalAgreementDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackAdditionalDamagesRequestAgreementData {\n");
            // Uses the nested type's ToString, so its text is embedded here.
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
            // Deserialization through the protected constructor can yield a null
            // FinalAgreementDetails if the JSON holds null for it.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so validation does not re-check the non-null rule.
            yield break;
        }
    }
}

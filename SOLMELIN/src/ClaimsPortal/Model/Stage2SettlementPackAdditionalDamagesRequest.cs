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
    /// Top of the stage 2 additional-damages settlement pack. Both parts are required.
    /// </summary>
    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequest")]
    public class Stage2SettlementPackAdditionalDamagesRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAdditionalDamagesRequest" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected Stage2SettlementPackAdditionalDamagesRequest() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="Stage2SettlementPackAdditionalDamagesRequest" /> class.
        /// </summary>
        /// <param name="claimantLosses">claimantLosses (required).</param>
        /// <param name="agreementData">agreementData (required).</param>
        public Stage2SettlementPackAdditionalDamagesRequest(Stage2SettlementPackAdditionalDamagesRequestClaimantLosses claimantLosses = default(Stage2SettlementPackAdditionalDamagesRequestClaimantLosses), Stage2SettlementPackAdditionalDamagesRequestAgreementData agreementData = default(Stage2SettlementPackAdditionalDamagesRequestAgreementData))
        {
            // to ensure "claimantLosses" is required (not null)
            if (claimantLosses == null)
            {
                // Checked first. A caller with both arguments null sees only this error.
                throw new ArgumentNullException("claimantLosses is a required property for Stage2SettlementPackAdditionalDamagesRequest and cannot be null");
            }
            else
            {
                // Stored as passed, with no copy, so the caller still shares this object.
                this.ClaimantLosses = claimantLosses;
            }

            // to ensure "agreementData" is required (not null)
            if (agreementData == null)
            {
                // Reached only once claimantLosses has passed. Nothing is assigned before both
                // checks succeed.
                throw new ArgumentNullException("agreementData is a required property for Stage2SettlementPackAdditionalDamagesRequest and cannot be null");
            }
            else
            {
                this.AgreementData = agreementData;
            }
        }

        /// <summary>
        /// Gets or Sets ClaimantLosses
        /// </summary>
        [DataMember(Name = "claimantLosses", IsRequired = true, EmitDefaultValue = true)]
        public Stage2SettlementPackAdditionalDamagesRequestClaimantLosses ClaimantLosses { get; set; }

        /// <summary>
        /// Gets or Sets AgreementData
        /// </summary>
        [DataMember(Name = "agreementData", IsRequired = true, EmitDefaultValue = true)]
        public Stage2SettlementPackAdditionalDamagesRequestAgreementData AgreementData { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class Stage2SettlementPackAdditionalDamagesRequest {\n");
            // The nested objects supply their own text, so the output is a nested block.
            sb.Append("  ClaimantLosses: ").Append(ClaimantLosses).Append("\n");
            sb.Append("  AgreementData: ").Append(AgreementData).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Objects built by Newtonsoft through the protected constructor skip the null checks.
            // IsRequired demands the key but still accepts a null value.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so the non-null rule holds only for the public constructor.
            yield break;
        }
    }
}

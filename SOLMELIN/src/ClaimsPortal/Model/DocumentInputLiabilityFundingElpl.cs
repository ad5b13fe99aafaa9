using System;
using System.Linq;
using System.Text.Json;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Shares the contract name "documentInput.liabilityFunding" with
    /// DocumentInputLiabilityFunding. Only the liability type differs; the funding type is the same
    /// class in both.
    /// </summary>
    [DataContract(Name = "documentInput.liabilityFunding")]
    public class DocumentInputLiabilityFundingElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputLiabilityFundingElpl" /> class.
        /// </summary>
        /// <param name="liabilityElpl">liability (required).</param>
        /// <param name="funding">funding.</param>
        [JsonConstructorAttribute]
        protected DocumentInputLiabilityFundingElpl() { }
        /// <summary>
        /// Only the liability argument is checked, so the default call throws. Funding may be null.
        /// </summary>
        public DocumentInputLiabilityFundingElpl(CtInputLiabilityElpl liabilityElpl = default, DocumentInputLiabilityFundingFunding funding = default)
        {
            // to ensure "liability" is required (not null)
            if (liabilityElpl == null)
            {
                // The text is passed as paramName, not as the message.
                throw new ArgumentNullException("liability is a required property for DocumentInputLiabilityFunding and cannot be null");
            }
            else
            {
                this.LiabilityElpl = liabilityElpl;
            }
            // Funding is assigned without a null check. When it is null it is dropped from the
            // JSON because EmitDefaultValue is false.
            this.Funding = funding;
        }

        /// <summary>
        /// Gets or Sets Liability
        /// </summary>
        [DataMember(Name = "liability", IsRequired = true, EmitDefaultValue = true)]
        public CtInputLiabilityElpl LiabilityElpl { get; set; }

        /// <summary>
        /// Gets or Sets Funding
        /// </summary>
        [DataMember(Name = "funding", EmitDefaultValue = false)]
        public DocumentInputLiabilityFundingFunding Funding { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputLiabilityFunding {\n");
            sb.Append("  Liability: ").Append(LiabilityElpl).Append("\n");
            sb.Append("  Funding: ").Append(Funding).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Liability is written as null when absent, while Funding is omitted when absent.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always valid; a Liability set to null after construction is not reported.
            yield break;
        }
    }
}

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
    /// Same contract name as the Elpl variant, so the JSON shape matches and only the liability
    /// type differs.
    /// </summary>
    [DataContract(Name = "documentInput.liabilityFunding")]
    public class DocumentInputLiabilityFunding : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputLiabilityFunding" /> class.
        /// </summary>
        /// <param name="liability">liability (required).</param>
        /// <param name="funding">funding.</param>
        [JsonConstructorAttribute]
        protected DocumentInputLiabilityFunding() { }
        /// <summary>
        /// A call with no arguments throws on liability. Funding stays optional.
        /// </summary>
        public DocumentInputLiabilityFunding(CtInputLiability liability = default, DocumentInputLiabilityFundingFunding funding = default)
        {
            // to ensure "liability" is required (not null)
            if (liability == null)
            {
                throw new ArgumentNullException("liability is a required property for DocumentInputLiabilityFunding and cannot be null");
            }
            else
            {
                this.Liability = liability;
            }
            // Funding is stored as given, and null leaves it out of the serialized output.
            this.Funding = funding;
        }

        /// <summary>
        /// Gets or Sets Liability
        /// </summary>
        [DataMember(Name = "liability", IsRequired = true, EmitDefaultValue = true)]
        public CtInputLiability Liability { get; set; }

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
            sb.Append("  Liability: ").Append(Liability).Append("\n");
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
            // A null Funding produces no "funding" key, whereas a null Liability produces
            // "liability": null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Returns no results for any state.
            yield break;
        }
    }
}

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
    /// Repairs are required; alternative vehicle provision is optional.
    /// </summary>
    [DataContract(Name = "documentInput.repairsAndAlternativeVehicleProvision")]
    public class DocumentInputRepairsAndAlternativeVehicleProvision : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputRepairsAndAlternativeVehicleProvision" /> class.
        /// </summary>
        /// <param name="repairs">repairs (required).</param>
        /// <param name="alternativeVehicleProvision">alternativeVehicleProvision.</param>
        [JsonConstructorAttribute]
        protected DocumentInputRepairsAndAlternativeVehicleProvision() { }
        /// <summary>
        /// A call with no arguments throws on repairs. The alternative vehicle provision may be
        /// null.
        /// </summary>
        public DocumentInputRepairsAndAlternativeVehicleProvision(CtInputRepairs repairs = default, CtInputAlternativeVehicleProvision alternativeVehicleProvision = default)
        {
            // to ensure "repairs" is required (not null)
            if (repairs == null)
            {
                // The text is passed as paramName.
                throw new ArgumentNullException("repairs is a required property for DocumentInputRepairsAndAlternativeVehicleProvision and cannot be null");
            }
            else
            {
                this.Repairs = repairs;
            }
            // A null value is stored and later omitted from the JSON because EmitDefaultValue is
            // false.
            this.AlternativeVehicleProvision = alternativeVehicleProvision;
        }

        /// <summary>
        /// Gets or Sets Repairs
        /// </summary>
        [DataMember(Name = "repairs", IsRequired = true, EmitDefaultValue = true)]
        public CtInputRepairs Repairs { get; set; }

        /// <summary>
        /// Gets or Sets AlternativeVehicleProvision
        /// </summary>
        [DataMember(Name = "alternativeVehicleProvision", EmitDefaultValue = false)]
        public CtInputAlternativeVehicleProvision AlternativeVehicleProvision { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputRepairsAndAlternativeVehicleProvision {\n");
            sb.Append("  Repairs: ").Append(Repairs).Append("\n");
            sb.Append("  AlternativeVehicleProvision: ").Append(AlternativeVehicleProvision).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Repairs is written as null if it was cleared after construction, while a null
            // AlternativeVehicleProvision is left out.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always valid.
            yield break;
        }
    }
}

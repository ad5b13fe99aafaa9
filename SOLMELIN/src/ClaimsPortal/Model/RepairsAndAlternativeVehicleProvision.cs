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
    /// Pairs the repairs record with the alternative vehicle provision. Either may be null, and a
    /// null one is left out of the JSON, so a record with neither serialises to {}.
    /// </summary>
    [DataContract(Name = "repairsAndAlternativeVehicleProvision")]
    public class RepairsAndAlternativeVehicleProvision : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="RepairsAndAlternativeVehicleProvision" /> class.
        /// </summary>
        /// <param name="repairs">repairs (default to null).</param>
        /// <param name="alternativeVehicleProvision">alternativeVehicleProvision (default to null).</param>
        public RepairsAndAlternativeVehicleProvision(CtRepairs repairs = default(CtRepairs), CtAlternativeVehicleProvision alternativeVehicleProvision = default(CtAlternativeVehicleProvision))
        {
            // Both are stored by reference as passed in, so they are shared with the caller.
            Repairs = repairs;
            AlternativeVehicleProvision = alternativeVehicleProvision;
        }

        /// <summary>
        /// Gets or Sets Repairs
        /// </summary>
        [DataMember(Name = "repairs", EmitDefaultValue = false)]
        public CtRepairs Repairs { get; set; }

        /// <summary>
        /// Gets or Sets AlternativeVehicleProvision
        /// </summary>
        [DataMember(Name = "alternativeVehicleProvision", EmitDefaultValue = false)]
        public CtAlternativeVehicleProvision AlternativeVehicleProvision { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class RepairsAndAlternativeVehicleProvision {\n");
            // Each part prints via its own ToString. A null part leaves the label with an empty
            // value.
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
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules here; the repairs and vehicle provision records are not validated through
            // this type.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputLiabilityElpl
    /// </summary>
    [DataContract(Name = "ctInputLiabilityElpl")]
    public class CtInputLiabilityElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputLiabilityElpl" /> class.
        /// </summary>
        /// <param name="defendantResponsibility">defendantResponsibility.</param>
        public CtInputLiabilityElpl(string defendantResponsibility = default(string))
        {
            // The value is stored with no null check. With EmitDefaultValue=false, a null
            // responsibility is left out of the data contract output.
            this.DefendantResponsibility = defendantResponsibility;
        }
        
        /// <summary>
        /// Gets or Sets DefendantResponsibility
        /// </summary>
        [DataMember(Name = "defendantResponsibility", EmitDefaultValue = false)]
        public string DefendantResponsibility { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtInputLiabilityElpl {\n");
            sb.Append("  DefendantResponsibility: ").Append(DefendantResponsibility).Append("\n");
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
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This type defines no rules of its own, so the result is always empty.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// This response carries a single string field, Timeout370, which is stored and serialised as
    /// text.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorWebUIResponse")]
    public class ConnCtTimeoutCalculatorWebUIResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorWebUIResponse" /> class.
        /// </summary>
        /// <param name="timeout370">timeout370.</param>
        public ConnCtTimeoutCalculatorWebUIResponse(string timeout370 = default(string))
        {
            // A null argument leaves the field unset, and the JSON is then "{}".
            this.Timeout370 = timeout370;
        }

        /// <summary>
        /// Gets or Sets Timeout370
        /// </summary>
        [DataMember(Name = "timeout370", EmitDefaultValue = false)]
        public string Timeout370 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorWebUIResponse {\n");
            // A null value prints as an empty field after the label.
            sb.Append("  Timeout370: ").Append(Timeout370).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Timeout370 is omitted from the JSON when it is null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks are made here, so validation always passes.
            yield break;
        }
    }
}

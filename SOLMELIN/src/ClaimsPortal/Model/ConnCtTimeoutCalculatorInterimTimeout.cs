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
    /// Dates are held as strings, so no date parsing or ordering is checked between Timeout3 and
    /// its two warnings.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorInterimTimeout")]
    public class ConnCtTimeoutCalculatorInterimTimeout : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorInterimTimeout" /> class.
        /// </summary>
        /// <param name="timeout3">timeout3.</param>
        /// <param name="timeout3Warn1">timeout3Warn1.</param>
        /// <param name="timeout3Warn2">timeout3Warn2.</param>
        public ConnCtTimeoutCalculatorInterimTimeout(string timeout3 = default(string), string timeout3Warn1 = default(string), string timeout3Warn2 = default(string))
        {
            // Values are stored as received. Their text format is whatever the caller or the
            // portal supplies.
            this.Timeout3 = timeout3;
            this.Timeout3Warn1 = timeout3Warn1;
            this.Timeout3Warn2 = timeout3Warn2;
        }

        /// <summary>
        /// Gets or Sets Timeout3
        /// </summary>
        [DataMember(Name = "timeout3", EmitDefaultValue = false)]
        public string Timeout3 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout3Warn1
        /// </summary>
        [DataMember(Name = "timeout3Warn1", EmitDefaultValue = false)]
        public string Timeout3Warn1 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout3Warn2
        /// </summary>
        [DataMember(Name = "timeout3Warn2", EmitDefaultValue = false)]
        public string Timeout3Warn2 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorInterimTimeout {\n");
            // Null values print as empty text after the label.
            sb.Append("  Timeout3: ").Append(Timeout3).Append("\n");
            sb.Append("  Timeout3Warn1: ").Append(Timeout3Warn1).Append("\n");
            sb.Append("  Timeout3Warn2: ").Append(Timeout3Warn2).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null members are omitted from the JSON because EmitDefaultValue is false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks are made, so validation always passes.
            yield break;
        }
    }
}

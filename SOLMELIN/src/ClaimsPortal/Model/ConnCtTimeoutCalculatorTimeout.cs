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
    /// This type holds two timeouts, each with two warnings, making six strings in all. Nothing
    /// checks that a warning falls before its timeout.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorTimeout")]
    public class ConnCtTimeoutCalculatorTimeout : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorTimeout" /> class.
        /// </summary>
        /// <param name="timeout1">timeout1.</param>
        /// <param name="timeout1Warn1">timeout1Warn1.</param>
        /// <param name="timeout1Warn2">timeout1Warn2.</param>
        /// <param name="timeout2">timeout2.</param>
        /// <param name="timeout2Warn1">timeout2Warn1.</param>
        /// <param name="timeout2Warn2">timeout2Warn2.</param>
        public ConnCtTimeoutCalculatorTimeout(string timeout1 = default(string), string timeout1Warn1 = default(string), string timeout1Warn2 = default(string), string timeout2 = default(string), string timeout2Warn1 = default(string), string timeout2Warn2 = default(string))
        {
            // The constructor stores all six values unchanged, and any of them may be null.
            this.Timeout1 = timeout1;
            this.Timeout1Warn1 = timeout1Warn1;
            this.Timeout1Warn2 = timeout1Warn2;
            this.Timeout2 = timeout2;
            this.Timeout2Warn1 = timeout2Warn1;
            this.Timeout2Warn2 = timeout2Warn2;
        }

        /// <summary>
        /// Gets or Sets Timeout1
        /// </summary>
        [DataMember(Name = "timeout1", EmitDefaultValue = false)]
        public string Timeout1 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout1Warn1
        /// </summary>
        [DataMember(Name = "timeout1Warn1", EmitDefaultValue = false)]
        public string Timeout1Warn1 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout1Warn2
        /// </summary>
        [DataMember(Name = "timeout1Warn2", EmitDefaultValue = false)]
        public string Timeout1Warn2 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout2
        /// </summary>
        [DataMember(Name = "timeout2", EmitDefaultValue = false)]
        public string Timeout2 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout2Warn1
        /// </summary>
        [DataMember(Name = "timeout2Warn1", EmitDefaultValue = false)]
        public string Timeout2Warn1 { get; set; }

        /// <summary>
        /// Gets or Sets Timeout2Warn2
        /// </summary>
        [DataMember(Name = "timeout2Warn2", EmitDefaultValue = false)]
        public string Timeout2Warn2 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorTimeout {\n");
            // Null entries print as empty values, so every line appears even when a field is
            // unset.
            sb.Append("  Timeout1: ").Append(Timeout1).Append("\n");
            sb.Append("  Timeout1Warn1: ").Append(Timeout1Warn1).Append("\n");
            sb.Append("  Timeout1Warn2: ").Append(Timeout1Warn2).Append("\n");
            sb.Append("  Timeout2: ").Append(Timeout2).Append("\n");
            sb.Append("  Timeout2Warn1: ").Append(Timeout2Warn1).Append("\n");
            sb.Append("  Timeout2Warn2: ").Append(Timeout2Warn2).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null fields are omitted from the JSON because EmitDefaultValue is false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validation always succeeds because no rule is checked.
            yield break;
        }
    }
}

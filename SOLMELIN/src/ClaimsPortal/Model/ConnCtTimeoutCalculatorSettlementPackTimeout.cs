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
    /// This block has one timeout with two warnings, unlike the numbered pairs in
    /// ConnCtTimeoutCalculatorTimeout. All three are unparsed strings.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorSettlementPackTimeout")]
    public class ConnCtTimeoutCalculatorSettlementPackTimeout : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorSettlementPackTimeout" /> class.
        /// </summary>
        /// <param name="timeout">timeout.</param>
        /// <param name="timeoutWarn1">timeoutWarn1.</param>
        /// <param name="timeoutWarn2">timeoutWarn2.</param>
        public ConnCtTimeoutCalculatorSettlementPackTimeout(string timeout = default(string), string timeoutWarn1 = default(string), string timeoutWarn2 = default(string))
        {
            // Values are kept exactly as passed, and null is allowed.
            this.Timeout = timeout;
            this.TimeoutWarn1 = timeoutWarn1;
            this.TimeoutWarn2 = timeoutWarn2;
        }

        /// <summary>
        /// Gets or Sets Timeout
        /// </summary>
        [DataMember(Name = "timeout", EmitDefaultValue = false)]
        public string Timeout { get; set; }

        /// <summary>
        /// Gets or Sets TimeoutWarn1
        /// </summary>
        [DataMember(Name = "timeoutWarn1", EmitDefaultValue = false)]
        public string TimeoutWarn1 { get; set; }

        /// <summary>
        /// Gets or Sets TimeoutWarn2
        /// </summary>
        [DataMember(Name = "timeoutWarn2", EmitDefaultValue = false)]
        public string TimeoutWarn2 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorSettlementPackTimeout {\n");
            // A null value prints as an empty field after the label.
            sb.Append("  Timeout: ").Append(Timeout).Append("\n");
            sb.Append("  TimeoutWarn1: ").Append(TimeoutWarn1).Append("\n");
            sb.Append("  TimeoutWarn2: ").Append(TimeoutWarn2).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null fields are left out of the JSON because EmitDefaultValue is false.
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

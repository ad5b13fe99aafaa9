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
    /// Standard and Mib share one type, as do LowPayment and HighPayment, so each pair carries the
    /// same fields. Stage22 and WebUI use their own shapes.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorResponse")]
    public class ConnCtTimeoutCalculatorResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorResponse" /> class.
        /// </summary>
        /// <param name="standard">standard.</param>
        /// <param name="mib">mib.</param>
        /// <param name="lowPayment">lowPayment.</param>
        /// <param name="highPayment">highPayment.</param>
        /// <param name="stage22">stage22.</param>
        /// <param name="webUI">webUI.</param>
        public ConnCtTimeoutCalculatorResponse(ConnCtTimeoutCalculatorTimeout standard = default(ConnCtTimeoutCalculatorTimeout), ConnCtTimeoutCalculatorTimeout mib = default(ConnCtTimeoutCalculatorTimeout), ConnCtTimeoutCalculatorInterimTimeout lowPayment = default(ConnCtTimeoutCalculatorInterimTimeout), ConnCtTimeoutCalculatorInterimTimeout highPayment = default(ConnCtTimeoutCalculatorInterimTimeout), ConnCtTimeoutCalculatorSettlementPackTimeout stage22 = default(ConnCtTimeoutCalculatorSettlementPackTimeout), ConnCtTimeoutCalculatorWebUIResponse webUI = default(ConnCtTimeoutCalculatorWebUIResponse))
        {
            // Any block the caller does not supply stays null and is omitted from the JSON.
            this.Standard = standard;
            this.Mib = mib;
            this.LowPayment = lowPayment;
            this.HighPayment = highPayment;
            this.Stage22 = stage22;
            this.WebUI = webUI;
        }

        /// <summary>
        /// Gets or Sets Standard
        /// </summary>
        [DataMember(Name = "standard", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorTimeout Standard { get; set; }

        /// <summary>
        /// Gets or Sets Mib
        /// </summary>
        [DataMember(Name = "mib", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorTimeout Mib { get; set; }

        /// <summary>
        /// Gets or Sets LowPayment
        /// </summary>
        [DataMember(Name = "lowPayment", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorInterimTimeout LowPayment { get; set; }

        /// <summary>
        /// Gets or Sets HighPayment
        /// </summary>
        [DataMember(Name = "highPayment", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorInterimTimeout HighPayment { get; set; }

        /// <summary>
        /// Gets or Sets Stage22
        /// </summary>
        [DataMember(Name = "stage22", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorSettlementPackTimeout Stage22 { get; set; }

        /// <summary>
        /// Gets or Sets WebUI
        /// </summary>
        [DataMember(Name = "webUI", EmitDefaultValue = false)]
        public ConnCtTimeoutCalculatorWebUIResponse WebUI { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorResponse {\n");
            // Each nested block appends its own multi-line ToString output. A null block leaves
            // the label with an empty value.
            sb.Append("  Standard: ").Append(Standard).Append("\n");
            sb.Append("  Mib: ").Append(Mib).Append("\n");
            sb.Append("  LowPayment: ").Append(LowPayment).Append("\n");
            sb.Append("  HighPayment: ").Append(HighPayment).Append("\n");
            sb.Append("  Stage22: ").Append(Stage22).Append("\n");
            sb.Append("  WebUI: ").Append(WebUI).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Nested objects are serialised recursively, and null members at any level are skipped
            // because they are marked EmitDefaultValue = false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Nested blocks are not validated either, so this always returns no results.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctTotal
    /// </summary>
    [DataContract(Name = "ctTotal")]
    public class CtTotal : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtTotal" /> class.
        /// </summary>
        /// <param name="totalHeads">Sum of all HEADS of CLAIM &lt; &#x2F; LOSS &gt; ammounts.  (default to 0.0M).</param>
        /// <param name="lossesOffered">Sum of all offer amounts for LOSS  .</param>
        /// <param name="cruDeductions">Sum of all  &lt;CRU &gt; claims less sum of all  &lt;CRU &gt; offers .</param>
        /// <param name="netValue">Sum of totalOffer and cruTotal .</param>
        /// <param name="interimPaymentReceived">Sum of all interim payments .  (default to 0.0M).</param>
        public CtTotal(decimal totalHeads = default(decimal), decimal lossesOffered = default(decimal), decimal cruDeductions = default(decimal), decimal netValue = default(decimal), decimal interimPaymentReceived = default(decimal))
        {
            // Totals are stored as given and never recomputed from one another. A caller must keep
            // NetValue consistent with the other figures.
            this.TotalHeads = totalHeads;
            this.LossesOffered = lossesOffered;
            this.CruDeductions = cruDeductions;
            this.NetValue = netValue;
            // With EmitDefaultValue=false, any total equal to 0 is left out of the JSON. A zero
            // InterimPaymentReceived is therefore absent rather than sent as 0. For example,
            // totals of 1200.50 and 0 produce only the 1200.50 key.
            this.InterimPaymentReceived = interimPaymentReceived;
        }
        
        /// <summary>
        /// Sum of all HEADS of CLAIM &lt; / LOSS &gt; ammounts. 
        /// </summary>
        /// <value>Sum of all HEADS of CLAIM &lt; / LOSS &gt; ammounts. </value>
        [DataMember(Name="totalHeads", EmitDefaultValue=false)]
        public decimal TotalHeads { get; set; }

        /// <summary>
        /// Sum of all offer amounts for LOSS 
        /// </summary>
        /// <value>Sum of all offer amounts for LOSS </value>
        [DataMember(Name="lossesOffered", EmitDefaultValue=false)]
        public decimal LossesOffered { get; set; }

        /// <summary>
        /// Sum of all  &lt;CRU &gt; claims less sum of all  &lt;CRU &gt; offers 
        /// </summary>
        /// <value>Sum of all  &lt;CRU &gt; claims less sum of all  &lt;CRU &gt; offers </value>
        [DataMember(Name="cruDeductions", EmitDefaultValue=false)]
        public decimal CruDeductions { get; set; }

        /// <summary>
        /// Sum of totalOffer and cruTotal 
        /// </summary>
        /// <value>Sum of totalOffer and cruTotal </value>
        [DataMember(Name="netValue", EmitDefaultValue=false)]
        public decimal NetValue { get; set; }

        /// <summary>
        /// Sum of all interim payments . 
        /// </summary>
        /// <value>Sum of all interim payments . </value>
        [DataMember(Name="interimPaymentReceived", EmitDefaultValue=false)]
        public decimal InterimPaymentReceived { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtTotal {\n");
            // Decimals are formatted with the current culture, so the decimal separator in this
            // text can vary by machine.
            sb.Append("  TotalHeads: ").Append(TotalHeads).Append("\n");
            sb.Append("  LossesOffered: ").Append(LossesOffered).Append("\n");
            sb.Append("  CruDeductions: ").Append(CruDeductions).Append("\n");
            sb.Append("  NetValue: ").Append(NetValue).Append("\n");
            sb.Append("  InterimPaymentReceived: ").Append(InterimPaymentReceived).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Json.NET writes decimals with an invariant format, independent of culture.
            // Zero-valued totals are omitted.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Negative or inconsistent amounts are not rejected.
            yield break;
        }
    }

}

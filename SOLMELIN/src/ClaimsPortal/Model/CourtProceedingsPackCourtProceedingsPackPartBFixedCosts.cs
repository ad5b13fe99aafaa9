using System;
using System.Collections.Generic;
using System.Collections;
using System.Linq;
using System.Text;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// courtProceedingsPack.courtProceedingsPackPartB.fixedCosts
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.courtProceedingsPackPartB.fixedCosts")]
    public class CourtProceedingsPackCourtProceedingsPackPartBFixedCosts : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets Stage1FixedCostsPaid
        /// </summary>
        [DataMember(Name="stage1FixedCostsPaid", EmitDefaultValue=true)]
        public bool Stage1FixedCostsPaid { get; set; }
        /// <summary>
        /// Gets or Sets Stage2FixedCostsPaid
        /// </summary>
        [DataMember(Name="stage2FixedCostsPaid", EmitDefaultValue=true)]
        public bool Stage2FixedCostsPaid { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackCourtProceedingsPackPartBFixedCosts" /> class.
        /// </summary>
        /// <param name="Stage1FixedCostsPaid">Stage1FixedCostsPaid (default to false).</param>
        /// <param name="Stage2FixedCostsPaid">Stage2FixedCostsPaid (default to false).</param>
        public CourtProceedingsPackCourtProceedingsPackPartBFixedCosts(bool stage1FixedCostsPaid = false, bool stage2FixedCostsPaid = false)
        {
            // Both stage flags default to false and are always serialized, even when false.
            this.Stage1FixedCostsPaid = stage1FixedCostsPaid;
            this.Stage2FixedCostsPaid = stage2FixedCostsPaid;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackCourtProceedingsPackPartBFixedCosts {\n");
            sb.Append("  Stage1FixedCostsPaid: ").Append(Stage1FixedCostsPaid).Append("\n");
            sb.Append("  Stage2FixedCostsPaid: ").Append(Stage2FixedCostsPaid).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks apply; every combination of the two flags is accepted.
            yield break;
        }
    }

}

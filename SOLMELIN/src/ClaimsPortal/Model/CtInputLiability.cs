using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using SOLMELIN.ClaimsPortal.Client;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputLiability
    /// </summary>
    [DataContract(Name = "ctInputLiability")]
    public class CtInputLiability : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputLiability" /> class.
        /// </summary>
        /// <param name="defendantResponsibility">defendantResponsibility.</param>
        /// <param name="op1Responsibility">op1Responsibility.</param>
        /// <param name="op2Responsibility">op2Responsibility.</param>
        /// <param name="op3Responsibility">op3Responsibility.</param>
        /// <param name="op4Responsibility">op4Responsibility.</param>
        /// <param name="op5Responsibility">op5Responsibility.</param>
        /// <param name="op6Responsibility">op6Responsibility.</param>
        public CtInputLiability(string defendantResponsibility = default(string), bool op1Responsibility = false, bool op2Responsibility = false, bool op3Responsibility = false, bool op4Responsibility = false, bool op5Responsibility = false, bool op6Responsibility = false)
        {
            // DefendantResponsibility is the only member that can be null, and it is left out of
            // the JSON when null. The six op flags are plain bools, so they are always sent and
            // are false unless set.
            this.DefendantResponsibility = defendantResponsibility;
            this.Op1Responsibility = op1Responsibility;
            this.Op2Responsibility = op2Responsibility;
            this.Op3Responsibility = op3Responsibility;
            this.Op4Responsibility = op4Responsibility;
            this.Op5Responsibility = op5Responsibility;
            this.Op6Responsibility = op6Responsibility;
        }
        
        /// <summary>
        /// Gets or Sets DefendantResponsibility
        /// </summary>
        [DataMember(Name = "defendantResponsibility", EmitDefaultValue = false)]
        public string DefendantResponsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op1Responsibility
        /// </summary>
        [DataMember(Name = "op1Responsibility", EmitDefaultValue = true)]
        public bool Op1Responsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op2Responsibility
        /// </summary>
        [DataMember(Name = "op2Responsibility", EmitDefaultValue = true)]
        public bool Op2Responsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op3Responsibility
        /// </summary>
        [DataMember(Name = "op3Responsibility", EmitDefaultValue = true)]
        public bool Op3Responsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op4Responsibility
        /// </summary>
        [DataMember(Name = "op4Responsibility", EmitDefaultValue = true)]
        public bool Op4Responsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op5Responsibility
        /// </summary>
        [DataMember(Name = "op5Responsibility", EmitDefaultValue = true)]
        public bool Op5Responsibility { get; set; }

        /// <summary>
        /// Gets or Sets Op6Responsibility
        /// </summary>
        [DataMember(Name = "op6Responsibility", EmitDefaultValue = true)]
        public bool Op6Responsibility { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputLiability {\n");
            // A null DefendantResponsibility appends nothing after its label. The flags print as
            // True or False.
            sb.Append("  DefendantResponsibility: ").Append(DefendantResponsibility).Append("\n");
            sb.Append("  Op1Responsibility: ").Append(Op1Responsibility).Append("\n");
            sb.Append("  Op2Responsibility: ").Append(Op2Responsibility).Append("\n");
            sb.Append("  Op3Responsibility: ").Append(Op3Responsibility).Append("\n");
            sb.Append("  Op4Responsibility: ").Append(Op4Responsibility).Append("\n");
            sb.Append("  Op5Responsibility: ").Append(Op5Responsibility).Append("\n");
            sb.Append("  Op6Responsibility: ").Append(Op6Responsibility).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Only DataMember-marked members are written, under their Name values, with indented
            // formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No property here has a rule, so the sequence is always empty and every instance
            // validates, whatever DefendantResponsibility holds.
            yield break;
        }
    }
}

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
    /// courtProceedingsPack.defendantRepresentative
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.defendantRepresentative")]
    public class CourtProceedingsPackDefendantRepresentative : IValidatableObject
    { 
       /// <summary>
        /// Gets or Sets DefendantsInsurer
        /// </summary>
        [DataMember(Name="defendantsInsurer", EmitDefaultValue=false)]
        public CourtProceedingsPackDefendantRepresentativeDefendantsInsurer DefendantsInsurer { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackDefendantRepresentative" /> class.
        /// </summary>
        /// <param name="DefendantsInsurer">DefendantsInsurer (default to null).</param>
        public CourtProceedingsPackDefendantRepresentative(CourtProceedingsPackDefendantRepresentativeDefendantsInsurer defendantsInsurer = default(CourtProceedingsPackDefendantRepresentativeDefendantsInsurer))
        {
            // A null DefendantsInsurer is omitted from the JSON and prints as an empty value in
            // ToString.
            this.DefendantsInsurer = defendantsInsurer;
        }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackDefendantRepresentative {\n");
            sb.Append("  DefendantsInsurer: ").Append(DefendantsInsurer).Append("\n");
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
            // Validate does not descend into DefendantsInsurer, so any rules on that record run
            // only if a caller validates it separately.
            yield break;
        }
    }

}

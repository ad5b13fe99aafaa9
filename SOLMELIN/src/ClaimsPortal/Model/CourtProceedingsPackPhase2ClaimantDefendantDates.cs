/*
 * Holds a court proceedings pack's claimant and defendant representative dates as two nested
 * sections, for serialization and display. The constructor's optional arguments default to null,
 * so either section may be missing. ToString and ToJson both read the same two properties, and
 * Validate reports no errors.
 */
#region Package library
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Text;
using System.Runtime.Serialization;
using System.CodeDom.Compiler;
#endregion

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// With DataContract on the type, Newtonsoft includes only the DataMember properties and writes
    /// each under its Name value.
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.phase2ClaimantDefendantDates")]
    public class CourtProceedingsPackPhase2ClaimantDefendantDates : IValidatableObject
    {
        public CourtProceedingsPackPhase2ClaimantDefendantDates(CourtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates claimantRepresentativeDates = default(CourtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates), CourtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates defendantRepresentativeDates = default(CourtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates))
        {
            // Both arguments are stored as passed, and null is accepted without a check.
            ClaimantRepresentativeDates = claimantRepresentativeDates;
            DefendantRepresentativeDates = defendantRepresentativeDates;
        }
        
        /// <summary>
        /// Gets or Sets ClaimantRepresentativeDates
        /// </summary>
        [DataMember(Name = "claimantRepresentativeDates", EmitDefaultValue = false)]
        public CourtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates ClaimantRepresentativeDates { get; set; }

        /// <summary>
        /// Gets or Sets DefendantRepresentativeDates
        /// </summary>
        [DataMember(Name = "defendantRepresentativeDates", EmitDefaultValue = false)]
        public CourtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates DefendantRepresentativeDates { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackPhase2ClaimantDefendantDates {\n");
            // Append(object) adds nothing for null, so a missing section prints as an empty value
            // after its label; otherwise the nested type's ToString output is used.
            sb.Append("  ClaimantRepresentativeDates: ").Append(ClaimantRepresentativeDates).Append("\n");
            sb.Append("  DefendantRepresentativeDates: ").Append(DefendantRepresentativeDates).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Because EmitDefaultValue is false on both members, a null section is left out of
            // this indented JSON instead of being written as null.
            return JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // An empty sequence means validation always passes, and the nested sections are not
            // validated from here.
            yield break;
        }
   }

}

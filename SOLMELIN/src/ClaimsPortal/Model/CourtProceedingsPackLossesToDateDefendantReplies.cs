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
    /// The dotted contract name is the wire name for this record and must match the service.
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.lossesToDate.defendantReplies")]
    public class CourtProceedingsPackLossesToDateDefendantReplies : IValidatableObject
    {
        /// <summary>
        /// The caller's list is stored as given, not copied, so later changes to it through either
        /// reference are visible on both sides.
        /// </summary>
        public CourtProceedingsPackLossesToDateDefendantReplies(List<CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse> lastDefendantResponse = default(List<CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse>))
        {
            LastDefendantResponse = lastDefendantResponse;
        }
        
        /// <summary>
        /// Gets or Sets LastDefendantResponse
        /// </summary>
        [DataMember(Name = "lastDefendantResponse", EmitDefaultValue = false)]
        public List<CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse> LastDefendantResponse { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackLossesToDateDefendantReplies {\n");
            // StringBuilder.Append on a List prints the list's type name, not its items, and
            // prints nothing when the list is null, so this line never shows the individual
            // responses.
            sb.Append("  LastDefendantResponse: ").Append(LastDefendantResponse).Append("\n");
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
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules are checked, so every instance passes validation, including one with a null
            // or empty response list.
            yield break;
        }
   }

}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// If req_comp_flag claimantRequirements and req_comp_type &#x27;Defendant Rep Dates&#x27;
    /// </summary>
    [DataContract(Name = "ctDefendantRepresentativeDates")]
    public class CtDefendantRepresentativeDates : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtDefendantRepresentativeDates" /> class.
        /// </summary>
        /// <param name="dateOfInsurerResponse">dateOfInsurerResponse.</param>
        /// <param name="dateOfInsurerFirstOffer">dateOfInsurerFirstOffer.</param>
        /// <param name="dateOfReplyToClaimant">dateOfReplyToClaimant.</param>
        /// <param name="dateOfInsurerResponseCourtProceedingsPack">dateOfInsurerResponseCourtProceedingsPack.</param>
        public CtDefendantRepresentativeDates(string dateOfInsurerResponse = default(string), string dateOfInsurerFirstOffer = default(string), string dateOfReplyToClaimant = default(string), string dateOfInsurerResponseCourtProceedingsPack = default(string))
        {
            // All four dates are kept as plain strings, so no date format or parsing is applied
            // here; whatever text is supplied is sent unchanged.
            this.DateOfInsurerResponse = dateOfInsurerResponse;
            this.DateOfInsurerFirstOffer = dateOfInsurerFirstOffer;
            this.DateOfReplyToClaimant = dateOfReplyToClaimant;
            this.DateOfInsurerResponseCourtProceedingsPack = dateOfInsurerResponseCourtProceedingsPack;
        }

        /// <summary>
        /// Gets or Sets DateOfInsurerResponse
        /// </summary>
        [DataMember(Name = "dateOfInsurerResponse", EmitDefaultValue = false)]
        public string DateOfInsurerResponse { get; set; }

        /// <summary>
        /// Gets or Sets DateOfInsurerFirstOffer
        /// </summary>
        [DataMember(Name = "dateOfInsurerFirstOffer", EmitDefaultValue = false)]
        public string DateOfInsurerFirstOffer { get; set; }

        /// <summary>
        /// Gets or Sets DateOfReplyToClaimant
        /// </summary>
        [DataMember(Name = "dateOfReplyToClaimant", EmitDefaultValue = false)]
        public string DateOfReplyToClaimant { get; set; }

        /// <summary>
        /// Gets or Sets DateOfInsurerResponseCourtProceedingsPack
        /// </summary>
        [DataMember(Name = "dateOfInsurerResponseCourtProceedingsPack", EmitDefaultValue = false)]
        public string DateOfInsurerResponseCourtProceedingsPack { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // A null date prints as an empty value after its label.
            var sb = new StringBuilder();
            sb.Append("class CtDefendantRepresentativeDates {\n");
            sb.Append("  DateOfInsurerResponse: ").Append(DateOfInsurerResponse).Append("\n");
            sb.Append("  DateOfInsurerFirstOffer: ").Append(DateOfInsurerFirstOffer).Append("\n");
            sb.Append("  DateOfReplyToClaimant: ").Append(DateOfReplyToClaimant).Append("\n");
            sb.Append("  DateOfInsurerResponseCourtProceedingsPack: ").Append(DateOfInsurerResponseCourtProceedingsPack).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null date strings are left out of the JSON, since each member is marked
            // EmitDefaultValue false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No limits are enforced on these dates, so any string, including an empty one, passes
            // validation.
            yield break;
        }
    }
}

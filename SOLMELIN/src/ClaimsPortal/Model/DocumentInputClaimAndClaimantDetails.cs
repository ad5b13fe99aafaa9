using System;
using System.Linq;
using System.Text.Json;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Same contract name as the Elpl variant, so the two types share one wire shape while holding
    /// different nested types.
    /// </summary>
    [DataContract(Name = "documentInput.claimAndClaimantDetails")]
    public class DocumentInputClaimAndClaimantDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputClaimAndClaimantDetails" /> class.
        /// </summary>
        /// <param name="claimantRepresentative">claimantRepresentative (required).</param>
        /// <param name="defendantDetails">defendantDetails (required).</param>
        /// <param name="claimantDetails">claimantDetails (required).</param>
        [JsonConstructorAttribute]
        protected DocumentInputClaimAndClaimantDetails() { }
        /// <summary>
        /// Every argument defaults to null, so a call with no arguments throws at the first check.
        /// The first null argument, in declaration order, decides which exception is raised. The
        /// protected constructor used by the JSON deserializer bypasses these checks.
        /// </summary>
        public DocumentInputClaimAndClaimantDetails(DocumentInputClaimAndClaimantDetailsClaimantRepresentative claimantRepresentative = default, CtInputDefendantDetails defendantDetails = default, CtInputClaimantDetails claimantDetails = default)
        {
            // to ensure "claimantRepresentative" is required (not null)
            if (claimantRepresentative == null)
            {
                // The text goes into paramName, so it shows up as the parameter name in the
                // exception message.
                throw new ArgumentNullException("claimantRepresentative is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                this.ClaimantRepresentative = claimantRepresentative;
            }
            // to ensure "defendantDetails" is required (not null)
            if (defendantDetails == null)
            {
                throw new ArgumentNullException("defendantDetails is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                this.DefendantDetails = defendantDetails;
            }
            // to ensure "claimantDetails" is required (not null)
            if (claimantDetails == null)
            {
                throw new ArgumentNullException("claimantDetails is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                this.ClaimantDetails = claimantDetails;
            }
        }

        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", IsRequired = true, EmitDefaultValue = true)]
        public DocumentInputClaimAndClaimantDetailsClaimantRepresentative ClaimantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets DefendantDetails
        /// </summary>
        [DataMember(Name = "defendantDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputDefendantDetails DefendantDetails { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantDetails
        /// </summary>
        [DataMember(Name = "claimantDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputClaimantDetails ClaimantDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputClaimAndClaimantDetails {\n");
            // Null members append nothing, and nested models render through their own ToString, so
            // the output nests class blocks.
            sb.Append("  ClaimantRepresentative: ").Append(ClaimantRepresentative).Append("\n");
            sb.Append("  DefendantDetails: ").Append(DefendantDetails).Append("\n");
            sb.Append("  ClaimantDetails: ").Append(ClaimantDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Required members carry EmitDefaultValue true, so a null one is written as JSON null
            // and not omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules are checked here, so an instance whose required members were nulled after
            // construction still passes validation.
            yield break;
        }
    }
}

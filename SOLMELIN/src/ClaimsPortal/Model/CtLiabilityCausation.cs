using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctLiabilityCausation
    /// </summary>
    [DataContract(Name = "ctLiabilityCausation")]
    public class CtLiabilityCausation : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets LiabilityDecision
        /// </summary>
        [DataMember(Name = "liabilityDecision", EmitDefaultValue = false)]
        public C17LiabilityDecision? LiabilityDecision { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtLiabilityCausation" /> class.
        /// </summary>
        /// <param name="defendantAdmits">defendantAdmits.</param>
        /// <param name="noAuthority">noAuthority.</param>
        /// <param name="unadmittedLiabilityReasons">unadmittedLiabilityReasons.</param>
        /// <param name="liabilityDecision">liabilityDecision.</param>
        public CtLiabilityCausation(CtDefendantAdmits defendantAdmits = default(CtDefendantAdmits), bool noAuthority = default(bool), string unadmittedLiabilityReasons = default(string), C17LiabilityDecision? liabilityDecision = default(C17LiabilityDecision?))
        {
            // LiabilityDecision is nullable, so leaving it unset is distinct from any enum value,
            // and a null is omitted by DataContract serialization.
            this.DefendantAdmits = defendantAdmits;
            // NoAuthority uses EmitDefaultValue true, so false is still written to DataContract
            // output rather than dropped.
            this.NoAuthority = noAuthority;
            this.UnadmittedLiabilityReasons = unadmittedLiabilityReasons;
            this.LiabilityDecision = liabilityDecision;
        }

        /// <summary>
        /// Gets or Sets DefendantAdmits
        /// </summary>
        [DataMember(Name = "defendantAdmits", EmitDefaultValue = false)]
        public CtDefendantAdmits DefendantAdmits { get; set; }

        /// <summary>
        /// Gets or Sets NoAuthority
        /// </summary>
        [DataMember(Name = "noAuthority", EmitDefaultValue = true)]
        public bool NoAuthority { get; set; }

        /// <summary>
        /// Gets or Sets UnadmittedLiabilityReasons
        /// </summary>
        [DataMember(Name = "unadmittedLiabilityReasons", EmitDefaultValue = false)]
        public string UnadmittedLiabilityReasons { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtLiabilityCausation {\n");
            sb.Append("  DefendantAdmits: ").Append(DefendantAdmits).Append("\n");
            sb.Append("  NoAuthority: ").Append(NoAuthority).Append("\n");
            sb.Append("  UnadmittedLiabilityReasons: ").Append(UnadmittedLiabilityReasons).Append("\n");
            // A null LiabilityDecision prints as an empty value; a set one prints its enum member
            // name.
            sb.Append("  LiabilityDecision: ").Append(LiabilityDecision).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // LiabilityDecision has no StringEnumConverter on the property here, so how it is
            // written depends on the C17LiabilityDecision type itself.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // UnadmittedLiabilityReasons (string) maxLength
            if(this.UnadmittedLiabilityReasons != null && this.UnadmittedLiabilityReasons.Length > 500)
            {
                // A null reason passes; only text over 500 characters fails, so exactly 500 is
                // accepted, e.g. a 501-character reason yields one result naming
                // UnadmittedLiabilityReasons.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for UnadmittedLiabilityReasons, length must be less than 500.", new [] { "UnadmittedLiabilityReasons" });
            }

            // UnadmittedLiabilityReasons (string) minLength
            if(this.UnadmittedLiabilityReasons != null && this.UnadmittedLiabilityReasons.Length < 0)
            {
                // A string length is never negative, so this branch never yields a result and
                // empty text passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for UnadmittedLiabilityReasons, length must be greater than 0.", new [] { "UnadmittedLiabilityReasons" });
            }

            // Both checks can yield before this point, so a caller can receive several results
            // from one call.
            yield break;
        }
    }
}

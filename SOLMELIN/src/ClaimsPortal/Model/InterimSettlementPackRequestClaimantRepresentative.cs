using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Both members are required. The public constructor enforces this, but the protected
    /// parameterless one used for JSON does not.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest.claimantRepresentative")]
    public class InterimSettlementPackRequestClaimantRepresentative : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestClaimantRepresentative" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected InterimSettlementPackRequestClaimantRepresentative() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestClaimantRepresentative" /> class.
        /// </summary>
        /// <param name="companyDetails">companyDetails (required).</param>
        /// <param name="medCoCase">medCoCase (required).</param>
        public InterimSettlementPackRequestClaimantRepresentative(CtA2ACompanyDetails companyDetails = default(CtA2ACompanyDetails), CtA2AMedCoCase medCoCase = default(CtA2AMedCoCase))
        {
            // to ensure "companyDetails" is required (not null)
            if (companyDetails == null)
            {
                // Throws before either property is set, so a failed construction never leaves a
                // half-filled object.
                throw new ArgumentNullException("companyDetails is a required property for InterimSettlementPackRequestClaimantRepresentative and cannot be null");
            }
            else
            {
                // Stored as passed, with no copy, so later changes to companyDetails show through
                // here.
                this.CompanyDetails = companyDetails;
            }

            // to ensure "medCoCase" is required (not null)
            if (medCoCase == null)
            {
                // Reached only after companyDetails has passed, so a caller with both null sees
                // only the companyDetails error.
                throw new ArgumentNullException("medCoCase is a required property for InterimSettlementPackRequestClaimantRepresentative and cannot be null");
            }
            else
            {
                this.MedCoCase = medCoCase;
            }
        }

        /// <summary>
        /// Gets or Sets CompanyDetails
        /// </summary>
        [DataMember(Name = "companyDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtA2ACompanyDetails CompanyDetails { get; set; }

        /// <summary>
        /// Gets or Sets MedCoCase
        /// </summary>
        [DataMember(Name = "medCoCase", IsRequired = true, EmitDefaultValue = true)]
        public CtA2AMedCoCase MedCoCase { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequestClaimantRepresentative {\n");
            // Relies on the nested types' own ToString output, which nests their text in this
            // block.
            sb.Append("  CompanyDetails: ").Append(CompanyDetails).Append("\n");
            sb.Append("  MedCoCase: ").Append(MedCoCase).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // When Newtonsoft deserializes through the protected constructor, nothing checks for
            // nulls. IsRequired demands that the key be present, but it may still hold null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields nothing, so the non-null rule is kept only by the public constructor, never
            // by validation.
            yield break;
        }
    }
}

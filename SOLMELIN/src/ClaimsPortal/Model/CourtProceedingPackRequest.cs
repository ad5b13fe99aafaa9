using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CourtProceedingPackRequest
    /// </summary>
    [DataContract(Name = "courtProceedingPackRequest")]
    public class CourtProceedingPackRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingPackRequest" /> class.
        /// </summary>
        /// <param name="claimAndClaimantDetails">claimAndClaimantDetails (required).</param>
        /// <param name="claimantLosses">claimantLosses (required).</param>
        /// <param name="courtProceedingsPackPartA">courtProceedingsPackPartA (required).</param>
        /// <param name="disbursmentDisputed">disbursmentDisputed (required).</param>
        /// <param name="courtProceedingsPackPartB">courtProceedingsPackPartB (required).</param>
        /// <param name="defendantLegalRepresentative">defendantLegalRepresentative (required).</param>
        /// <param name="statementOfClaimantLossesTruth">statementOfClaimantLossesTruth.</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected CourtProceedingPackRequest() { }
        /// <summary>
        /// Six of the seven sections are mandatory. Only statementOfClaimantLossesTruth may be
        /// null.
        /// </summary>
        public CourtProceedingPackRequest(CourtProceedingPackRequestClaimAndClaimantDetails claimAndClaimantDetails = default(CourtProceedingPackRequestClaimAndClaimantDetails), CourtProceedingPackRequestClaimantLosses claimantLosses = default(CourtProceedingPackRequestClaimantLosses), CourtProceedingPackRequestCourtProceedingsPackPartA courtProceedingsPackPartA = default(CourtProceedingPackRequestCourtProceedingsPackPartA), CourtProceedingPackRequestDisbursmentDisputed disbursmentDisputed = default(CourtProceedingPackRequestDisbursmentDisputed), CourtProceedingPackRequestCourtProceedingsPackPartB courtProceedingsPackPartB = default(CourtProceedingPackRequestCourtProceedingsPackPartB), CourtProceedingPackRequestDefendantLegalRepresentative defendantLegalRepresentative = default(CourtProceedingPackRequestDefendantLegalRepresentative), CourtProceedingPackRequestStatementOfTruth statementOfClaimantLossesTruth = default(CourtProceedingPackRequestStatementOfTruth))
        {
            // to ensure "claimAndClaimantDetails" is required (not null)
            if (claimAndClaimantDetails == null)
            {
                // The null checks run in parameter order and stop at the first null. Earlier
                // properties are already set when a later check throws, but the half-built object
                // is lost with the exception.
                throw new ArgumentNullException("claimAndClaimantDetails is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                // The JSON constructor bypasses all six null checks. A deserialized pack may hold
                // nulls in these sections, and neither this type nor Validate catches them.
                this.ClaimAndClaimantDetails = claimAndClaimantDetails;
            }
            // to ensure "claimantLosses" is required (not null)
            if (claimantLosses == null)
            {
                throw new ArgumentNullException("claimantLosses is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                this.ClaimantLosses = claimantLosses;
            }
            // to ensure "courtProceedingsPackPartA" is required (not null)
            if (courtProceedingsPackPartA == null)
            {
                throw new ArgumentNullException("courtProceedingsPackPartA is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                this.CourtProceedingsPackPartA = courtProceedingsPackPartA;
            }
            // to ensure "disbursmentDisputed" is required (not null)
            if (disbursmentDisputed == null)
            {
                throw new ArgumentNullException("disbursmentDisputed is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                this.DisbursmentDisputed = disbursmentDisputed;
            }
            // to ensure "courtProceedingsPackPartB" is required (not null)
            if (courtProceedingsPackPartB == null)
            {
                throw new ArgumentNullException("courtProceedingsPackPartB is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                this.CourtProceedingsPackPartB = courtProceedingsPackPartB;
            }
            // to ensure "defendantLegalRepresentative" is required (not null)
            if (defendantLegalRepresentative == null)
            {
                throw new ArgumentNullException("defendantLegalRepresentative is a required property for CourtProceedingPackRequest and cannot be null");
            }
            else
            {
                this.DefendantLegalRepresentative = defendantLegalRepresentative;
            }
            // This section is optional and stored unchecked. With EmitDefaultValue=false, a null
            // value is left out of the data contract output.
            this.StatementOfClaimantLossesTruth = statementOfClaimantLossesTruth;
        }
        
        /// <summary>
        /// Gets or Sets ClaimAndClaimantDetails
        /// </summary>
        [DataMember(Name = "claimAndClaimantDetails", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestClaimAndClaimantDetails ClaimAndClaimantDetails { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantLosses
        /// </summary>
        [DataMember(Name = "claimantLosses", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestClaimantLosses ClaimantLosses { get; set; }

        /// <summary>
        /// Gets or Sets CourtProceedingsPackPartA
        /// </summary>
        [DataMember(Name = "courtProceedingsPackPartA", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestCourtProceedingsPackPartA CourtProceedingsPackPartA { get; set; }

        /// <summary>
        /// Gets or Sets DisbursmentDisputed
        /// </summary>
        [DataMember(Name = "disbursmentDisputed", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestDisbursmentDisputed DisbursmentDisputed { get; set; }

        /// <summary>
        /// Gets or Sets CourtProceedingsPackPartB
        /// </summary>
        [DataMember(Name = "courtProceedingsPackPartB", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestCourtProceedingsPackPartB CourtProceedingsPackPartB { get; set; }

        /// <summary>
        /// Gets or Sets DefendantLegalRepresentative
        /// </summary>
        [DataMember(Name = "defendantLegalRepresentative", IsRequired = true, EmitDefaultValue = true)]
        public CourtProceedingPackRequestDefendantLegalRepresentative DefendantLegalRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets StatementOfClaimantLossesTruth
        /// </summary>
        [DataMember(Name = "statementOfClaimantLossesTruth", EmitDefaultValue = false)]
        public CourtProceedingPackRequestStatementOfTruth StatementOfClaimantLossesTruth { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each section appends its own multi-line dump. Null sections print as an empty value
            // after the label.
            var sb = new StringBuilder();
            sb.Append("class CourtProceedingPackRequest {\n");
            sb.Append("  ClaimAndClaimantDetails: ").Append(ClaimAndClaimantDetails).Append("\n");
            sb.Append("  ClaimantLosses: ").Append(ClaimantLosses).Append("\n");
            sb.Append("  CourtProceedingsPackPartA: ").Append(CourtProceedingsPackPartA).Append("\n");
            sb.Append("  DisbursmentDisputed: ").Append(DisbursmentDisputed).Append("\n");
            sb.Append("  CourtProceedingsPackPartB: ").Append(CourtProceedingsPackPartB).Append("\n");
            sb.Append("  DefendantLegalRepresentative: ").Append(DefendantLegalRepresentative).Append("\n");
            sb.Append("  StatementOfClaimantLossesTruth: ").Append(StatementOfClaimantLossesTruth).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validate checks none of the seven sections. Rules inside them run only if each one
            // is validated on its own.
            yield break;
        }
    }
}

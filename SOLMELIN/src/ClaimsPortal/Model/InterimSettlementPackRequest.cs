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
    /// All five parts are required, and the constructor rejects a null in any of them.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest")]
    public class InterimSettlementPackRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequest" /> class.
        /// </summary>
        /// <param name="claimantRepresentative">claimantRepresentative (required).</param>
        /// <param name="medicalReport">medicalReport (required).</param>
        /// <param name="interimPayment">interimPayment (required).</param>
        /// <param name="claimantLosses">claimantLosses (required).</param>
        /// <param name="statementOfTruth">statementOfTruth (required).</param>
        [JsonConstructorAttribute]
        protected InterimSettlementPackRequest() { }
        /// <summary>
        /// The checks run in parameter order: representative, medical report, interim payment,
        /// losses, statement of truth. The first null decides the exception. A call with no
        /// arguments throws on claimantRepresentative. The deserializer uses the protected
        /// constructor, which skips these checks.
        /// </summary>
        public InterimSettlementPackRequest(InterimSettlementPackRequestClaimantRepresentative claimantRepresentative = default, InterimSettlementPackRequestMedicalReport medicalReport = default, InterimSettlementPackRequestInterimPayment interimPayment = default, InterimSettlementPackRequestClaimantLosses claimantLosses = default, InterimSettlementPackRequestStatementOfTruth statementOfTruth = default)
        {
            // to ensure "claimantRepresentative" is required (not null)
            if (claimantRepresentative == null)
            {
                // Each message string is passed as paramName, not as the message.
                throw new ArgumentNullException("claimantRepresentative is a required property for InterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.ClaimantRepresentative = claimantRepresentative;
            }
            // to ensure "medicalReport" is required (not null)
            if (medicalReport == null)
            {
                // This is reached only when claimantRepresentative was non-null.
                throw new ArgumentNullException("medicalReport is a required property for InterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.MedicalReport = medicalReport;
            }
            // to ensure "interimPayment" is required (not null)
            if (interimPayment == null)
            {
                // This is reached only when the first two parts were given.
                throw new ArgumentNullException("interimPayment is a required property for InterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.InterimPayment = interimPayment;
            }
            // to ensure "claimantLosses" is required (not null)
            if (claimantLosses == null)
            {
                // This is reached only when the first three parts were given.
                throw new ArgumentNullException("claimantLosses is a required property for InterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.ClaimantLosses = claimantLosses;
            }
            // to ensure "statementOfTruth" is required (not null)
            if (statementOfTruth == null)
            {
                // This is the last check. Once it passes, all five properties are set.
                throw new ArgumentNullException("statementOfTruth is a required property for InterimSettlementPackRequest and cannot be null");
            }
            else
            {
                this.StatementOfTruth = statementOfTruth;
            }
        }

        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequestClaimantRepresentative ClaimantRepresentative { get; set; }

        /// <summary>
        /// Gets or Sets MedicalReport
        /// </summary>
        [DataMember(Name = "medicalReport", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequestMedicalReport MedicalReport { get; set; }

        /// <summary>
        /// Gets or Sets InterimPayment
        /// </summary>
        [DataMember(Name = "interimPayment", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequestInterimPayment InterimPayment { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantLosses
        /// </summary>
        [DataMember(Name = "claimantLosses", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequestClaimantLosses ClaimantLosses { get; set; }

        /// <summary>
        /// Gets or Sets StatementOfTruth
        /// </summary>
        [DataMember(Name = "statementOfTruth", IsRequired = true, EmitDefaultValue = true)]
        public InterimSettlementPackRequestStatementOfTruth StatementOfTruth { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequest {\n");
            // Each nested part prints its own class block. A part nulled after construction prints
            // as an empty value.
            sb.Append("  ClaimantRepresentative: ").Append(ClaimantRepresentative).Append("\n");
            sb.Append("  MedicalReport: ").Append(MedicalReport).Append("\n");
            sb.Append("  InterimPayment: ").Append(InterimPayment).Append("\n");
            sb.Append("  ClaimantLosses: ").Append(ClaimantLosses).Append("\n");
            sb.Append("  StatementOfTruth: ").Append(StatementOfTruth).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Every part has EmitDefaultValue true, so a null part is written as null and not
            // omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // The nested parts are not validated here, and nothing is reported for this object.
            yield break;
        }
    }
}

using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// The contract name matches the employer and public liability application data class.
    /// </summary>
    [DataContractAttribute(Name = "documentInput.applicationData")]
    public class DocumentInputApplicationData : IValidatableObject
    {
        /// <summary>
        /// Deserialization uses this constructor and bypasses the claimDetails null check.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInputApplicationData() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputApplicationData" /> class.
        /// </summary>
        /// <param name="claimDetails">claimDetails (required).</param>
        public DocumentInputApplicationData(CtInputClaimDetails claimDetails = default(CtInputClaimDetails))
        {
            // to ensure "claimDetails" is required (not null)
            if (claimDetails == null)
            {
                // Construction fails when claimDetails is null, so instances built through this
                // constructor always hold claim details.
                throw new ArgumentNullException("claimDetails is a required property for DocumentInputApplicationData and cannot be null");
            }
            else
            {
                this.ClaimDetails = claimDetails;
            }
        }
        
        /// <summary>
        /// Gets or Sets ClaimDetails
        /// </summary>
        [DataMember(Name="claimDetails", IsRequired = true, EmitDefaultValue=true)]
        public CtInputClaimDetails ClaimDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class DocumentInputApplicationData {\n");
            sb.Append("  ClaimDetails: ").Append(this.ClaimDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // ClaimDetails has EmitDefaultValue=true, so a null value set after construction is
            // written as a JSON null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own, and nested claim details are not validated here.
            yield break;
        }
    }
}

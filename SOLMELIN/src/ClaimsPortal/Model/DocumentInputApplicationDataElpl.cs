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
    /// The contract name matches the road traffic application data class, so both serialize under
    /// one type name.
    /// </summary>
    [DataContractAttribute(Name = "documentInput.applicationData")]
    public class DocumentInputApplicationDataElpl : IValidatableObject
    {

        /// <summary>
        /// Json.NET builds instances through this constructor, so the claimDetailsElpl null check
        /// does not apply to parsed JSON.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInputApplicationDataElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputApplicationDataElpl" /> class.
        /// </summary>
        /// <param name="claimDetailsElpl">claimDetails (required).</param>
        public DocumentInputApplicationDataElpl(CtInputClaimDetailsElpl claimDetailsElpl = default(CtInputClaimDetailsElpl))
        {
            // to ensure "claimDetailsElpl" is required (not null)
            if (claimDetailsElpl == null)
            {
                // Construction fails when claim details are missing, so instances built this way
                // always hold them.
                throw new ArgumentNullException("claimDetailsElpl is a required property for DocumentInputApplicationData and cannot be null");
            }
            else
            {
                this.ClaimDetailsElpl = claimDetailsElpl;
            }
        }
        
        /// <summary>
        /// Gets or Sets ClaimDetails
        /// </summary>
        [DataMember(Name="claimDetails", IsRequired = true, EmitDefaultValue=true)]
        public CtInputClaimDetailsElpl ClaimDetailsElpl { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class DocumentInputApplicationData {\n");
            // The label uses the wire name ClaimDetails rather than the property name
            // ClaimDetailsElpl.
            sb.Append("  ClaimDetails: ").Append(this.ClaimDetailsElpl).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The property is written under the key "claimDetails", taken from its DataMember
            // name, not under its C# name.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own and does not validate the nested claim details.
            yield break;
        }
    }
}

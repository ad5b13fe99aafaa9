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
    /// Claim-data part of an add-claim request, wrapping only the document input. Newtonsoft
    /// honours DataContract, so only DataMember properties are written, under their DataMember
    /// names.
    /// </summary>
    [DataContract(Name = "addClaim_claimData")]
    public class AddClaimClaimDataElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddClaimClaimDataElpl" /> class.
        /// </summary>
        /// <param name="documentInput">documentInput.</param>
        public AddClaimClaimDataElpl(DocumentInputElpl documentInput = default(DocumentInputElpl))
        {
            // Null is accepted here. Because EmitDefaultValue is false, a null document input is
            // left out of the JSON rather than written as null.
            this.DocumentInput = documentInput;
        }
        
        /// <summary>
        /// Gets or Sets DocumentInput
        /// </summary>
        [DataMember(Name = "documentInput", EmitDefaultValue = false)]
        public DocumentInputElpl DocumentInput { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddClaimClaimData {\n");
            // The nested document input is written using its own ToString, so its fields appear
            // inline under this entry.
            sb.Append("  DocumentInput: ").Append(DocumentInput).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serialises through the DataMember names and enum converters, so this output shows
            // the field names and values as they go on the wire.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules of its own, so this object always validates. The nested document input is
            // not validated from here.
            yield break;
        }
    }
}

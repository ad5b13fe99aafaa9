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
    /// AddClaimClaimData
    /// </summary>
    [DataContract(Name = "addClaim_claimData")]
    public class AddClaimClaimData : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AddClaimClaimData" /> class.
        /// </summary>
        /// <param name="documentInput">documentInput.</param>
        public AddClaimClaimData(DocumentInput documentInput = default(DocumentInput))
        {
            // The DocumentInput is stored without any check, and a null value is dropped from the
            // data contract output.
            this.DocumentInput = documentInput;
        }
        
        /// <summary>
        /// Gets or Sets DocumentInput
        /// </summary>
        [DataMember(Name = "documentInput", EmitDefaultValue = false)]
        public DocumentInput DocumentInput { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class AddClaimClaimData {\n");
            // A nested object appends its own multi-line ToString text, so the result is nested
            // but not re-indented.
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
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validate does not descend into DocumentInput, so rules on the nested object need a
            // separate validation pass.
            yield break;
        }
    }
}

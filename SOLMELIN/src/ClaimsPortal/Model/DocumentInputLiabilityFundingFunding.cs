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
    /// Defines the DocumentInputLiabilityFundingFunding   
    /// </summary>
    
    [DataContract(Name = "documentInput.liabilityFunding.funding")]
    public class DocumentInputLiabilityFundingFunding : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputLiabilityFundingFunding" /> class.
        /// </summary>
        /// <param name="comments">comments.</param>
        public DocumentInputLiabilityFundingFunding(string comments = default)
        {
            // Any string is accepted, including null, empty and strings of any length. No length
            // rule is applied here or in Validate.
            Comments = comments;
        }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputLiabilityFundingFunding {\n");
            // A null Comments appends nothing, so the line ends right after the label.
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // A null Comments is omitted, which gives "{}".
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields nothing.
            yield break;
        }
    }
}

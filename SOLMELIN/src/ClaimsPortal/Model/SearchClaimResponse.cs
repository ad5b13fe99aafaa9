using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Result of a claim search. A null ClaimsList is left out of the JSON rather than written as
    /// null. An empty list is still written as [].
    /// </summary>
    [DataContract(Name = "searchClaimResponse")]
    public class SearchClaimResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="SearchClaimResponse" /> class.
        /// </summary>
        /// <param name="claimsList">claimsList (default to null).</param>
        public SearchClaimResponse(List<Claim> claimsList = default(List<Claim>))
        {
            ClaimsList = claimsList;
        }

        /// <summary>
        /// Gets or Sets ClaimsList
        /// </summary>
        [DataMember(Name = "claimsList", EmitDefaultValue = false)]
        public List<Claim> ClaimsList { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SearchClaimResponse {\n");
            // Appending the list prints its type name, not the claims it holds; ToJson shows the
            // items. A null list prints nothing after the label.
            sb.Append("  ClaimsList: ").Append(ClaimsList).Append("\n");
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
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules here, and the claims in the list are not validated through this type.
            yield break;
        }
    }
}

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
    /// Result of an insurer-index search. A null list is omitted from the JSON, while an empty list
    /// is written as [].
    /// </summary>
    [DataContract(Name = "searchCompensatorByInsurerIndexResponse")]
    public class SearchCompensatorByInsurerIndexResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="SearchCompensatorByInsurerIndexResponse" /> class.
        /// </summary>
        /// <param name="insurerIndexList">insurerIndexList (default to null).</param>
        public SearchCompensatorByInsurerIndexResponse(List<InsurerIndex> insurerIndexList = default(List<InsurerIndex>))
        {
            // The caller's list is stored as given, not copied, so later changes to it show
            // through this object.
            InsurerIndexList = insurerIndexList;
        }

        /// <summary>
        /// Gets or Sets InsurerIndexList
        /// </summary>
        [DataMember(Name = "insurerIndexList", EmitDefaultValue = false)]
        public List<InsurerIndex> InsurerIndexList { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SearchCompensatorByInsurerIndexResponse {\n");
            // Prints the list's type name rather than its entries; ToJson shows the contents.
            sb.Append("  InsurerIndexList: ").Append(InsurerIndexList).Append("\n");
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
            // No rules here, and the entries are not validated through this type.
            yield break;
        }
    }
}

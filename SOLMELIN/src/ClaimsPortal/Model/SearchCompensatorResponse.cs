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
    /// Result of a compensator search. A null OrganisationsInfoList is omitted from the JSON, while
    /// an empty one is written as [].
    /// </summary>
    [DataContract(Name = "searchCompensatorResponse")]
    public class SearchCompensatorResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="SearchCompensatorResponse" /> class.
        /// </summary>
        /// <param name="organisationsInfoList">organisationsInfoList (default to null).</param>
        public SearchCompensatorResponse(List<OrganisationInfo> organisationsInfoList = default(List<OrganisationInfo>))
        {
            // Stores the caller's list itself, so changes made to that list later are visible
            // here.
            OrganisationsInfoList = organisationsInfoList;
        }

        /// <summary>
        /// Gets or Sets OrganisationsInfoList
        /// </summary>
        [DataMember(Name = "organisationsInfoList", EmitDefaultValue = false)]
        public List<OrganisationInfo> OrganisationsInfoList { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SearchCompensatorResponse {\n");
            // Prints the list's type name, not its entries; use ToJson to see the organisations.
            sb.Append("  OrganisationsInfoList: ").Append(OrganisationsInfoList).Append("\n");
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

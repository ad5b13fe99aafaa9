using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The dotted contract name marks this as the nested "branch" object of
    /// ConnCtInsurerListResponse. It carries the same three organisation fields as the outer
    /// record.
    /// </summary>
    [DataContract(Name = "connCtInsurerListResponse.branch")]
    public class ConnCtInsurerListResponseBranch : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtInsurerListResponseBranch" /> class.
        /// </summary>
        /// <param name="organisationId">organisationId.</param>
        /// <param name="organisationPath">organisationPath.</param>
        /// <param name="organisationName">organisationName.</param>
        public ConnCtInsurerListResponseBranch(string organisationId = default(string), string organisationPath = default(string), string organisationName = default(string))
        {
            // Each argument is stored as given. Null is allowed and means the field is omitted
            // from the JSON.
            this.OrganisationId = organisationId;
            this.OrganisationPath = organisationPath;
            this.OrganisationName = organisationName;
        }

        /// <summary>
        /// Gets or Sets OrganisationId
        /// </summary>
        [DataMember(Name = "organisationId", EmitDefaultValue = false)]
        public string OrganisationId { get; set; }

        /// <summary>
        /// Gets or Sets OrganisationPath
        /// </summary>
        [DataMember(Name = "organisationPath", EmitDefaultValue = false)]
        public string OrganisationPath { get; set; }

        /// <summary>
        /// Gets or Sets OrganisationName
        /// </summary>
        [DataMember(Name = "organisationName", EmitDefaultValue = false)]
        public string OrganisationName { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtInsurerListResponseBranch {\n");
            // A null value appends nothing, so a missing field shows as a label with an empty
            // value.
            sb.Append("  OrganisationId: ").Append(OrganisationId).Append("\n");
            sb.Append("  OrganisationPath: ").Append(OrganisationPath).Append("\n");
            sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null properties are skipped because EmitDefaultValue is false. An instance with all
            // fields null serialises to "{}".
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This always yields no results, so any instance passes validation.
            yield break;
        }
    }
}

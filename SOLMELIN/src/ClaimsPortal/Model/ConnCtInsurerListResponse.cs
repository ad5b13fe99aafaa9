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
    /// Newtonsoft.Json honours DataContract and DataMember, so the JSON keys are the camel-case
    /// DataMember names rather than the property names. Renaming a property is therefore harmless,
    /// but changing a Name changes the wire format.
    /// </summary>
    [DataContract(Name = "connCtInsurerListResponse")]
    public class ConnCtInsurerListResponse : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtInsurerListResponse" /> class.
        /// </summary>
        /// <param name="branch">branch.</param>
        /// <param name="organisationId">organisationId.</param>
        /// <param name="organisationPath">organisationPath.</param>
        /// <param name="organisationName">organisationName.</param>
        /// <param name="midInsurerId">midInsurerId.</param>
        /// <param name="midContactInsurerId">midContactInsurerId.</param>
        /// <param name="midInsurerName">midInsurerName.</param>
        /// <param name="midContactInsurerName">midContactInsurerName.</param>
        /// <param name="rapidInsurerName">rapidInsurerName.</param>
        public ConnCtInsurerListResponse(ConnCtInsurerListResponseBranch branch = default(ConnCtInsurerListResponseBranch), string organisationId = default(string), string organisationPath = default(string), string organisationName = default(string), string midInsurerId = default(string), string midContactInsurerId = default(string), string midInsurerName = default(string), string midContactInsurerName = default(string), string rapidInsurerName = default(string))
        {
            // All arguments default to null, so a parameterless call gives an object whose every
            // property is null and whose JSON is just "{}".
            this.Branch = branch;
            this.OrganisationId = organisationId;
            this.OrganisationPath = organisationPath;
            this.OrganisationName = organisationName;
            this.MidInsurerId = midInsurerId;
            this.MidContactInsurerId = midContactInsurerId;
            this.MidInsurerName = midInsurerName;
            this.MidContactInsurerName = midContactInsurerName;
            this.RapidInsurerName = rapidInsurerName;
        }

        /// <summary>
        /// Gets or Sets Branch
        /// </summary>
        [DataMember(Name = "branch", EmitDefaultValue = false)]
        public ConnCtInsurerListResponseBranch Branch { get; set; }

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
        /// Gets or Sets MidInsurerId
        /// </summary>
        [DataMember(Name = "midInsurerId", EmitDefaultValue = false)]
        public string MidInsurerId { get; set; }

        /// <summary>
        /// Gets or Sets MidContactInsurerId
        /// </summary>
        [DataMember(Name = "midContactInsurerId", EmitDefaultValue = false)]
        public string MidContactInsurerId { get; set; }

        /// <summary>
        /// Gets or Sets MidInsurerName
        /// </summary>
        [DataMember(Name = "midInsurerName", EmitDefaultValue = false)]
        public string MidInsurerName { get; set; }

        /// <summary>
        /// Gets or Sets MidContactInsurerName
        /// </summary>
        [DataMember(Name = "midContactInsurerName", EmitDefaultValue = false)]
        public string MidContactInsurerName { get; set; }

        /// <summary>
        /// Gets or Sets RapidInsurerName
        /// </summary>
        [DataMember(Name = "rapidInsurerName", EmitDefaultValue = false)]
        public string RapidInsurerName { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtInsurerListResponse {\n");
            // Branch is a nested object, so its own multi-line ToString output is embedded here
            // without extra indentation. A null Branch appends nothing and leaves "  Branch: "
            // followed by a newline.
            sb.Append("  Branch: ").Append(Branch).Append("\n");
            sb.Append("  OrganisationId: ").Append(OrganisationId).Append("\n");
            sb.Append("  OrganisationPath: ").Append(OrganisationPath).Append("\n");
            sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
            sb.Append("  MidInsurerId: ").Append(MidInsurerId).Append("\n");
            sb.Append("  MidContactInsurerId: ").Append(MidContactInsurerId).Append("\n");
            sb.Append("  MidInsurerName: ").Append(MidInsurerName).Append("\n");
            sb.Append("  MidContactInsurerName: ").Append(MidContactInsurerName).Append("\n");
            sb.Append("  RapidInsurerName: ").Append(RapidInsurerName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Because every member has EmitDefaultValue = false, null properties are left out of
            // the JSON entirely instead of being written as null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules are checked, so validation of this object always succeeds with no results.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctBranchDetails
    /// </summary>
    [DataContract(Name = "ctBranchDetails")]
    public class CtBranchDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtBranchDetails" /> class.
        /// </summary>
        public CtBranchDetails(string branchId = default, string branchName = default, string branchPath = default)
        {
            // All three values are optional and stored as given. Nothing here requires a branch to
            // have an id, a name or a path.
            this.BranchId = branchId;
            this.BranchName = branchName;
            this.BranchPath = branchPath;
        }

        /// <summary>
        /// Gets or Sets BranchId
        /// </summary>
        [DataMember(Name = "branchId", EmitDefaultValue = false)]
        public string BranchId { get; set; }

        /// <summary>
        /// Gets or Sets BranchName
        /// </summary>
        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }

        /// <summary>
        /// Gets or Sets BranchPath
        /// </summary>
        [DataMember(Name = "branchPath", EmitDefaultValue = false)]
        public string BranchPath { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtBranchDetails {\n");
            sb.Append("  BranchId: ").Append(BranchId).Append("\n");
            sb.Append("  BranchName: ").Append(BranchName).Append("\n");
            // Null members print as an empty value after their label, so a missing branch name
            // cannot be told apart from an empty one in this summary.
            sb.Append("  BranchPath: ").Append(BranchPath).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Each of the three members is left out of the JSON while null. An instance with
            // nothing set serialises to an empty object.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This type sets no length or format rules, so validation always succeeds. It still
            // takes part in IValidatableObject so that callers can treat it like the other
            // records.
            yield break;
        }
    }
}

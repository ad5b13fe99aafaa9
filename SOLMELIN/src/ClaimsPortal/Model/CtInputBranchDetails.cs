using RestSharp;
using SOLMELIN.ClaimsPortal.Client;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Dynamic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Branch details
    /// </summary>
    [DataContract(Name = "ctInputBranchDetails")]
    public class CtInputBranchDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputBranchDetails" /> class.
        /// </summary>
        /// <param name="branchId">Branch identifier.</param>
        /// <param name="branchName">Branch Path.</param>
        /// <param name="branchPath">Branch Name.</param>
        public CtInputBranchDetails(string branchId = null, string branchName = null, string branchPath = null)
        {
            // All three values are optional and stored as given, with no null or length checks.
            this.BranchId = branchId;
            this.BranchName = branchName;
            this.BranchPath = branchPath;
        }
        
        /// <summary>
        /// Branch identifier
        /// </summary>
        /// <value>Branch identifier</value>
        [DataMember(Name = "branchId", EmitDefaultValue = false)]
        public string BranchId { get; set; }

        /// <summary>
        /// Branch Path
        /// </summary>
        /// <value>Branch Path</value>
        [DataMember(Name = "branchName", EmitDefaultValue = false)]
        public string BranchName { get; set; }

        /// <summary>
        /// Branch Name
        /// </summary>
        /// <value>Branch Name</value>
        [DataMember(Name = "branchPath", EmitDefaultValue = false)]
        public string BranchPath { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // A null field prints as an empty value after its label.
            var sb = new StringBuilder();
            sb.Append("class CtInputBranchDetails {\n");
            sb.Append("  BranchId: ").Append(BranchId).Append("\n");
            sb.Append("  BranchName: ").Append(BranchName).Append("\n");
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
            // Null fields carry EmitDefaultValue false, so an instance built with no arguments
            // serialises to an empty JSON object.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This type declares no rules, so validation always yields an empty sequence.
            yield break;
        }
    }
}

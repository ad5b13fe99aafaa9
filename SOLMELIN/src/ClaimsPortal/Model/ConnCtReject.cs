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
    /// This is the payload for a claim rejection. All three fields are plain strings, and nothing
    /// here checks their format, including that ProcessEngineGuid is a GUID.
    /// </summary>
    [DataContract(Name = "connCtReject")]
    public class ConnCtReject : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtReject" /> class.
        /// </summary>
        /// <param name="userId">userId.</param>
        /// <param name="orgPath">orgPath.</param>
        /// <param name="processEngineGuid">processEngineGuid.</param>
        public ConnCtReject(string userId = default(string), string orgPath = default(string), string processEngineGuid = default(string))
        {
            // The constructor stores values unchanged and does not trim or null-check them.
            this.UserId = userId;
            this.OrgPath = orgPath;
            this.ProcessEngineGuid = processEngineGuid;
        }

        /// <summary>
        /// Gets or Sets UserId
        /// </summary>
        [DataMember(Name = "userId", EmitDefaultValue = false)]
        public string UserId { get; set; }

        /// <summary>
        /// Gets or Sets OrgPath
        /// </summary>
        [DataMember(Name = "orgPath", EmitDefaultValue = false)]
        public string OrgPath { get; set; }

        /// <summary>
        /// Gets or Sets ProcessEngineGuid
        /// </summary>
        [DataMember(Name = "processEngineGuid", EmitDefaultValue = false)]
        public string ProcessEngineGuid { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtReject {\n");
            sb.Append("  UserId: ").Append(UserId).Append("\n");
            // A null OrgPath prints as an empty value after the label rather than as the word
            // "null".
            sb.Append("  OrgPath: ").Append(OrgPath).Append("\n");
            sb.Append("  ProcessEngineGuid: ").Append(ProcessEngineGuid).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Fields left null are dropped from the JSON output because EmitDefaultValue is false.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Validation always succeeds because no rule is checked.
            yield break;
        }
    }
}

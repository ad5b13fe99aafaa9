using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctTrackUserInfo
    /// </summary>
    [DataContract(Name = "ctTrackUserInfo")]
    public class CtTrackUserInfo : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtTrackUserInfo" /> class.
        /// </summary>
        /// <param name="userId">Unique user id within the Portal  .</param>
        /// <param name="orgPath">OrgPath.</param>
        public CtTrackUserInfo(string userId = default(string), string orgPath = default(string))
        {
            // Both values are stored as given and may be null. No format is enforced on the user
            // id.
            this.UserId = userId;
            this.OrgPath = orgPath;
        }
        
        /// <summary>
        /// Unique user id within the Portal 
        /// </summary>
        /// <value>Unique user id within the Portal </value>
        [DataMember(Name="userId", EmitDefaultValue=false)]
        public string UserId { get; set; }

        /// <summary>
        /// Gets or Sets OrgPath
        /// </summary>
        [DataMember(Name="orgPath", EmitDefaultValue=false)]
        public string OrgPath { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtTrackUserInfo {\n");
            // A null id or path prints as an empty value.
            sb.Append("  UserId: ").Append(UserId).Append("\n");
            sb.Append("  OrgPath: ").Append(OrgPath).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null members are left out of the JSON.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply, so an empty user info validates.
            yield break;
        }
    }

}

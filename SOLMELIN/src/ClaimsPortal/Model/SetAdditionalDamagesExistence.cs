using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Records whether additional damages exist for the activity identified by the GUID.
    /// </summary>
    [DataContract(Name = "setAdditionalDamagesExistence")]
    public class SetAdditionalDamagesExistence : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="SetAdditionalDamagesExistence" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected SetAdditionalDamagesExistence() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="SetAdditionalDamagesExistence" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="additionalDamagesExist">additionalDamagesExist (required) (default to false).</param>
        public SetAdditionalDamagesExistence(Guid activityEngineGuid = default(Guid), bool additionalDamagesExist = false)
        {
            // A Guid.Empty default is stored as is. Callers must supply the real activity GUID.
            this.ActivityEngineGuid = activityEngineGuid;
            // False is a meaningful answer here, not "unset", and is always sent because
            // EmitDefaultValue is true.
            this.AdditionalDamagesExist = additionalDamagesExist;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets AdditionalDamagesExist
        /// </summary>
        [DataMember(Name = "additionalDamagesExist", IsRequired = true, EmitDefaultValue = true)]
        public bool AdditionalDamagesExist { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class SetAdditionalDamagesExistence {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // A bool prints as True or False, while JSON writes true or false.
            sb.Append("  AdditionalDamagesExist: ").Append(AdditionalDamagesExist).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both members are always present in the output, because both have EmitDefaultValue
            // true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so an empty GUID is not caught here.
            yield break;
        }
    }
}

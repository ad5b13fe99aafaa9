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
    /// StartDate, CallType and CrTimeOutFlag are all strings, so any format or flag value passes
    /// through unchanged to the JSON.
    /// </summary>
    [DataContract(Name = "connCtTimeoutCalculatorRequest")]
    public class ConnCtTimeoutCalculatorRequest : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="ConnCtTimeoutCalculatorRequest" /> class.
        /// </summary>
        /// <param name="startDate">startDate.</param>
        /// <param name="callType">callType.</param>
        /// <param name="crTimeOutFlag">crTimeOutFlag.</param>
        public ConnCtTimeoutCalculatorRequest(string startDate = default(string), string callType = default(string), string crTimeOutFlag = default(string))
        {
            // Omitted arguments stay null and the matching keys are left out of the serialised
            // request.
            this.StartDate = startDate;
            this.CallType = callType;
            this.CrTimeOutFlag = crTimeOutFlag;
        }

        /// <summary>
        /// Gets or Sets StartDate
        /// </summary>
        [DataMember(Name = "startDate", EmitDefaultValue = false)]
        public string StartDate { get; set; }

        /// <summary>
        /// Gets or Sets CallType
        /// </summary>
        [DataMember(Name = "callType", EmitDefaultValue = false)]
        public string CallType { get; set; }

        /// <summary>
        /// Gets or Sets CrTimeOutFlag
        /// </summary>
        [DataMember(Name = "crTimeOutFlag", EmitDefaultValue = false)]
        public string CrTimeOutFlag { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ConnCtTimeoutCalculatorRequest {\n");
            // A null StartDate appends nothing, leaving an empty value after the label.
            sb.Append("  StartDate: ").Append(StartDate).Append("\n");
            sb.Append("  CallType: ").Append(CallType).Append("\n");
            sb.Append("  CrTimeOutFlag: ").Append(CrTimeOutFlag).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // EmitDefaultValue = false drops null fields, so an empty request serialises as "{}".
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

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
    /// ctTimeoutExtension
    /// </summary>
    [DataContract(Name = "ctTimeoutExtension")]
    public class CtTimeoutExtension : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtTimeoutExtension" /> class.
        /// </summary>
        /// <param name="currentTimeoutDate">A new date cannot be later than the response deadline set at the track level (which may have been previously extended).  .</param>
        /// <param name="newTimeoutDate">NewTimeoutDate.</param>
        /// <param name="reasonForExtension">ReasonForExtension.</param>
        public CtTimeoutExtension(string currentTimeoutDate = default(string), string newTimeoutDate = default(string), string reasonForExtension = default(string))
        {
            // Dates are plain strings with no parsing or format check. Nothing enforces that the
            // new date is after the current one or within the deadline.
            this.CurrentTimeoutDate = currentTimeoutDate;
            this.NewTimeoutDate = newTimeoutDate;
            this.ReasonForExtension = reasonForExtension;
        }
        
        /// <summary>
        /// A new date cannot be later than the response deadline set at the track level (which may have been previously extended). 
        /// </summary>
        /// <value>A new date cannot be later than the response deadline set at the track level (which may have been previously extended). </value>
        [DataMember(Name="currentTimeoutDate", EmitDefaultValue=false)]
        public string CurrentTimeoutDate { get; set; }

        /// <summary>
        /// Gets or Sets NewTimeoutDate
        /// </summary>
        [DataMember(Name="newTimeoutDate", EmitDefaultValue=false)]
        public string NewTimeoutDate { get; set; }

        /// <summary>
        /// Gets or Sets ReasonForExtension
        /// </summary>
        [DataMember(Name="reasonForExtension", EmitDefaultValue=false)]
        public string ReasonForExtension { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtTimeoutExtension {\n");
            // Values print exactly as stored, so a badly formed date appears unchanged.
            sb.Append("  CurrentTimeoutDate: ").Append(CurrentTimeoutDate).Append("\n");
            sb.Append("  NewTimeoutDate: ").Append(NewTimeoutDate).Append("\n");
            sb.Append("  ReasonForExtension: ").Append(ReasonForExtension).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Each date or reason that is null is left out of the JSON.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No ordering or length rules are checked, so any strings validate.
            yield break;
        }
    }

}

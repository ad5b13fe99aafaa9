using System;
using System.Linq;
using System.Text.Json;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// All three members are value types, so none can be null and the constructor throws nothing.
    /// </summary>
    [DataContract(Name = "extendStage2SPFCounterOfferTimeout")]
    public class ExtendStage2SPFCounterOfferTimeout : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets ReasonForExtension
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum ReasonForExtensionEnum
        {
            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 1,

            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 2        }
        /// <summary>
        /// Gets or Sets ReasonForExtension
        /// </summary>
        [DataMember(Name = "reasonForExtension", IsRequired = true, EmitDefaultValue = true)]
        public ReasonForExtensionEnum ReasonForExtension { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="ExtendStage2SPFCounterOfferTimeout" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="newTimeOut">newTimeOut (required).</param>
        /// <param name="reasonForExtension">Reason_For_Extension takes one of the following: 1 if the offer has been extended due to an error in the counter offer, 2 if the offer has been extended due to a Defendant holiday.  (required).</param>
        [JsonConstructorAttribute]
        protected ExtendStage2SPFCounterOfferTimeout() { }
        /// <summary>
        /// The defaults give Guid.Empty, DateTime.MinValue and enum value 0, none of which is
        /// rejected. The value 0 matches neither named member.
        /// </summary>
        public ExtendStage2SPFCounterOfferTimeout(Guid activityEngineGuid = default, DateTime newTimeOut = default, ReasonForExtensionEnum reasonForExtension = default)
        {
            // Values are stored as given, with no check that the new timeout lies in the future.
            this.ActivityEngineGuid = activityEngineGuid;
            this.NewTimeOut = newTimeOut;
            // The documented meaning is 1 for an error in the counter offer and 2 for a Defendant
            // holiday. StringEnumConverter writes the EnumMember text, "1" or "2", as a JSON
            // string rather than a number.
            this.ReasonForExtension = reasonForExtension;
        }

        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets NewTimeOut
        /// </summary>
        [DataMember(Name = "newTimeOut", IsRequired = true, EmitDefaultValue = true)]
        public DateTime NewTimeOut { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class ExtendStage2SPFCounterOfferTimeout {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            // This uses the current culture's default DateTime format, so the text differs between
            // machines. ToJson uses the ISO-8601 form instead.
            sb.Append("  NewTimeOut: ").Append(NewTimeOut).Append("\n");
            // Appending an enum gives its member name, such as "_1", not the wire value "1".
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
            // The enum is written as the string "1" or "2", and the DateTime as ISO-8601 text.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Yields nothing, so an empty guid, a past timeout or an undefined reason all pass.
            yield break;
        }
    }
}

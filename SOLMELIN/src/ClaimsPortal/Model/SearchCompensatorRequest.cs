using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Search for compensators by type and organisation name. The type enum here has I, S and M
    /// numbered 1 to 3. It differs from the two-value enum in
    /// SearchCompensatorByInsurerIndexRequest, so map between them by name. Values go on the wire
    /// as the letters.
    /// </summary>
    [DataContract(Name = "searchCompensatorRequest")]
    public class SearchCompensatorRequest : IValidatableObject
    {
        /// <summary>
        /// Defines CompensatorType
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum CompensatorTypeEnum
        {
            /// <summary>
            /// Enum I for value: I
            /// </summary>
            [EnumMember(Value = "I")]
            I = 1,

            /// <summary>
            /// Enum S for value: S
            /// </summary>
            [EnumMember(Value = "S")]
            S = 2,

            /// <summary>
            /// Enum M for value: M
            /// </summary>
            [EnumMember(Value = "M")]
            M = 3
        }

        /// <summary>
        /// Gets or Sets CompensatorType
        /// </summary>
        [DataMember(Name = "compensatorType", EmitDefaultValue = false)]
        public CompensatorTypeEnum? CompensatorType { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="SearchCompensatorRequest" /> class.
        /// </summary>
        /// <param name="compensatorType">compensatorType (default to null).</param>
        /// <param name="organisationName">organisationName (default to null).</param>
        public SearchCompensatorRequest(CompensatorTypeEnum? compensatorType = default(CompensatorTypeEnum?), string organisationName = default(string))
        {
            // Both are optional. An unset type or a null name is left out of the JSON rather than
            // sent as null.
            CompensatorType = compensatorType;
            OrganisationName = organisationName;
        }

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
            sb.Append("class SearchCompensatorRequest {\n");
            // A null type appends nothing after the label. A set one prints its member name, which
            // equals its wire letter.
            sb.Append("  CompensatorType: ").Append(CompensatorType).Append("\n");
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
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules for this type, so validation yields nothing.
            yield break;
        }
    }
}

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
    [DataContract(Name = "searchCompensatorByInsurerIndexRequest")]
    public class SearchCompensatorByInsurerIndexRequest : IValidatableObject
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
            /// Enum M for value: M
            /// </summary>
            [EnumMember(Value = "M")]
            M = 2
        }

        /// <summary>
        /// Gets or Sets CompensatorType
        /// </summary>
        [DataMember(Name = "compensatorType", EmitDefaultValue = false)]
        public CompensatorTypeEnum? CompensatorType { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="SearchCompensatorByInsurerIndexRequest" /> class.
        /// </summary>
        /// <param name="compensatorType">compensatorType (default to null).</param>
        /// <param name="organisationName">organisationName (default to null).</param>
        public SearchCompensatorByInsurerIndexRequest(CompensatorTypeEnum? compensatorType = default(CompensatorTypeEnum?), string organisationName = default(string))
        {
            // Both filters are optional. A null type or a null name is omitted from the JSON, so
            // only the filters actually set are sent.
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
            sb.Append("class SearchCompensatorByInsurerIndexRequest {\n");
            // Prints the C# member name of the type, which for this enum matches the wire letter.
            // A null type appends nothing.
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
            // No rules for this type; the organisation name has no length check here.
            yield break;
        }
    }
}

/*
 * Describes a named process with major and minor version numbers held as decimals. The three
 * values are independent. The serializers omit a null name and any version part equal to 0, so
 * major 2 with minor 0 is written with versionMajor and no versionMinor key.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Text;
using System.Xml.Serialization;
using System.Text.Json.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Newtonsoft.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The explicit contract name fixes the serialized type name apart from the class name.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"systemProcessVersionResponse")]
    public class SystemProcessVersionResponse : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// The defaults are a null name and 0m for both version parts.
        /// </summary>
        public SystemProcessVersionResponse(string processName = default(string), decimal versionMajor = default(decimal), decimal versionMinor = default(decimal))
        {
            // Values are stored as given; no range or sign check is applied, so a negative or
            // fractional version is kept.
            this.ProcessName = processName;
            this.VersionMajor = versionMajor;
            this.VersionMinor = versionMinor;
        }

        [System.Runtime.Serialization.DataMember(Name = @"processName", EmitDefaultValue = false)]
        public string ProcessName { get; set; }

        /// <summary>
        /// Because 0m is the default and is dropped, a major version of 0 cannot be told apart from
        /// an unset one once serialized.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"versionMajor", EmitDefaultValue = false)]
        public decimal VersionMajor { get; set; }

        /// <summary>
        /// The same rule applies here: a minor version of 0 is omitted from the output.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"versionMinor", EmitDefaultValue = false)]
        public decimal VersionMinor { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class SystemProcessVersionResponse {\n");
            // A null name appends nothing after the label.
            sb.Append("  ProcessName: ").Append(ProcessName).Append("\n");
            // Append(decimal) formats with the current culture, so the decimal separator here may
            // differ from the period used in JSON.
            sb.Append("  VersionMajor: ").Append(VersionMajor).Append("\n");
            sb.Append("  VersionMinor: ").Append(VersionMinor).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Numbers are written in invariant form, and zero versions and a null name do not
            // appear.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Empty iterator: no check that a name is present or that versions are non-negative.
            yield break;
        }
    }

}

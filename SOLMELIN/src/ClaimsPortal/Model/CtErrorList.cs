using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// If req_has_error
    /// </summary>
    [DataContract(Name = "ctErrorList")]
    public class CtErrorList : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtErrorList" /> class.
        /// </summary>
        /// <param name="error">error.</param>
        public CtErrorList(List<CtError> error = default(List<CtError>))
        {
            // The list reference is stored as given, not copied, so later changes to the caller's
            // list show up here.
            this.Error = error;
        }

        /// <summary>
        /// Gets or Sets Error
        /// </summary>
        [DataMember(Name = "error", EmitDefaultValue = false)]
        public List<CtError> Error { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Appending a List prints its type name, not the individual errors; use ToJson to see
            // the contents.
            var sb = new StringBuilder();
            sb.Append("class CtErrorList {\n");
            sb.Append("  Error: ").Append(Error).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // This serialises the object with Newtonsoft.Json and indented formatting; a null list
            // is omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // The contained CtError items are not validated from here.
            yield break;
        }
    }
}

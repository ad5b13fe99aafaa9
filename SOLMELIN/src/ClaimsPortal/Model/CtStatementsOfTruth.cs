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
    /// ctStatementsOfTruth
    /// </summary>
    [DataContract(Name = "ctStatementsOfTruth")]
    public class CtStatementsOfTruth : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtStatementsOfTruth" /> class.
        /// </summary>
        /// <param name="signatoryType">SignatoryType.</param>
        /// <param name="retainedSignedCopy">Signifies that the statement of truth is signed and retained by the signatory&#39;s organisation. (required) (default to false).</param>
        public CtStatementsOfTruth(C16SignatoryType? signatoryType = default(C16SignatoryType?), bool retainedSignedCopy = default(bool))
        {
            // SignatoryType is nullable and is left out of the JSON when unset. RetainedSignedCopy
            // defaults to false.
            this.SignatoryType = signatoryType;
            this.RetainedSignedCopy = retainedSignedCopy;
        }
        
        /// <summary>
        /// Gets or Sets SignatoryType
        /// </summary>
        [DataMember(Name="signatoryType", EmitDefaultValue=false)]
        public C16SignatoryType? SignatoryType { get; set; }

        /// <summary>
        /// Signifies that the statement of truth is signed and retained by the signatory&#39;s organisation. (required) (default to false)
        /// </summary>
        /// <value>Signifies that the statement of truth is signed and retained by the signatory&#39;s organisation. (required) (default to false)</value>
        [DataMember(Name="retainedSignedCopy", EmitDefaultValue=true)]
        public bool RetainedSignedCopy { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtStatementsOfTruth {\n");
            // An unset SignatoryType prints blank. RetainedSignedCopy always prints True or False.
            sb.Append("  SignatoryType: ").Append(SignatoryType).Append("\n");
            sb.Append("  RetainedSignedCopy: ").Append(RetainedSignedCopy).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // retainedSignedCopy is always written, even when false, because
            // EmitDefaultValue=true.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply, so a statement with no signatory type still validates.
            yield break;
        }
    }

}

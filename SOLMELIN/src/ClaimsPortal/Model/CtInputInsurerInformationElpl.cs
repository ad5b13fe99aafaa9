/*
 * Holds an insurer's name, selection flag, organization id and organization path as a
 * data-contract model that Newtonsoft.Json reads and writes. The public constructor throws on a
 * null organization id or path, while the protected parameterless constructor marked for JSON
 * deserialization skips those checks. ToString and ToJson render the current property values, and
 * Validate lazily yields one result per broken length limit, so a caller enumerating it sees every
 * failing rule rather than only the first.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputInsurerInformationElpl
    /// </summary>
    [DataContract(Name = "ctInputInsurerInformationElpl")]
    public class CtInputInsurerInformationElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInsurerInformationElpl" /> class.
        /// </summary>
        /// <param name="insurerName">insurerName.</param>
        /// <param name="selected">selected.</param>
        /// <param name="insurerOrganizationId">insurerOrganizationId (required).</param>
        /// <param name="insurerOrganizationPath">insurerOrganizationPath (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected CtInputInsurerInformationElpl() { }
        /// <summary>
        /// The id is checked before the path, so when both are null the exception mentions
        /// insurerOrganizationId. InsurerName and Selected are optional; Selected falls back to
        /// false when omitted.
        /// </summary>
        public CtInputInsurerInformationElpl(string insurerName = default(string), bool selected = default(bool), string insurerOrganizationId = default(string), string insurerOrganizationPath = default(string))
        {
            // to ensure "insurerOrganizationId" is required (not null)
            if (insurerOrganizationId == null)
            {
                throw new ArgumentNullException("insurerOrganizationId is a required property for CtInputInsurerInformationElpl and cannot be null");
            }
            else
            {
                // Only null is rejected here; an empty string is accepted and stored.
                this.InsurerOrganizationId = insurerOrganizationId;
            }
            // to ensure "insurerOrganizationPath" is required (not null)
            if (insurerOrganizationPath == null)
            {
                throw new ArgumentNullException("insurerOrganizationPath is a required property for CtInputInsurerInformationElpl and cannot be null");
            }
            else
            {
                // As with the id, an empty path passes the constructor and is left to Validate.
                this.InsurerOrganizationPath = insurerOrganizationPath;
            }
            // InsurerName may remain null; its EmitDefaultValue = false means a null name is left
            // out of serialized output instead of being written as null.
            this.InsurerName = insurerName;
            // Selected is a non-nullable bool with EmitDefaultValue = true, so false is still
            // written to JSON rather than omitted.
            this.Selected = selected;
        }
        
        /// <summary>
        /// Gets or Sets InsurerName
        /// </summary>
        [DataMember(Name = "insurerName", EmitDefaultValue = false)]
        public string InsurerName { get; set; }

        /// <summary>
        /// Gets or Sets Selected
        /// </summary>
        [DataMember(Name = "selected", EmitDefaultValue = true)]
        public bool Selected { get; set; }

        /// <summary>
        /// Gets or Sets InsurerOrganizationId
        /// </summary>
        [DataMember(Name = "insurerOrganizationId", IsRequired = true, EmitDefaultValue = true)]
        public string InsurerOrganizationId { get; set; }

        /// <summary>
        /// Gets or Sets InsurerOrganizationPath
        /// </summary>
        [DataMember(Name = "insurerOrganizationPath", IsRequired = true, EmitDefaultValue = true)]
        public string InsurerOrganizationPath { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtInputInsurerInformationElpl {\n");
            // A null InsurerName appends nothing, leaving the label followed directly by the
            // newline.
            sb.Append("  InsurerName: ").Append(InsurerName).Append("\n");
            // The bool is appended through its own ToString, producing "True" or "False".
            sb.Append("  Selected: ").Append(Selected).Append("\n");
            sb.Append("  InsurerOrganizationId: ").Append(InsurerOrganizationId).Append("\n");
            sb.Append("  InsurerOrganizationPath: ").Append(InsurerOrganizationPath).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Json.NET honours the DataContract and DataMember attributes, so the output uses the
            // camel-case member names and the EmitDefaultValue settings declared on the
            // properties.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Because this is an iterator, none of these checks run until the result is
            // enumerated. A null name skips both name checks; a 101-character name yields a
            // result, a 100-character one does not.
            if (this.InsurerName != null && this.InsurerName.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerName, length must be less than 100.", new [] { "InsurerName" });
            }

            // An empty string has Length 0, which is below 1, so "" yields a result even though
            // the constructor accepted it; a single character passes.
            if (this.InsurerName != null && this.InsurerName.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerName, length must be greater than 1.", new [] { "InsurerName" });
            }

            // The id limit is inclusive at 50: a 50-character id passes and a 51-character id
            // yields a result.
            if (this.InsurerOrganizationId != null && this.InsurerOrganizationId.Length > 50)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationId, length must be less than 50.", new [] { "InsurerOrganizationId" });
            }

            if (this.InsurerOrganizationId != null && this.InsurerOrganizationId.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationId, length must be greater than 0.", new [] { "InsurerOrganizationId" });
            }

            // The path uses the same bound as the id, so 50 characters pass and 51 yield a result.
            if (this.InsurerOrganizationPath != null && this.InsurerOrganizationPath.Length > 50)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationPath, length must be less than 50.", new [] { "InsurerOrganizationPath" });
            }

            if (this.InsurerOrganizationPath != null && this.InsurerOrganizationPath.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationPath, length must be greater than 0.", new [] { "InsurerOrganizationPath" });
            }

        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using SOLMELIN.ClaimsPortal.Client;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputInsurerInformation
    /// </summary>
    [DataContract(Name = "ctInputInsurerInformation")]
    public class CtInputInsurerInformation : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets InsurerType
        /// </summary>
        [DataMember(Name = "insurerType", IsRequired = true, EmitDefaultValue = true)]
        public C13InsurerTypeR3 InsurerType { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInsurerInformation" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputInsurerInformation() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputInsurerInformation" /> class.
        /// </summary>
        /// <param name="insurerName">insurerName.</param>
        /// <param name="selected">selected (default to false).</param>
        /// <param name="insurerOrganizationId">insurerOrganizationId (required).</param>
        /// <param name="insurerOrganizationPath">insurerOrganizationPath (required).</param>
        /// <param name="insurerType">insurerType.</param>
        public CtInputInsurerInformation(string insurerName = default(string), bool selected = false, string insurerOrganizationId = default(string), string insurerOrganizationPath = default(string), C13InsurerTypeR3 insurerType = default(C13InsurerTypeR3))
        {
            // to ensure "insurerOrganizationId" is required (not null)
            if (insurerOrganizationId == null)
            {
                // Only null is refused here, so an empty string constructs. The id is checked
                // before the path, so when both are null the exception concerns the id.
                // Deserialization goes through the protected JsonConstructor instead, so these
                // null checks apply only to code calling this constructor.
                throw new ArgumentNullException("insurerOrganizationId is a required property for CtInputInsurerInformation and cannot be null");
            }
            else
            {
                this.InsurerOrganizationId = insurerOrganizationId;
            }
            // to ensure "insurerOrganizationPath" is required (not null)
            if (insurerOrganizationPath == null)
            {
                throw new ArgumentNullException("insurerOrganizationPath is a required property for CtInputInsurerInformation and cannot be null");
            }
            else
            {
                this.InsurerOrganizationPath = insurerOrganizationPath;
            }
            // insurerType is assigned even when the caller omits it. Its default value is then
            // still sent, because the member is required and EmitDefaultValue = true.
            this.InsurerType = insurerType;
            this.InsurerName = insurerName;
            // Selected is a plain bool, so it is always written and is false unless set.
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
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputInsurerInformation {\n");
            sb.Append("  InsurerName: ").Append(InsurerName).Append("\n");
            sb.Append("  Selected: ").Append(Selected).Append("\n");
            sb.Append("  InsurerOrganizationId: ").Append(InsurerOrganizationId).Append("\n");
            sb.Append("  InsurerOrganizationPath: ").Append(InsurerOrganizationPath).Append("\n");
            sb.Append("  InsurerType: ").Append(InsurerType).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Only DataMember-marked members are written, under their Name values, with indented
            // formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // InsurerName (string) maxLength
            if (this.InsurerName != null && this.InsurerName.Length > 100)
            {
                // The insurer name limit is inclusive: 100 characters pass and 101 produce this
                // result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerName, length must be less than 100.", new [] { "InsurerName" });
            }

            // InsurerName (string) minLength
            if (this.InsurerName != null && this.InsurerName.Length < 1)
            {
                // Only an empty name reaches this line. A null name passes because InsurerName is
                // optional.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerName, length must be greater than 1.", new [] { "InsurerName" });
            }

            // InsurerOrganizationId (string) maxLength
            if (this.InsurerOrganizationId != null && this.InsurerOrganizationId.Length > 50)
            {
                // The id and the path share an inclusive 50-character limit: 50 characters pass
                // and 51 produce this result.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationId, length must be less than 50.", new [] { "InsurerOrganizationId" });
            }

            // InsurerOrganizationId (string) minLength
            if (this.InsurerOrganizationId != null && this.InsurerOrganizationId.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationId, length must be greater than 0.", new [] { "InsurerOrganizationId" });
            }

            // InsurerOrganizationPath (string) maxLength
            if (this.InsurerOrganizationPath != null && this.InsurerOrganizationPath.Length > 50)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationPath, length must be less than 50.", new [] { "InsurerOrganizationPath" });
            }

            // InsurerOrganizationPath (string) minLength
            if (this.InsurerOrganizationPath != null && this.InsurerOrganizationPath.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for InsurerOrganizationPath, length must be greater than 0.", new [] { "InsurerOrganizationPath" });
            }
        }
    }
}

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
    /// Holds a single required list of other parties.
    /// </summary>
    [DataContract(Name = "documentInput.otherPartyDetails")]
    public class DocumentInputOtherPartyDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputOtherPartyDetails" /> class.
        /// </summary>
        /// <param name="otherParty">otherParty (required).</param>
        [JsonConstructorAttribute]
        protected DocumentInputOtherPartyDetails() { }
        /// <summary>
        /// Only null is rejected. An empty list passes and is written as []. The list reference is
        /// stored without copying.
        /// </summary>
        public DocumentInputOtherPartyDetails(List<CtInputOtherParty> otherParty = default)
        {
            // to ensure "otherParty" is required (not null)
            if (otherParty == null)
            {
                // The text goes into paramName.
                throw new ArgumentNullException("otherParty is a required property for DocumentInputOtherPartyDetails and cannot be null");
            }
            else
            {
                this.OtherParty = otherParty;
            }
        }

        /// <summary>
        /// Gets or Sets OtherParty
        /// </summary>
        [DataMember(Name = "otherParty", IsRequired = true, EmitDefaultValue = true)]
        public List<CtInputOtherParty> OtherParty { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputOtherPartyDetails {\n");
            // The list renders as its type name, not its items.
            sb.Append("  OtherParty: ").Append(OtherParty).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // An empty list is written as []. A list set to null after construction is written as
            // null, because EmitDefaultValue is true.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Neither an empty list nor null entries are reported.
            yield break;
        }
    }
}

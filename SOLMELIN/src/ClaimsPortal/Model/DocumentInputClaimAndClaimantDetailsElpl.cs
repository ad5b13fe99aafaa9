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
    /// Serialized under the data contract name "documentInput.claimAndClaimantDetails", the same
    /// name DocumentInputClaimAndClaimantDetails uses, so both types produce the same JSON member
    /// names. The difference is only in which nested Elpl types they hold. Newtonsoft honours the
    /// DataContract and DataMember attributes, so only the three DataMember properties are written,
    /// under their camelCase names.
    /// </summary>
    [DataContract(Name = "documentInput.claimAndClaimantDetails")]
    public class DocumentInputClaimAndClaimantDetailsElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputClaimAndClaimantDetailsElpl" /> class.
        /// </summary>
        /// <param name="claimantRepresentativeElpl">claimantRepresentative (required).</param>
        /// <param name="defendantDetailsElpl">defendantDetails (required).</param>
        /// <param name="claimantDetailsElpl">claimantDetails (required).</param>
        [JsonConstructorAttribute]
        protected DocumentInputClaimAndClaimantDetailsElpl() { }
        /// <summary>
        /// All three parameters default to null, so calling this with no arguments always throws.
        /// The checks run in declaration order, so the first null argument decides which exception
        /// message appears. Deserialization uses the protected parameterless constructor instead,
        /// which skips these checks, so a deserialized instance can still hold nulls.
        /// </summary>
        public DocumentInputClaimAndClaimantDetailsElpl(DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl claimantRepresentativeElpl = default, CtInputDefendantDetailsElpl defendantDetailsElpl = default, CtInputClaimantDetailsElpl claimantDetailsElpl = default)
        {
            // to ensure "claimantRepresentative" is required (not null)
            if (claimantRepresentativeElpl == null)
            {
                // The whole text is passed as the paramName argument, so it appears as the
                // parameter name in the exception message rather than as a separate message.
                throw new ArgumentNullException("claimantRepresentative is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                // This property starts with a lower-case letter, unlike its siblings; the JSON
                // name still comes from the DataMember attribute and not from the property name.
                this.claimantRepresentativeElpl = claimantRepresentativeElpl;
            }
            // to ensure "defendantDetails" is required (not null)
            if (defendantDetailsElpl == null)
            {
                throw new ArgumentNullException("defendantDetails is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                this.DefendantDetailsElpl = defendantDetailsElpl;
            }
            // to ensure "claimantDetails" is required (not null)
            if (claimantDetailsElpl == null)
            {
                throw new ArgumentNullException("claimantDetails is a required property for DocumentInputClaimAndClaimantDetails and cannot be null");
            }
            else
            {
                this.ClaimantDetailsElpl = claimantDetailsElpl;
            }
        }

        /// <summary>
        /// Gets or Sets ClaimantRepresentative
        /// </summary>
        [DataMember(Name = "claimantRepresentative", IsRequired = true, EmitDefaultValue = true)]
        public DocumentInputClaimAndClaimantDetailsClaimantRepresentativeElpl claimantRepresentativeElpl { get; set; }

        /// <summary>
        /// Gets or Sets DefendantDetails
        /// </summary>
        [DataMember(Name = "defendantDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputDefendantDetailsElpl DefendantDetailsElpl { get; set; }

        /// <summary>
        /// Gets or Sets ClaimantDetails
        /// </summary>
        [DataMember(Name = "claimantDetails", IsRequired = true, EmitDefaultValue = true)]
        public CtInputClaimantDetailsElpl ClaimantDetailsElpl { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputClaimAndClaimantDetails {\n");
            // StringBuilder.Append(object) writes nothing for null and calls ToString on nested
            // models. A missing member therefore prints as an empty value, and a present one
            // prints its nested class block.
            sb.Append("  ClaimantRepresentative: ").Append(claimantRepresentativeElpl).Append("\n");
            sb.Append("  DefendantDetails: ").Append(DefendantDetailsElpl).Append("\n");
            sb.Append("  ClaimantDetails: ").Append(ClaimantDetailsElpl).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Indented output meant for display. Null required members are still written as JSON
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
            // Yields no results, so validation accepts any contents, including null members set
            // through the setters or by deserialization.
            yield break;
        }
    }
}

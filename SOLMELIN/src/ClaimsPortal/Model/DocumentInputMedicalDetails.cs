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
    /// Same contract name as the Elpl variant, with a different injury type.
    /// </summary>
    [DataContract(Name = "documentInput.medicalDetails")]
    public class DocumentInputMedicalDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputMedicalDetails" /> class.
        /// </summary>
        /// <param name="injury">injury (required).</param>
        /// <param name="hospital">hospital.</param>
        /// <param name="rehabilitation">rehabilitation (required).</param>
        [JsonConstructorAttribute]
        protected DocumentInputMedicalDetails() { }
        /// <summary>
        /// Injury is checked first, then rehabilitation. Hospital is optional.
        /// </summary>
        public DocumentInputMedicalDetails(CtInputInjury injury = default, List<CtInputHospitalR3> hospital = default, CtInputRehabilitation rehabilitation = default)
        {
            // to ensure "injury" is required (not null)
            if (injury == null)
            {
                // The text is passed as paramName.
                throw new ArgumentNullException("injury is a required property for DocumentInputMedicalDetails and cannot be null");
            }
            else
            {
                this.Injury = injury;
            }
            // to ensure "rehabilitation" is required (not null)
            if (rehabilitation == null)
            {
                throw new ArgumentNullException("rehabilitation is a required property for DocumentInputMedicalDetails and cannot be null");
            }
            else
            {
                this.Rehabilitation = rehabilitation;
            }
            // The list reference is kept, not copied. Null is omitted on serialization, and an
            // empty list is written as [].
            this.Hospital = hospital;
        }

        /// <summary>
        /// Gets or Sets Injury
        /// </summary>
        [DataMember(Name = "injury", IsRequired = true, EmitDefaultValue = true)]
        public CtInputInjury Injury { get; set; }

        /// <summary>
        /// Gets or Sets Hospital
        /// </summary>
        [DataMember(Name = "hospital", EmitDefaultValue = false)]
        public List<CtInputHospitalR3> Hospital { get; set; }

        /// <summary>
        /// Gets or Sets Rehabilitation
        /// </summary>
        [DataMember(Name = "rehabilitation", IsRequired = true, EmitDefaultValue = true)]
        public CtInputRehabilitation Rehabilitation { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class DocumentInputMedicalDetails {\n");
            sb.Append("  Injury: ").Append(Injury).Append("\n");
            // This prints the list's type name, not its entries.
            sb.Append("  Hospital: ").Append(Hospital).Append("\n");
            sb.Append("  Rehabilitation: ").Append(Rehabilitation).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Hospital entries appear in full here, unlike in ToString.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always valid.
            yield break;
        }
    }
}

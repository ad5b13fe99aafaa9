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
    /// Shares the contract name "documentInput.medicalDetails" with DocumentInputMedicalDetails.
    /// Only the injury type differs; hospital and rehabilitation use the same types in both.
    /// </summary>
    [DataContract(Name = "documentInput.medicalDetails")]
    public class DocumentInputMedicalDetailsElpl : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputMedicalDetailsElpl" /> class.
        /// </summary>
        /// <param name="InjuryElpl">injury (required).</param>
        /// <param name="hospital">hospital.</param>
        /// <param name="rehabilitation">rehabilitation (required).</param>
        [JsonConstructorAttribute]
        protected DocumentInputMedicalDetailsElpl() { }
        /// <summary>
        /// Injury is checked before rehabilitation, so when both are null the injury message is the
        /// one raised. Hospital is optional and may be null or empty.
        /// </summary>
        public DocumentInputMedicalDetailsElpl(CtInputInjuryElpl InjuryElpl = default, List<CtInputHospitalR3> hospital = default, CtInputRehabilitation rehabilitation = default)
        {
            // to ensure "injury" is required (not null)
            if (InjuryElpl == null)
            {
                // The text goes into paramName.
                throw new ArgumentNullException("injury is a required property for DocumentInputMedicalDetails and cannot be null");
            }
            else
            {
                this.InjuryElpl = InjuryElpl;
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
            // The list is stored as given. Callers that keep the reference and change it also
            // change this model. A null list is omitted from the JSON, while an empty list is
            // still written as [].
            this.Hospital = hospital;
        }

        /// <summary>
        /// Gets or Sets Injury
        /// </summary>
        [DataMember(Name = "injury", IsRequired = true, EmitDefaultValue = true)]
        public CtInputInjuryElpl InjuryElpl { get; set; }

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
            sb.Append("  Injury: ").Append(InjuryElpl).Append("\n");
            // Append on a List prints its type name, not its items. Use ToJson to see the hospital
            // entries.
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
            // Injury and Rehabilitation appear as null when unset, while a null Hospital is
            // omitted.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks are made on the list length or its entries.
            yield break;
        }
    }
}

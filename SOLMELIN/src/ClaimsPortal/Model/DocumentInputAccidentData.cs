using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// The contract name matches the employer and public liability accident data class.
    /// </summary>
    [DataContractAttribute(Name = "documentInput.accidentData")]
    public class DocumentInputAccidentData : IValidatableObject
    {
        /// <summary>
        /// Deserialization goes through this constructor and skips the accidentDetails null check.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInputAccidentData() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputAccidentData" /> class.
        /// </summary>
        /// <param name="accidentDetails">accidentDetails (required).</param>
        /// <param name="busCoach">busCoach.</param>
        public DocumentInputAccidentData(CtInputAccidentDetails accidentDetails = default(CtInputAccidentDetails), CtInputBusCoach busCoach = default(CtInputBusCoach))
        {
            // to ensure "accidentDetails" is required (not null)
            if (accidentDetails == null)
            {
                // Only accidentDetails is checked for null, and construction fails when it is
                // missing.
                throw new ArgumentNullException("accidentDetails is a required property for DocumentInputAccidentData and cannot be null");
            }
            else
            {
                this.AccidentDetails = accidentDetails;
            }
            // busCoach is stored without a null check, so the constructor accepts null here.
            // Because the member has EmitDefaultValue=true, a null is serialized as a JSON null.
            this.BusCoach = busCoach;
        }
        
        /// <summary>
        /// Gets or Sets AccidentDetails
        /// </summary>
        [DataMember(Name="accidentDetails", IsRequired = true, EmitDefaultValue=true)]
        public CtInputAccidentDetails AccidentDetails { get; set; }

        /// <summary>
        /// Gets or Sets BusCoach
        /// </summary>
        [DataMember(Name="busCoach", IsRequired = true, EmitDefaultValue=true)]
        public CtInputBusCoach BusCoach { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class DocumentInputAccidentData {\n");
            sb.Append("  AccidentDetails: ").Append(this.AccidentDetails).Append("\n");
            sb.Append("  BusCoach: ").Append(this.BusCoach).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Both members are emitted even when null, because EmitDefaultValue=true is set on
            // each.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own, and the nested objects are not validated here.
            yield break;
        }
    }
}

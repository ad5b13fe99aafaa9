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
    /// The contract name matches the road traffic accident data class, so both serialize under one
    /// type name.
    /// </summary>
    [DataContractAttribute(Name = "documentInput.accidentData")]
    public class DocumentInputAccidentDataElpl : IValidatableObject
    {

        /// <summary>
        /// Json.NET uses this constructor, so a deserialized instance can hold a null
        /// AccidentDetails.
        /// </summary>
        [JsonConstructorAttribute]
        protected DocumentInputAccidentDataElpl() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="DocumentInputAccidentDataElpl" /> class.
        /// </summary>
        /// <param name="accidentDetails">accidentDetails (required).</param>
        public DocumentInputAccidentDataElpl(CtInputAccidentDetailsElpl accidentDetails = default(CtInputAccidentDetailsElpl))
        {
            // to ensure "accidentDetails" is required (not null)
            if (accidentDetails == null)
            {
                // Construction stops here, so an instance built through this constructor always
                // has accident details.
                throw new ArgumentNullException("accidentDetails is a required property for DocumentInputAccidentData and cannot be null");
            }
            else
            {
                this.AccidentDetails = accidentDetails;
            }
        }
        
        /// <summary>
        /// Gets or Sets AccidentDetails
        /// </summary>
        [DataMember(Name="accidentDetails", IsRequired = true, EmitDefaultValue=true)]
        public CtInputAccidentDetailsElpl AccidentDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class DocumentInputAccidentData {\n");
            sb.Append("  AccidentDetails: ").Append(this.AccidentDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // AccidentDetails has EmitDefaultValue=true, so a null value set later is written as a
            // JSON null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This call has no rules of its own, and the nested details are not validated here.
            yield break;
        }
    }
}

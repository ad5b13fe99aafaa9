using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// Vehicle request model. Vrn is the only required member.
    /// </summary>
    [DataContract(Name = "ctInputVehicle")]
    public class CtInputVehicle : IValidatableObject
    {

        /// <summary>
        /// Json.NET uses this protected constructor, so a payload without vrn still deserialises.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputVehicle() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputVehicle" /> class.
        /// </summary>
        /// <param name="vrn">vrn.</param>
        /// <param name="make">make.</param>
        /// <param name="model">model.</param>
        /// <param name="engineSize">engineSize.</param>
        /// <param name="color">color.</param>
        public CtInputVehicle(string vrn = default(string), string make = default(string), string model = default(string), int engineSize = default(int), string color = default(string))
        {
            // to ensure "vrn" is required (not null)
            if (vrn == null)
            {
                // Only null is rejected here; an empty Vrn is caught by Validate instead.
                throw new ArgumentNullException("vrn is a required property for CtInputVehicle and cannot be null");
            }
            else
            {
                this.Vrn = vrn;
            }
            this.Make = make;
            this.Model = model;
            // EngineSize is omitted from the JSON when it is 0, so a zero size cannot be sent
            // explicitly.
            this.EngineSize = engineSize;
            this.Color = color;
        }
        
        /// <summary>
        /// Gets or Sets Vrn
        /// </summary>
        [DataMember(Name = "vrn", EmitDefaultValue = true, IsRequired = true)]
        public string Vrn { get; set; }

        /// <summary>
        /// Gets or Sets Make
        /// </summary>
        [DataMember(Name = "make", EmitDefaultValue = false)]
        public string Make { get; set; }

        /// <summary>
        /// Gets or Sets Model
        /// </summary>
        [DataMember(Name = "model", EmitDefaultValue = false)]
        public string Model { get; set; }

        /// <summary>
        /// Gets or Sets EngineSize
        /// </summary>
        [DataMember(Name = "engineSize", EmitDefaultValue = false)]
        public int EngineSize { get; set; }

        /// <summary>
        /// Gets or Sets Color
        /// </summary>
        [DataMember(Name = "color", EmitDefaultValue = false)]
        public string Color { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // EngineSize always prints a number, even when it is not serialised.
            var sb = new StringBuilder();
            sb.Append("class CtInputVehicle {\n");
            sb.Append("  Vrn: ").Append(Vrn).Append("\n");
            sb.Append("  Make: ").Append(Make).Append("\n");
            sb.Append("  Model: ").Append(Model).Append("\n");
            sb.Append("  EngineSize: ").Append(EngineSize).Append("\n");
            sb.Append("  Color: ").Append(Color).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Vrn is always emitted because it is required; the other strings are omitted when
            // null.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Vrn (string) maxLength
            if (this.Vrn != null && this.Vrn.Length > 12)
            {
                // Vrn must be 1 to 12 characters. For example, a 13-character registration fails
                // this check.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Vrn, length must be less than 12.", new [] { "Vrn" });
            }

            // Vrn (string) minLength
            if (this.Vrn != null && this.Vrn.Length < 1)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Vrn, length must be greater than 1.", new [] { "Vrn" });
            }

            // Make (string) maxLength
            if (this.Make != null && this.Make.Length > 14)
            {
                // Make allows up to 14 characters, Model up to 30 and Color up to 16; a longer
                // value fails only its own rule.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Make, length must be less than 14.", new [] { "Make" });
            }

            // Make (string) minLength
            if (this.Make != null && this.Make.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Make, length must be greater than 0.", new [] { "Make" });
            }

            // Model (string) maxLength
            if (this.Model != null && this.Model.Length > 30)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Model, length must be less than 30.", new [] { "Model" });
            }

            // Model (string) minLength
            if (this.Model != null && this.Model.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Model, length must be greater than 0.", new [] { "Model" });
            }

            // Color (string) maxLength
            if (this.Color != null && this.Color.Length > 16)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Color, length must be less than 16.", new [] { "Color" });
            }

            // Color (string) minLength
            if (this.Color != null && this.Color.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Color, length must be greater than 0.", new [] { "Color" });
            }
        }
    }

}

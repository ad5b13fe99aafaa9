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
    /// Rehabilitation request model. RehabilitationUndertaken is required and is always emitted.
    /// </summary>
    [DataContract(Name = "ctInputRehabilitation")]
    public class CtInputRehabilitation : IValidatableObject
    {

        /// <summary>
        /// Defines RehabilitationUndertaken
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum RehabilitationUndertakenEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,
            
            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,
            
            /// <summary>
            /// Enum _3 for 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3
        }
        /// <summary>
        /// Gets or Sets RehabilitationUndertaken
        /// </summary>
        [DataMember(Name = "rehabilitationUndertaken", EmitDefaultValue = true, IsRequired = true)]
        public RehabilitationUndertakenEnum RehabilitationUndertaken { get; set; }

        /// <summary>
        /// Json.NET uses this protected constructor when deserialising, so the public constructor's
        /// defaults are not applied.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputRehabilitation() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputRehabilitation" /> class.
        /// </summary>
        /// <param name="rehabilitationUndertaken">rehabilitationUndertaken.</param>
        /// <param name="rehabilitationTreatment">rehabilitationTreatment.</param>
        /// <param name="rehabilitationNeeds">rehabilitationNeeds.</param>
        /// <param name="rehabilitationDetails">rehabilitationDetails.</param>
        public CtInputRehabilitation(RehabilitationUndertakenEnum rehabilitationUndertaken = default(RehabilitationUndertakenEnum), string rehabilitationTreatment = default(string), bool rehabilitationNeeds = default(bool), string rehabilitationDetails = default(string))
        {
            // StringEnumConverter writes the EnumMember value, so _3 goes out as "3"; the backing
            // numbers 1, 2 and 3 never reach the JSON.
            this.RehabilitationUndertaken = rehabilitationUndertaken;
            this.RehabilitationTreatment = rehabilitationTreatment;
            // RehabilitationNeeds has EmitDefaultValue set to true, so false is sent explicitly
            // rather than omitted.
            this.RehabilitationNeeds = rehabilitationNeeds;
            // Both text fields are optional and are omitted from the JSON when null.
            this.RehabilitationDetails = rehabilitationDetails;
        }
        
        /// <summary>
        /// Gets or Sets RehabilitationTreatment
        /// </summary>
        [DataMember(Name = "rehabilitationTreatment", EmitDefaultValue = false)]
        public string RehabilitationTreatment { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationNeeds
        /// </summary>
        [DataMember(Name = "rehabilitationNeeds", EmitDefaultValue = true)]
        public bool RehabilitationNeeds { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationDetails
        /// </summary>
        [DataMember(Name = "rehabilitationDetails", EmitDefaultValue = false)]
        public string RehabilitationDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Enums are appended by their member name, for example _1, not by their wire value.
            var sb = new StringBuilder();
            sb.Append("class CtInputRehabilitation {\n");
            sb.Append("  RehabilitationUndertaken: ").Append(RehabilitationUndertaken).Append("\n");
            sb.Append("  RehabilitationTreatment: ").Append(RehabilitationTreatment).Append("\n");
            sb.Append("  RehabilitationNeeds: ").Append(RehabilitationNeeds).Append("\n");
            sb.Append("  RehabilitationDetails: ").Append(RehabilitationDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The enum is written as a quoted string, for example "1", not as a number.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // RehabilitationTreatment (string) maxLength
            if (this.RehabilitationTreatment != null && this.RehabilitationTreatment.Length > 500)
            {
                // RehabilitationTreatment and RehabilitationDetails each allow up to 500
                // characters.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationTreatment, length must be less than 500.", new [] { "RehabilitationTreatment" });
            }

            // RehabilitationTreatment (string) minLength
            if (this.RehabilitationTreatment != null && this.RehabilitationTreatment.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationTreatment, length must be greater than 0.", new [] { "RehabilitationTreatment" });
            }

            // RehabilitationDetails (string) maxLength
            if (this.RehabilitationDetails != null && this.RehabilitationDetails.Length > 500)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationDetails, length must be less than 500.", new [] { "RehabilitationDetails" });
            }

            // RehabilitationDetails (string) minLength
            if (this.RehabilitationDetails != null && this.RehabilitationDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationDetails, length must be greater than 0.", new [] { "RehabilitationDetails" });
            }
        }
    }

}

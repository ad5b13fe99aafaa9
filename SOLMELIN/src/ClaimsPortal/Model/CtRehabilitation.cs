using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtRehabilitation
    /// </summary>
    [DataContract(Name = "ctRehabilitation")]
    public partial class CtRehabilitation : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets RehabilitationUndertaken
        /// </summary>
        [DataMember(Name = "rehabilitationUndertaken", EmitDefaultValue = false)]
        public RehabilitationUndertakenEnum? RehabilitationUndertaken { get; set; }  = null;

        /// <summary>
        /// Defines RehabilitationUndertaken
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum RehabilitationUndertakenEnum
        {
            /// <summary>
            /// Enum _0 for "0"
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,

            /// <summary>
            /// Enum _1 for "1"
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,

            /// <summary>
            /// Enum _3 for "3"
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 3
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtRehabilitation" /> class.
        /// </summary>
        /// <param name="rehabilitationUndertaken">rehabilitationUndertaken.</param>
        /// <param name="rehabilitationTreatment">rehabilitationTreatment.</param>
        /// <param name="rehabilitationNeeds">rehabilitationNeeds.</param>
        /// <param name="rehabilitationDetails">rehabilitationDetails.</param>
        public CtRehabilitation(RehabilitationUndertakenEnum? rehabilitationUndertaken = null, string rehabilitationTreatment = null, bool rehabilitationNeeds = false, string rehabilitationDetails = null)
        {
            // A null undertaken value is left out of the JSON, because EmitDefaultValue = false.
            this.RehabilitationUndertaken = rehabilitationUndertaken;
            this.RehabilitationTreatment = rehabilitationTreatment;
            // RehabilitationNeeds is always emitted, even when false.
            this.RehabilitationNeeds = rehabilitationNeeds;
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
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtRehabilitation {\n");
            // This prints the enum name, for example "_0", not its wire value "0".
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
            // StringEnumConverter writes the EnumMember value, so _0 is sent as "0" even though
            // its numeric value is 1.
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
                // Treatment and details each accept up to 500 characters.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationTreatment, length must be less than 500.", new [] { "RehabilitationTreatment" });
            }

            // RehabilitationTreatment (string) minLength
            if (this.RehabilitationTreatment != null && this.RehabilitationTreatment.Length < 0)
            {
                // Empty strings pass, because this minimum is zero.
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

            // The undertaken value is not cross-checked with the needs flag.
            yield break;
        }
    }
}

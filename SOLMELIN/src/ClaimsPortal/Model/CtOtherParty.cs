using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctOtherParty
    /// </summary>
    [DataContract(Name = "ctOtherParty")]
    public class CtOtherParty : IValidatableObject
    {
        /// <summary>
        /// Defines OpType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum OpTypeEnum
        {
            /// <summary>
            /// Enum W for value: W
            /// </summary>
            [EnumMember(Value = "W")]
            W = 1,

            /// <summary>
            /// Enum O for value: O
            /// </summary>
            [EnumMember(Value = "O")]
            O = 2
        }


        /// <summary>
        /// Gets or Sets OpType
        /// </summary>
        [DataMember(Name = "opType", EmitDefaultValue = false)]
        public OpTypeEnum? OpType { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtOtherParty" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails.</param>
        /// <param name="vehicleInformation">vehicleInformation.</param>
        /// <param name="insuranceCompanyInformation">insuranceCompanyInformation.</param>
        /// <param name="opType">opType.</param>
        /// <param name="opOther">opOther.</param>
        public CtOtherParty(CtPersonalDetailsGetclaim personalDetails = default(CtPersonalDetailsGetclaim), CtVehicle vehicleInformation = default(CtVehicle), CtCompanyDetails insuranceCompanyInformation = default(CtCompanyDetails), OpTypeEnum? opType = default(OpTypeEnum?), string opOther = default(string))
        {
            // Every argument is optional; none of the nested records is required to be present.
            this.PersonalDetails = personalDetails;
            this.VehicleInformation = vehicleInformation;
            this.InsuranceCompanyInformation = insuranceCompanyInformation;
            // OpType is nullable, so leaving it unset is distinct from W or O, and a null is
            // omitted from the output.
            this.OpType = opType;
            this.OpOther = opOther;
        }

        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public CtPersonalDetailsGetclaim PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets VehicleInformation
        /// </summary>
        [DataMember(Name = "vehicleInformation", EmitDefaultValue = false)]
        public CtVehicle VehicleInformation { get; set; }

        /// <summary>
        /// Gets or Sets InsuranceCompanyInformation
        /// </summary>
        [DataMember(Name = "insuranceCompanyInformation", EmitDefaultValue = false)]
        public CtCompanyDetails InsuranceCompanyInformation { get; set; }

        /// <summary>
        /// Gets or Sets OpOther
        /// </summary>
        [DataMember(Name = "opOther", EmitDefaultValue = false)]
        public string OpOther { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtOtherParty {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  VehicleInformation: ").Append(VehicleInformation).Append("\n");
            sb.Append("  InsuranceCompanyInformation: ").Append(InsuranceCompanyInformation).Append("\n");
            // An enum prints its member name here, W or O, which matches the EnumMember values
            // used in JSON.
            sb.Append("  OpType: ").Append(OpType).Append("\n");
            sb.Append("  OpOther: ").Append(OpOther).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The enum's StringEnumConverter makes Newtonsoft write OpType as the strings "W" or
            // "O" rather than as the numbers 1 or 2.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // OpOther (string) maxLength
            if(this.OpOther != null && this.OpOther.Length > 20)
            {
                // A null OpOther passes; text up to and including 20 characters is accepted, e.g.
                // 21 characters yields one result for OpOther.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OpOther, length must be less than 20.", new [] { "OpOther" });
            }

            // OpOther (string) minLength
            if(this.OpOther != null && this.OpOther.Length < 0)
            {
                // Length is never negative, so this check never fires and an empty OpOther is
                // accepted.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OpOther, length must be greater than 0.", new [] { "OpOther" });
            }

            // The checks are independent, so several results can come from one call.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using SOLMELIN.ClaimsPortal.Client;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtInputOtherParty
    /// </summary>
    [DataContract(Name = "ctInputOtherParty")]
    public class CtInputOtherParty : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets OpType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum OpTypeEnum
        {
            /// <summary>
            /// Enum W for &quot;W&quot;
            /// </summary>
            [EnumMember(Value = "W")]
            W = 1,
            /// <summary>
            /// Enum O for &quot;O&quot;
            /// </summary>
            [EnumMember(Value = "O")]
            O = 2        }
        /// <summary>
        /// Gets or Sets OpType
        /// </summary>
        [DataMember(Name = "opType", EmitDefaultValue = false)]
        public OpTypeEnum? OpType { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputOtherParty" /> class.
        /// </summary>
        /// <param name="personalDetails">personalDetails.</param>
        /// <param name="vehicleInformation">vehicleInformation.</param>
        /// <param name="insuranceCompanyInformation">insuranceCompanyInformation.</param>
        /// <param name="opType">opType.</param>
        /// <param name="opOther">opOther.</param>
        public CtInputOtherParty(CtInputOtherDetailsPersonalDetails personalDetails = default(CtInputOtherDetailsPersonalDetails), CtVehicle vehicleInformation = default(CtVehicle), CtInputInsuranceCompanyDetails insuranceCompanyInformation = default(CtInputInsuranceCompanyDetails), OpTypeEnum? opType = default(OpTypeEnum?), string opOther = default(string))
        {
            // All parts are optional, and a nested record that is null is left out of the JSON.
            this.PersonalDetails = personalDetails;
            this.VehicleInformation = vehicleInformation;
            this.InsuranceCompanyInformation = insuranceCompanyInformation;
            // OpType is written as "W" or "O" through StringEnumConverter and EnumMember, and a
            // null OpType is left out.
            this.OpType = opType;
            this.OpOther = opOther;
        }
        
        /// <summary>
        /// Gets or Sets PersonalDetails
        /// </summary>
        [DataMember(Name = "personalDetails", EmitDefaultValue = false)]
        public CtInputOtherDetailsPersonalDetails PersonalDetails { get; set; }

        /// <summary>
        /// Gets or Sets VehicleInformation
        /// </summary>
        [DataMember(Name = "vehicleInformation", EmitDefaultValue = false)]
        public CtVehicle VehicleInformation { get; set; }

        /// <summary>
        /// Gets or Sets InsuranceCompanyInformation
        /// </summary>
        [DataMember(Name = "insuranceCompanyInformation", EmitDefaultValue = false)]
        public CtInputInsuranceCompanyDetails InsuranceCompanyInformation { get; set; }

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
            sb.Append("class CtInputOtherParty {\n");
            sb.Append("  PersonalDetails: ").Append(PersonalDetails).Append("\n");
            sb.Append("  VehicleInformation: ").Append(VehicleInformation).Append("\n");
            sb.Append("  InsuranceCompanyInformation: ").Append(InsuranceCompanyInformation).Append("\n");
            // OpType prints as W or O, the same text as in the JSON, because the member names
            // equal the EnumMember values.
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
            // Only DataMember-marked members are written, including the nested records, with
            // indented formatting.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // OpOther (string) maxLength
            if (this.OpOther != null && this.OpOther.Length > 20)
            {
                // The limit is inclusive: 20 characters pass and 21 produce this result. This
                // method checks only OpOther, and the nested records' own Validate methods are not
                // called from here.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OpOther, length must be less than 20.", new [] { "OpOther" });
            }

            // OpOther (string) minLength
            if (this.OpOther != null && this.OpOther.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OpOther, length must be greater than 0.", new [] { "OpOther" });
            }
        }
    }
}

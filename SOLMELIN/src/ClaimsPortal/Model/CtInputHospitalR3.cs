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
    /// The contract name sets the serialized type name. Json.NET also reads the DataMember names,
    /// so JSON keys are the camelCase names given on each member.
    /// </summary>
    [DataContractAttribute(Name = "ctInputHospitalR3")]
    public class CtInputHospitalR3 : IValidatableObject
    {
        /// <summary>
        /// Gets or Sets HospitalType
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum HospitalTypeEnum
        {
            /// <summary>
            /// StringEnumConverter writes the EnumMember value, so _0 (numeric 1) goes on the wire
            /// as "0" and _1 (numeric 2) as "1". The numeric value is always one more than the wire
            /// string.
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,
            [EnumMember(Value = "1")]
            _1 = 2
        }
        /// <summary>
        /// Gets or Sets HospitalType
        /// </summary>
        [DataMember(Name = "hospitalType", IsRequired=true, EmitDefaultValue=true)]
        public HospitalTypeEnum HospitalType { get; set; }

        /// <summary>
        /// Json.NET builds the object through this constructor during deserialization, so the null
        /// check on hospitalAddress in the public constructor does not run then.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputHospitalR3() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputHospitalR3" /> class.
        /// </summary>
        /// <param name="hospitalAddress">hospitalAddress (required).</param>
        /// <param name="hospitalType">hospitalType.</param>
        /// <param name="hospitalName">hospitalName.</param>
        /// <param name="postCode">postCode.</param>
        public CtInputHospitalR3(CtHospitalAddress2 hospitalAddress = default(CtHospitalAddress2), HospitalTypeEnum hospitalType = default(HospitalTypeEnum), string hospitalName = default(string), string postCode = default(string))
        {
            // to ensure "hospitalAddress" is required (not null)
            if (hospitalAddress == null)
            {
                // Construction stops here, so an instance built through this constructor always
                // has a non-null HospitalAddress.
                throw new ArgumentNullException("hospitalAddress is a required property for CtInputHospitalR3 and cannot be null");
            }
            else
            {
                this.HospitalAddress = hospitalAddress;
            }
            // The optional values are stored exactly as passed, null strings included. Null
            // strings are left out of the JSON because EmitDefaultValue is false.
            this.HospitalType = hospitalType;
            this.HospitalName = hospitalName;
            this.PostCode = postCode;
        }
        
        /// <summary>
        /// Gets or Sets HospitalAddress
        /// </summary>
        [DataMember(Name="hospitalAddress", IsRequired = true, EmitDefaultValue=true)]
        public CtHospitalAddress2 HospitalAddress { get; set; }


        /// <summary>
        /// Gets or Sets HospitalName
        /// </summary>
        [DataMember(Name="hospitalName", EmitDefaultValue=false)]
        public string HospitalName { get; set; }

        /// <summary>
        /// Gets or Sets PostCode
        /// </summary>
        [DataMember(Name="postCode", EmitDefaultValue=false)]
        public string PostCode { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtInputHospitalR3 {\n");
            sb.Append("  HospitalAddress: ").Append(HospitalAddress).Append("\n");
            sb.Append("  HospitalType: ").Append(HospitalType).Append("\n");
            sb.Append("  HospitalName: ").Append(HospitalName).Append("\n");
            sb.Append("  PostCode: ").Append(PostCode).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The output is indented. Members marked EmitDefaultValue=false are skipped when they
            // hold their default value.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }


        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // HospitalName (string) maxLength
            if(this.HospitalName != null && this.HospitalName.Length > 100)
            {
                // The limit is inclusive: a 100-character name passes and a 101-character name
                // yields this result.
                yield return new ValidationResult("Invalid value for HospitalName, length must be less than 100.", new [] { "HospitalName" });
            }

            // HospitalName (string) minLength
            if(this.HospitalName != null && this.HospitalName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for HospitalName, length must be greater than 0.", new [] { "HospitalName" });
            }
            // PostCode (string) maxLength
            if(this.PostCode != null && this.PostCode.Length > 8)
            {
                // A postcode of 8 characters passes; 9 or more yields this result.
                yield return new ValidationResult("Invalid value for PostCode, length must be less than 8.", new [] { "PostCode" });
            }

            // PostCode (string) minLength
            if(this.PostCode != null && this.PostCode.Length < 0)
            {
                yield return new ValidationResult("Invalid value for PostCode, length must be greater than 0.", new [] { "PostCode" });
            }

            // Results are produced lazily and each failing check adds its own entry, so one call
            // can report several fields.
            yield break;
        }
    }
}

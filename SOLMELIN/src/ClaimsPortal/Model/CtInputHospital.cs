using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Hospital
    /// </summary>
    [DataContract(Name = "ctInputHospital")]
    public class CtInputHospital : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputHospital" /> class.
        /// </summary>
        /// <param name="hospitalAddress">hospitalAddress.</param>
        /// <param name="hospitalType">hospitalType.</param>
        /// <param name="hospitalName">hospitalName.</param>
        /// <param name="postCode">postCode.</param>
        public CtInputHospital(CthospitalAddress hospitalAddress = default(CthospitalAddress), string hospitalType = default(string), string hospitalName = default(string), string postCode = default(string))
        {
            // All four values are optional and stored as given. Json.NET builds this type through
            // this constructor, matching JSON names to parameter names.
            this.HospitalAddress = hospitalAddress;
            this.HospitalType = hospitalType;
            this.HospitalName = hospitalName;
            this.PostCode = postCode;
        }

        /// <summary>
        /// Gets or Sets HospitalAddress
        /// </summary>
        [DataMember(Name = "hospitalAddress", EmitDefaultValue = false)]
        public CthospitalAddress HospitalAddress { get; set; }

        /// <summary>
        /// Gets or Sets HospitalType
        /// </summary>
        [DataMember(Name = "hospitalType", EmitDefaultValue = false)]
        public string HospitalType { get; set; }

        /// <summary>
        /// Gets or Sets HospitalName
        /// </summary>
        [DataMember(Name = "hospitalName", EmitDefaultValue = false)]
        public string HospitalName { get; set; }

        /// <summary>
        /// Gets or Sets PostCode
        /// </summary>
        [DataMember(Name = "postCode", EmitDefaultValue = false)]
        public string PostCode { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputHospital {\n");
            // HospitalAddress prints as its own nested block through its ToString; a null one
            // leaves only the label.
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
            // Null members are omitted, so an instance with nothing set serializes as {}.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No checks apply: PostCode, HospitalType and HospitalName are free text. The nested
            // address is not validated here.
            yield break;
        }
    }
}

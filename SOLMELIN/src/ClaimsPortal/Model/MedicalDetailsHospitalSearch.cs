using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model {
  /// <summary>
  /// hospital search criteria for the claim client
  /// </summary>
  [DataContract(Name = "medicalDetails.hospitalSearch")]
  public class MedicalDetailsHospitalSearch : IValidatableObject {
    /// <summary>
    /// Gets or Sets HospitalType
    /// </summary>
    [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
    public enum HospitalTypeEnum {
      /// <summary>
      /// Enum _0 for value: 0
      /// </summary>
      [EnumMember(Value = "0")]
      _0 = 1,
      /// <summary>
      /// Enum _1 for value: 1
      /// </summary>
      [EnumMember(Value = "1")]
      _1 = 2
    }

    /// <summary>
    /// Gets or Sets HospitalType
    /// </summary>
    [DataMember(Name = "hospitalType", EmitDefaultValue = false)]
    public HospitalTypeEnum? HospitalType { get; set; }
    /// <summary>
    /// Initializes a new instance of the <see cref="MedicalDetailsHospitalSearch" /> class.
    /// </summary>
    /// <param name="hospitalType">hospitalType.</param>
    /// <param name="hospitalName">hospitalName.</param>
    /// <param name="postCode">postCode.</param>
    public MedicalDetailsHospitalSearch(HospitalTypeEnum? hospitalType = default(HospitalTypeEnum?), string hospitalName = default(string), string postCode = default(string)) {
      // The enum's underlying values are 1 and 2, but they serialize through EnumMember as the
      // strings "0" and "1". Null leaves hospitalType out of the output.
      this.HospitalType = hospitalType;
      // Name and post code are kept as given. Their limits apply only in Validate.
      this.HospitalName = hospitalName;
      this.PostCode = postCode;
    }
    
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
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class MedicalDetailsHospitalSearch {\n");
      // A nullable enum prints as the member name, such as _0. A null value prints as empty.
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
    public virtual string ToJson() {
      // StringEnumConverter writes HospitalType as its EnumMember text, "0" or "1", not as the
      // numbers 1 or 2.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // HospitalName (string) maxLength
      if(this.HospitalName != null && this.HospitalName.Length > 100) {
        // A hospital name of exactly 100 characters passes, and a null one is never reported.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HospitalName, length must be less than 100.", new [] { "HospitalName" });
      }

      // HospitalName (string) minLength
      if(this.HospitalName != null && this.HospitalName.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any HospitalName.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for HospitalName, length must be greater than 0.", new [] { "HospitalName" });
      }

      // PostCode (string) maxLength
      if(this.PostCode != null && this.PostCode.Length > 8) {
        // The post code may be up to 8 characters, spaces included. A 9-character value yields a
        // result.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be less than 8.", new [] { "PostCode" });
      }

      // PostCode (string) minLength
      if(this.PostCode != null && this.PostCode.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any PostCode.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PostCode, length must be greater than 0.", new [] { "PostCode" });
      }

      // There is no check on HospitalType, so a cast integer outside 1 and 2 reaches serialization
      // unreported.
      yield break;
    }
  }
}

using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The user a claim is allocated to. It has the same shape and limits as CtAllocatedUserCr, so
    /// a change here likely belongs there too.
    /// </summary>
    [DataContract(Name = "ctAllocatedUserCm")]
    public class CtAllocatedUserCm : IValidatableObject
    {
        /// <summary>
        /// Default constructor with optional parameters.
        /// </summary>
        public CtAllocatedUserCm(string allocatedUserId = null, string allocatedUserName = null, string allocatedUserSurname = null)
        {
            // Strings are stored as given. A null part is left out of the JSON.
            this.AllocatedUserId = allocatedUserId;
            this.AllocatedUserName = allocatedUserName;
            this.AllocatedUserSurname = allocatedUserSurname;
        }
        
        /// <summary>
        /// Gets or Sets AllocatedUserId
        /// </summary>
        [DataMember(Name = "allocatedUserId", EmitDefaultValue = false)]
        public string AllocatedUserId { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedUserName
        /// </summary>
        [DataMember(Name = "allocatedUserName", EmitDefaultValue = false)]
        public string AllocatedUserName { get; set; }

        /// <summary>
        /// Gets or Sets AllocatedUserSurname
        /// </summary>
        [DataMember(Name = "allocatedUserSurname", EmitDefaultValue = false)]
        public string AllocatedUserSurname { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtAllocatedUserCm {\n");
            // Null parts print as an empty value after the label.
            sb.Append("  AllocatedUserId: ").Append(AllocatedUserId).Append("\n");
            sb.Append("  AllocatedUserName: ").Append(AllocatedUserName).Append("\n");
            sb.Append("  AllocatedUserSurname: ").Append(AllocatedUserSurname).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The keys come from the DataMember names: allocatedUserId, allocatedUserName and
            // allocatedUserSurname.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // AllocatedUserName (string) maxLength
            if(this.AllocatedUserName != null && this.AllocatedUserName.Length > 100)
            {
                // Up to 100 characters passes and 101 or more is reported. AllocatedUserId has no
                // length rule at all.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AllocatedUserName, length must be less than 100.", new [] { "AllocatedUserName" });
            }

            // AllocatedUserName (string) minLength
            if(this.AllocatedUserName != null && this.AllocatedUserName.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AllocatedUserName, length must be greater than 0.", new [] { "AllocatedUserName" });
            }

            // AllocatedUserSurname (string) maxLength
            if(this.AllocatedUserSurname != null && this.AllocatedUserSurname.Length > 50)
            {
                // The surname limit is 50 characters, half the name limit, and null passes.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AllocatedUserSurname, length must be less than 50.", new [] { "AllocatedUserSurname" });
            }

            // AllocatedUserSurname (string) minLength
            if(this.AllocatedUserSurname != null && this.AllocatedUserSurname.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AllocatedUserSurname, length must be greater than 0.", new [] { "AllocatedUserSurname" });
            }

            // Both rules run on every enumeration, and each failure names its property.
            yield break;
        }
    }

}

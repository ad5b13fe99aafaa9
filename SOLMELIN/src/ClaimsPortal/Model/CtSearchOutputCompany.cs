using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctSearchOutputCompany
    /// </summary>
    [DataContract(Name = "ctSearchOutputCompany")]
    public class CtSearchOutputCompany : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtSearchOutputCompany" /> class.
        /// </summary>
        /// <param name="companyID">Company ID  .</param>
        /// <param name="companyName">Company name  .</param>
        public CtSearchOutputCompany(string companyID = default(string), string companyName = default(string))
        {
            // The ID is kept as a string, so leading zeros or letters survive unchanged. Both
            // values may be null.
            this.CompanyID = companyID;
            this.CompanyName = companyName;
        }
        
        /// <summary>
        /// Company ID 
        /// </summary>
        /// <value>Company ID </value>
        [DataMember(Name="companyID", EmitDefaultValue=false)]
        public string CompanyID { get; set; }

        /// <summary>
        /// Company name 
        /// </summary>
        /// <value>Company name </value>
        [DataMember(Name="companyName", EmitDefaultValue=false)]
        public string CompanyName { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtSearchOutputCompany {\n");
            // A null ID or name prints as an empty value after its label.
            sb.Append("  CompanyID: ").Append(CompanyID).Append("\n");
            sb.Append("  CompanyName: ").Append(CompanyName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null members are left out, so a company with no name serialises with only companyID.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No length or format rules apply, so any strings, including null, validate.
            yield break;
        }
    }

}

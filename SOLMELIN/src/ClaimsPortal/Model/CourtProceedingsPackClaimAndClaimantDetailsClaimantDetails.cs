using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// AgeCpp is a decimal, not a nullable value, so an unset age cannot be told apart from zero.
    /// </summary>
    [DataContract(Name = "courtProceedingsPack.claimAndClaimantDetails.claimantDetails")]
    public class CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails : IValidatableObject
    {

        /// <summary>
        /// Initializes a new instance of the <see cref="CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails" /> class.
        /// </summary>
        /// <param name="ageCpp">ageCpp (default to 0).</param>
        /// <param name="occupationCpp">occupationCpp.</param>
        public CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails(decimal ageCpp = 0, string occupationCpp = default(string))
        {
            // The default age is 0, and EmitDefaultValue = false makes Newtonsoft.Json skip zero.
            // An AgeCpp of 0 is therefore never sent, while 0.5 or 34 is written.
            this.AgeCpp = ageCpp;
            this.OccupationCpp = occupationCpp;
        }

        /// <summary>
        /// Gets or Sets AgeCpp
        /// </summary>
        [DataMember(Name = "ageCpp", EmitDefaultValue = false)]
        public decimal AgeCpp { get; set; }

        /// <summary>
        /// Gets or Sets OccupationCpp
        /// </summary>
        [DataMember(Name = "occupationCpp", EmitDefaultValue = false)]
        public string OccupationCpp { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CourtProceedingsPackClaimAndClaimantDetailsClaimantDetails {\n");
            // ToString does show a zero age as "0", even though the JSON leaves it out.
            sb.Append("  AgeCpp: ").Append(AgeCpp).Append("\n");
            sb.Append("  OccupationCpp: ").Append(OccupationCpp).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // AgeCpp is omitted when it is 0, and OccupationCpp is omitted when it is null.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No range check is made on the age, so negative values pass validation.
            yield break;
        }
    }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Wire name of this object for the DataContract serializer. With the type marked
    /// [DataContract], Newtonsoft also serializes only members marked [DataMember], under their
    /// given names.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest.claimantLosses")]
    public class InterimSettlementPackRequestClaimantLosses : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestClaimantLosses" /> class.
        /// </summary>
        public InterimSettlementPackRequestClaimantLosses(List<CtA2AClaimantLossesInterim> claimantLossesToDate = default(List<CtA2AClaimantLossesInterim>))
        {
            // The list is stored as passed, with no copy made. Null is accepted, and a null list
            // is left out of the JSON because EmitDefaultValue is false.
            this.ClaimantLossesToDate = claimantLossesToDate;
        }

        /// <summary>
        /// Gets or Sets ClaimantLossesToDate
        /// </summary>
        [DataMember(Name = "claimantLossesToDate", EmitDefaultValue = false)]
        public List<CtA2AClaimantLossesInterim> ClaimantLossesToDate { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequestClaimantLosses {\n");
            // Appending a List writes its type name, not its items, so this line never shows the
            // individual losses.
            sb.Append("  ClaimantLossesToDate: ").Append(ClaimantLossesToDate).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Uses Newtonsoft's default settings, so member names and omission rules come from the
            // DataMember attributes.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // Always yields no errors, so validation passes whatever the list holds, including
            // null or empty.
            yield break;
        }
    }
}

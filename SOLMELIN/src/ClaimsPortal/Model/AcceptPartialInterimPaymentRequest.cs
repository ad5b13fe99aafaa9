using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// AcceptPartialInterimPaymentRequest
    /// </summary>
    [DataContract(Name = "acceptPartialInterimPaymentRequest")]
    public class AcceptPartialInterimPaymentRequest : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AcceptPartialInterimPaymentRequest" /> class.
        /// </summary>
        /// <param name="activityEngineGuid">activityEngineGuid (required).</param>
        /// <param name="isPartialInterimPaymentAccepted">isPartialInterimPaymentAccepted (required).</param>
        [Newtonsoft.Json.JsonConstructorAttribute]
        protected AcceptPartialInterimPaymentRequest() { }
        /// <summary>
        /// Guid.Empty is accepted, because a Guid cannot be null and nothing here rejects the zero
        /// value. The same holds for every activityEngineGuid in these request types.
        /// </summary>
        public AcceptPartialInterimPaymentRequest(Guid activityEngineGuid = default(Guid), bool isPartialInterimPaymentAccepted = default(bool))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            // The flag is non-nullable and always emitted, so an omitted argument sends an
            // explicit false rather than nothing.
            this.IsPartialInterimPaymentAccepted = isPartialInterimPaymentAccepted;
        }
        
        /// <summary>
        /// Gets or Sets ActivityEngineGuid
        /// </summary>
        [DataMember(Name = "activityEngineGuid", IsRequired = true, EmitDefaultValue = true)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// Gets or Sets IsPartialInterimPaymentAccepted
        /// </summary>
        [DataMember(Name = "isPartialInterimPaymentAccepted", IsRequired = true, EmitDefaultValue = true)]
        public bool IsPartialInterimPaymentAccepted { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // The Guid prints in the default "D" form. The flag prints as True or False.
            var sb = new StringBuilder();
            sb.Append("class AcceptPartialInterimPaymentRequest {\n");
            sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
            sb.Append("  IsPartialInterimPaymentAccepted: ").Append(IsPartialInterimPaymentAccepted).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This type has no validation rules, so Validate always yields nothing.
            yield break;
        }
    }
}

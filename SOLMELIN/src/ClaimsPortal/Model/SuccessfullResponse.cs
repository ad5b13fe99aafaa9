/*
 * Represents a success reply made of an application identifier, a Guid and two phase-cache
 * strings, all optional and independent. The constructor copies them in, and the serializers drop
 * any that are null or Guid.Empty. ToString lists all four labels whether they are set or not.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Linq;
using System.Text;
using System.Xml.Serialization;
using System.Text.Json.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using Newtonsoft.Json.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Because Name is given explicitly, renaming the class leaves the contract name unchanged, and
    /// the spelling here is what serialized data carries.
    /// </summary>
    [System.Runtime.Serialization.DataContract(Name = @"successfullResponse")]
    public class SuccessfullResponse : System.ComponentModel.DataAnnotations.IValidatableObject
    {

        /// <summary>
        /// Strings default to null and the Guid defaults to Guid.Empty, so an instance made with no
        /// arguments serializes to an empty JSON object.
        /// </summary>
        public SuccessfullResponse(string applicationId = default(string), Guid activityEngineGuid = default(Guid), string phaseCacheId = default(string), string phaseCacheName = default(string))
        {
            this.ApplicationId = applicationId;
            this.ActivityEngineGuid = activityEngineGuid;
            this.PhaseCacheId = phaseCacheId;
            this.PhaseCacheName = phaseCacheName;
        }

        /// <summary>
        /// A null identifier is omitted, but an empty string is not the default and is still
        /// written.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"applicationId", EmitDefaultValue = false)]
        public string ApplicationId { get; set; }

        /// <summary>
        /// Guid.Empty equals the default and is omitted, so JSON cannot show the difference between
        /// "not set" and Guid.Empty.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"activityEngineGuid", EmitDefaultValue = false)]
        public Guid ActivityEngineGuid { get; set; }

        /// <summary>
        /// The two phase-cache strings are independent: either may be present without the other.
        /// </summary>
        [System.Runtime.Serialization.DataMember(Name = @"phaseCacheId", EmitDefaultValue = false)]
        public string PhaseCacheId { get; set; }

        [System.Runtime.Serialization.DataMember(Name = @"phaseCacheName", EmitDefaultValue = false)]
        public string PhaseCacheName { get; set; }


        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Fields are printed in a fixed order regardless of which are set.
            System.Text.StringBuilder sb = new System.Text.StringBuilder();
            sb.Append("class SuccessfullResponse {\n");
            // Strings are appended directly; a null appends nothing, so an empty value after the
            // label means null or empty.
            sb.Append("  ApplicationId: ").Append(ApplicationId).Append("\n");
            // The Guid prints in its default hyphenated form, and Guid.Empty is printed here even
            // though JSON leaves it out.
            sb.Append("  ActivityEngineGuid: ").Append(this.ActivityEngineGuid).Append("\n");
            sb.Append("  PhaseCacheId: ").Append(PhaseCacheId).Append("\n");
            sb.Append("  PhaseCacheName: ").Append(PhaseCacheName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Output uses the camel-case DataMember names and skips null strings and Guid.Empty.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        System.Collections.Generic.IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> System.ComponentModel.DataAnnotations.IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // Yields nothing, so no field is required and a reply with every field unset still
            // passes validation.
            yield break;
        }
    }

}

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
    /// ctRoadConditions
    /// </summary>
    [DataContract(Name = "ctRoadConditions")]
    public class CtRoadConditions : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtRoadConditions" /> class.
        /// </summary>
        /// <param name="dry">Were the road conditions at the scene of the incident seen to be dry. (required) (default to false).</param>
        /// <param name="wet">Were the road conditions at the scene of the incident seen to be wet. (required) (default to false).</param>
        /// <param name="snow">Were the road conditions at the scene of the incident seen to be snow. (required) (default to false).</param>
        /// <param name="ice">Were the road conditions at the scene of the incident seen to be ice. (required) (default to false).</param>
        /// <param name="mud">Were the road conditions at the scene of the incident seen to be mud. (required) (default to false).</param>
        /// <param name="oil">Were the road conditions at the scene of the incident seen to be oil. (required) (default to false).</param>
        /// <param name="other">Were the road conditions at the scene of the incident seen to be  other. (required) (default to false).</param>
        /// <param name="otherDetails">If  &#x60;&#x60;other&#x60;&#x60;  has been selected then please use this element to highlight what the conditions were.  .</param>
        public CtRoadConditions(bool dry = default(bool), bool wet = default(bool), bool snow = default(bool), bool ice = default(bool), bool mud = default(bool), bool oil = default(bool), bool other = default(bool), string otherDetails = default(string))
        {
            // The seven condition flags are independent and stored as given. Nothing stops Dry and
            // Wet both being true, or Other being false while OtherDetails is set.
            this.Dry = dry;
            this.Wet = wet;
            this.Snow = snow;
            this.Ice = ice;
            this.Mud = mud;
            this.Oil = oil;
            this.Other = other;
            // OtherDetails is not tied to Other here. It is serialised whenever it is not null,
            // whatever Other holds.
            this.OtherDetails = otherDetails;
        }
        
        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be dry. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be dry. (required) (default to false)</value>
        [DataMember(Name="dry", EmitDefaultValue=true)]
        public bool Dry { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be wet. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be wet. (required) (default to false)</value>
        [DataMember(Name="wet", EmitDefaultValue=true)]
        public bool Wet { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be snow. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be snow. (required) (default to false)</value>
        [DataMember(Name="snow", EmitDefaultValue=true)]
        public bool Snow { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be ice. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be ice. (required) (default to false)</value>
        [DataMember(Name="ice", EmitDefaultValue=true)]
        public bool Ice { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be mud. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be mud. (required) (default to false)</value>
        [DataMember(Name="mud", EmitDefaultValue=true)]
        public bool Mud { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be oil. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be oil. (required) (default to false)</value>
        [DataMember(Name="oil", EmitDefaultValue=true)]
        public bool Oil { get; set; }

        /// <summary>
        /// Were the road conditions at the scene of the incident seen to be  other. (required) (default to false)
        /// </summary>
        /// <value>Were the road conditions at the scene of the incident seen to be  other. (required) (default to false)</value>
        [DataMember(Name="other", EmitDefaultValue=true)]
        public bool Other { get; set; }

        /// <summary>
        /// If  &#x60;&#x60;other&#x60;&#x60;  has been selected then please use this element to highlight what the conditions were.  
        /// </summary>
        /// <value>If  &#x60;&#x60;other&#x60;&#x60;  has been selected then please use this element to highlight what the conditions were.  </value>
        [DataMember(Name="otherDetails", EmitDefaultValue=false)]
        public string OtherDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Flags print as True/False. A null OtherDetails prints blank.
            var sb = new StringBuilder();
            sb.Append("class CtRoadConditions {\n");
            sb.Append("  Dry: ").Append(Dry).Append("\n");
            sb.Append("  Wet: ").Append(Wet).Append("\n");
            sb.Append("  Snow: ").Append(Snow).Append("\n");
            sb.Append("  Ice: ").Append(Ice).Append("\n");
            sb.Append("  Mud: ").Append(Mud).Append("\n");
            sb.Append("  Oil: ").Append(Oil).Append("\n");
            sb.Append("  Other: ").Append(Other).Append("\n");
            sb.Append("  OtherDetails: ").Append(OtherDetails).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Every flag is written even when false, because of EmitDefaultValue=true. A receiver
            // always sees all seven keys. otherDetails appears only when it is not null.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // OtherDetails (string) maxLength
            if (this.OtherDetails != null && this.OtherDetails.Length > 50)
            {
                // The check allows up to 50 characters, the same limit as the repairs OtherDetails
                // field. A null value is skipped.
                yield return new ValidationResult("Invalid value for OtherDetails, length must be less than 50.", new [] { "OtherDetails" });
            }
            
            // OtherDetails (string) minLength
            if (this.OtherDetails != null && this.OtherDetails.Length < 0)
            {
                yield return new ValidationResult("Invalid value for OtherDetails, length must be greater than 0.", new [] { "OtherDetails" });
            }
            
            // Enumerating the results is what runs the checks. Discarding the enumerable without
            // iterating it checks nothing.
            yield break;
        }
    }

}

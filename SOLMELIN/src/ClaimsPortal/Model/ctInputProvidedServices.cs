using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// Request model for the services the defendant's insurer offered. Its Validate returns no
    /// results, so no field here is length-checked before submission.
    /// </summary>
    [DataContract(Name = "ctInputProvidedServices")]
    public class CtInputProvidedServices : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputProvidedServices" /> class.
        /// </summary>
        public CtInputProvidedServices(CtInputDefendantInsurerDetails defendantsInsurer = default(CtInputDefendantInsurerDetails), int preparedToProvideRehabilitation = default(int), int rehabilitationProvided = default(int), string rehabilitationDetails = default(string), int altVchlProvided = default(int), string altVhclDetails = default(string), int repairsProvided = default(int), string repairsDetails = default(string), string notificationDate = default(string), string responseDate = default(string), string defendantsDob = default(string))
        {
            // The constructor copies every argument as given and checks none of them for null,
            // because this class has no required members.
            this.DefendantsInsurer = defendantsInsurer;
            // EmitDefaultValue is false on the int members, so a value of 0 is left out of the
            // JSON entirely rather than sent as 0.
            this.PreparedToProvideRehabilitation = preparedToProvideRehabilitation;
            this.RehabilitationProvided = rehabilitationProvided;
            this.RehabilitationDetails = rehabilitationDetails;
            this.AltVchlProvided = altVchlProvided;
            this.AltVhclDetails = altVhclDetails;
            this.RepairsProvided = repairsProvided;
            this.RepairsDetails = repairsDetails;
            // The three dates are kept as strings, so their format is whatever the caller
            // supplies; nothing here parses or checks it.
            this.NotificationDate = notificationDate;
            this.ResponseDate = responseDate;
            this.DefendantsDob = defendantsDob;
        }
        
        /// <summary>
        /// Gets or Sets DefendantsInsurer
        /// </summary>
        [DataMember(Name = "defendantsInsurer", EmitDefaultValue = false)]
        public CtInputDefendantInsurerDetails DefendantsInsurer { get; set; }

        /// <summary>
        /// Gets or Sets PreparedToProvideRehabilitation
        /// </summary>
        [DataMember(Name = "preparedToProvideRehabilitation", EmitDefaultValue = false)]
        public int PreparedToProvideRehabilitation { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationProvided
        /// </summary>
        [DataMember(Name = "rehabilitationProvided", EmitDefaultValue = false)]
        public int RehabilitationProvided { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationDetails
        /// </summary>
        [DataMember(Name = "rehabilitationDetails", EmitDefaultValue = false)]
        public string RehabilitationDetails { get; set; }

        /// <summary>
        /// Gets or Sets AltVchlProvided
        /// </summary>
        [DataMember(Name = "altVchlProvided", EmitDefaultValue = false)]
        public int AltVchlProvided { get; set; }

        /// <summary>
        /// Gets or Sets AltVhclDetails
        /// </summary>
        [DataMember(Name = "altVhclDetails", EmitDefaultValue = false)]
        public string AltVhclDetails { get; set; }

        /// <summary>
        /// Gets or Sets RepairsProvided
        /// </summary>
        [DataMember(Name = "repairsProvided", EmitDefaultValue = false)]
        public int RepairsProvided { get; set; }

        /// <summary>
        /// Gets or Sets RepairsDetails
        /// </summary>
        [DataMember(Name = "repairsDetails", EmitDefaultValue = false)]
        public string RepairsDetails { get; set; }

        /// <summary>
        /// Gets or Sets NotificationDate
        /// </summary>
        [DataMember(Name = "notificationDate", EmitDefaultValue = false)]
        public string NotificationDate { get; set; }

        /// <summary>
        /// Gets or Sets ResponseDate
        /// </summary>
        [DataMember(Name = "responseDate", EmitDefaultValue = false)]
        public string ResponseDate { get; set; }

        /// <summary>
        /// Gets or Sets DefendantsDob
        /// </summary>
        [DataMember(Name = "defendantsDob", EmitDefaultValue = false)]
        public string DefendantsDob { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // ToString is for logging and debugging only; the wire format comes from ToJson.
            var sb = new StringBuilder();
            sb.Append("class CtInputProvidedServices {\n");
            // DefendantsInsurer is appended through its own ToString, so its text nests inside
            // this block.
            sb.Append("  DefendantsInsurer: ").Append(DefendantsInsurer).Append("\n");
            sb.Append("  PreparedToProvideRehabilitation: ").Append(PreparedToProvideRehabilitation).Append("\n");
            sb.Append("  RehabilitationProvided: ").Append(RehabilitationProvided).Append("\n");
            sb.Append("  RehabilitationDetails: ").Append(RehabilitationDetails).Append("\n");
            sb.Append("  AltVchlProvided: ").Append(AltVchlProvided).Append("\n");
            sb.Append("  AltVhclDetails: ").Append(AltVhclDetails).Append("\n");
            sb.Append("  RepairsProvided: ").Append(RepairsProvided).Append("\n");
            sb.Append("  RepairsDetails: ").Append(RepairsDetails).Append("\n");
            sb.Append("  NotificationDate: ").Append(NotificationDate).Append("\n");
            sb.Append("  ResponseDate: ").Append(ResponseDate).Append("\n");
            sb.Append("  DefendantsDob: ").Append(DefendantsDob).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Newtonsoft honours the DataContract and DataMember attributes, so the JSON uses the
            // camelCase member names and omits members whose EmitDefaultValue is false while they
            // hold their default.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // An empty iterator yields no results, so validation of this object always succeeds.
            yield break;
        }
    }
}

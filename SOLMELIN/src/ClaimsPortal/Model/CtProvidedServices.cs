/*
 * Holds one data-contract record: an insurer company record, three yes/no flags each paired with a
 * free-text details string, and four dates. The constructor copies its optional arguments straight
 * into the properties, and nothing else sets or derives them. ToString writes a labelled text
 * dump, and ToJson writes indented JSON through Newtonsoft.Json using the DataMember names.
 * Validate checks only the lengths of the three details strings. The flags, the dates and the
 * insurer are never checked, and no rule links a flag to its details text.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// CtProvidedServices
    /// </summary>
    [DataContract(Name = "ctProvidedServices")]
    public partial class CtProvidedServices : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtProvidedServices" /> class.
        /// </summary>
        /// <param name="defendantsInsurer">defendantsInsurer.</param>
        /// <param name="preparedToProvideRehabilitation">preparedToProvideRehabilitation.</param>
        /// <param name="rehabilitationProvided">rehabilitationProvided.</param>
        /// <param name="rehabilitationDetails">rehabilitationDetails.</param>
        /// <param name="altVchlProvided">altVchlProvided.</param>
        /// <param name="altVhclDetails">altVhclDetails.</param>
        /// <param name="repairsProvided">repairsProvided.</param>
        /// <param name="repairsDetails">repairsDetails.</param>
        /// <param name="notificationDate">notificationDate.</param>
        /// <param name="responseDate">responseDate.</param>
        /// <param name="dateOfInsurerFirstOffer">dateOfInsurerFirstOffer.</param>
        /// <param name="dateOfReplyToClaimant">dateOfReplyToClaimant.</param>
        public CtProvidedServices(CtCompanyDetails defendantsInsurer = null, bool preparedToProvideRehabilitation = false, bool rehabilitationProvided = false, string rehabilitationDetails = null, bool altVchlProvided = false, string altVhclDetails = null, bool repairsProvided = false, string repairsDetails = null, DateTime notificationDate = default(DateTime), DateTime responseDate = default(DateTime), DateTime dateOfInsurerFirstOffer = default(DateTime), DateTime dateOfReplyToClaimant = default(DateTime))
        {
            // Every parameter is optional, so a bare new CtProvidedServices() gives a null
            // insurer, null strings, false flags and DateTime.MinValue for all four dates.
            this.DefendantsInsurer = defendantsInsurer;
            // The flags default to false, but their members set EmitDefaultValue = true, so false
            // is still written when the object is serialized.
            this.PreparedToProvideRehabilitation = preparedToProvideRehabilitation;
            this.RehabilitationProvided = rehabilitationProvided;
            this.RehabilitationDetails = rehabilitationDetails;
            this.AltVchlProvided = altVchlProvided;
            this.AltVhclDetails = altVhclDetails;
            this.RepairsProvided = repairsProvided;
            this.RepairsDetails = repairsDetails;
            // The date properties are not nullable, so a date that was never supplied reads as
            // DateTime.MinValue; with EmitDefaultValue = false that value is left out of
            // serialized output rather than written as the minimum date.
            this.NotificationDate = notificationDate;
            this.ResponseDate = responseDate;
            this.DateOfInsurerFirstOffer = dateOfInsurerFirstOffer;
            this.DateOfReplyToClaimant = dateOfReplyToClaimant;
        }

        /// <summary>
        /// Gets or Sets DefendantsInsurer
        /// </summary>
        [DataMember(Name = "defendantsInsurer", EmitDefaultValue = false)]
        public CtCompanyDetails DefendantsInsurer { get; set; }

        /// <summary>
        /// Gets or Sets PreparedToProvideRehabilitation
        /// </summary>
        [DataMember(Name = "preparedToProvideRehabilitation", EmitDefaultValue = true)]
        public bool PreparedToProvideRehabilitation { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationProvided
        /// </summary>
        [DataMember(Name = "rehabilitationProvided", EmitDefaultValue = true)]
        public bool RehabilitationProvided { get; set; }

        /// <summary>
        /// Gets or Sets RehabilitationDetails
        /// </summary>
        [DataMember(Name = "rehabilitationDetails", EmitDefaultValue = false)]
        public string RehabilitationDetails { get; set; }

        /// <summary>
        /// Gets or Sets AltVchlProvided
        /// </summary>
        [DataMember(Name = "altVchlProvided", EmitDefaultValue = true)]
        public bool AltVchlProvided { get; set; }

        /// <summary>
        /// Gets or Sets AltVhclDetails
        /// </summary>
        [DataMember(Name = "altVhclDetails", EmitDefaultValue = false)]
        public string AltVhclDetails { get; set; }

        /// <summary>
        /// Gets or Sets RepairsProvided
        /// </summary>
        [DataMember(Name = "repairsProvided", EmitDefaultValue = true)]
        public bool RepairsProvided { get; set; }

        /// <summary>
        /// Gets or Sets RepairsDetails
        /// </summary>
        [DataMember(Name = "repairsDetails", EmitDefaultValue = false)]
        public string RepairsDetails { get; set; }

        /// <summary>
        /// Gets or Sets NotificationDate
        /// </summary>
        [DataMember(Name = "notificationDate", EmitDefaultValue = false)]
        public DateTime NotificationDate { get; set; }

        /// <summary>
        /// Gets or Sets ResponseDate
        /// </summary>
        [DataMember(Name = "responseDate", EmitDefaultValue = false)]
        public DateTime ResponseDate { get; set; }

        /// <summary>
        /// Gets or Sets DateOfInsurerFirstOffer
        /// </summary>
        [DataMember(Name = "dateOfInsurerFirstOffer", EmitDefaultValue = false)]
        public DateTime DateOfInsurerFirstOffer { get; set; }

        /// <summary>
        /// Gets or Sets DateOfReplyToClaimant
        /// </summary>
        [DataMember(Name = "dateOfReplyToClaimant", EmitDefaultValue = false)]
        public DateTime DateOfReplyToClaimant { get; set; }
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Each value goes through StringBuilder.Append(object), which calls its ToString. A
            // null string or a null insurer appends nothing, leaving only the label, for example "
            // RehabilitationDetails: " followed by the newline.
            var sb = new System.Text.StringBuilder();
            sb.Append("class CtProvidedServices {\n");
            // Whatever CtCompanyDetails.ToString returns is placed inline after this label, so
            // nested output appears inside this block.
            sb.Append("  DefendantsInsurer: ").Append(DefendantsInsurer).Append("\n");
            // Booleans print as True or False.
            sb.Append("  PreparedToProvideRehabilitation: ").Append(PreparedToProvideRehabilitation).Append("\n");
            sb.Append("  RehabilitationProvided: ").Append(RehabilitationProvided).Append("\n");
            sb.Append("  RehabilitationDetails: ").Append(RehabilitationDetails).Append("\n");
            sb.Append("  AltVchlProvided: ").Append(AltVchlProvided).Append("\n");
            sb.Append("  AltVhclDetails: ").Append(AltVhclDetails).Append("\n");
            sb.Append("  RepairsProvided: ").Append(RepairsProvided).Append("\n");
            sb.Append("  RepairsDetails: ").Append(RepairsDetails).Append("\n");
            // DateTime.ToString uses the current culture, so the same date can print differently
            // on machines with different regional settings; an unset date prints as
            // DateTime.MinValue.
            sb.Append("  NotificationDate: ").Append(NotificationDate).Append("\n");
            sb.Append("  ResponseDate: ").Append(ResponseDate).Append("\n");
            sb.Append("  DateOfInsurerFirstOffer: ").Append(DateOfInsurerFirstOffer).Append("\n");
            sb.Append("  DateOfReplyToClaimant: ").Append(DateOfReplyToClaimant).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The DataMember names, such as "altVchlProvided", become the JSON keys, and the
            // nested insurer is serialized recursively. Under the EmitDefaultValue settings, false
            // flags are still written, while null strings and unset dates are dropped.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // RehabilitationDetails (string) maxLength
            if (this.RehabilitationDetails != null && this.RehabilitationDetails.Length > 500)
            {
                // The check is a strict greater-than, so a details string of exactly 500
                // characters passes and one of 501 yields a result. The result carries the
                // property name so callers can attach it to that field. A null string is skipped,
                // and so is an empty one.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationDetails, length must be less than 500.", new [] { "RehabilitationDetails" });
            }

            // RehabilitationDetails (string) minLength
            if (this.RehabilitationDetails != null && this.RehabilitationDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RehabilitationDetails, length must be greater than 0.", new [] { "RehabilitationDetails" });
            }

            // AltVhclDetails (string) maxLength
            if (this.AltVhclDetails != null && this.AltVhclDetails.Length > 500)
            {
                // The same 500-character limit applies to the alternative-vehicle details. A null
                // value is skipped.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AltVhclDetails, length must be less than 500.", new [] { "AltVhclDetails" });
            }

            // AltVhclDetails (string) minLength
            if (this.AltVhclDetails != null && this.AltVhclDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for AltVhclDetails, length must be greater than 0.", new [] { "AltVhclDetails" });
            }

            // RepairsDetails (string) maxLength
            if (this.RepairsDetails != null && this.RepairsDetails.Length > 500)
            {
                // The same 500-character limit applies to the repairs details. A null value is
                // skipped.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RepairsDetails, length must be less than 500.", new [] { "RepairsDetails" });
            }

            // RepairsDetails (string) minLength
            if (this.RepairsDetails != null && this.RepairsDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for RepairsDetails, length must be greater than 0.", new [] { "RepairsDetails" });
            }

            // Results are produced lazily as the caller enumerates. Each failing length check adds
            // one result, so all three details strings over 500 characters give three results, and
            // a valid instance gives an empty sequence.
            yield break;
        }
    }
}

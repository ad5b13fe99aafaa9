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
    /// Repairs request model. Its three enums differ on the wire: DetailsOfTheInsurance and
    /// RepairsPosition have no string converter and serialise as numbers 0 to 3, while TotalLoss
    /// uses EnumMember strings.
    /// </summary>
    [DataContract(Name = "ctInputRepairs")]
    public class CtInputRepairs : IValidatableObject
    {
        /// <summary>
        /// Defines DetailsOfTheInsurance
        /// </summary>
        public enum DetailsOfTheInsuranceEnum
        {
            /// <summary>
            /// Enum NUMBER_0 for 0
            /// </summary>
            NUMBER_0 = 0,

            /// <summary>
            /// Enum NUMBER_1 for 1
            /// </summary>
            NUMBER_1 = 1,

            /// <summary>
            /// Enum NUMBER_2 for 2
            /// </summary>
            NUMBER_2 = 2,

            /// <summary>
            /// Enum NUMBER_3 for 3
            /// </summary>
            NUMBER_3 = 3
        }

        /// <summary>
        /// Gets or Sets DetailsOfTheInsurance
        /// </summary>
        [DataMember(Name = "detailsOfTheInsurance", EmitDefaultValue = false)]
        public DetailsOfTheInsuranceEnum? DetailsOfTheInsurance { get; set; }

        /// <summary>
        /// Defines RepairsPosition
        /// </summary>
        public enum RepairsPositionEnum
        {
            /// <summary>
            /// Enum NUMBER_0 for 0
            /// </summary>
            NUMBER_0 = 0,

            /// <summary>
            /// Enum NUMBER_1 for 1
            /// </summary>
            NUMBER_1 = 1,

            /// <summary>
            /// Enum NUMBER_2 for 2
            /// </summary>
            NUMBER_2 = 2,

            /// <summary>
            /// Enum NUMBER_3 for 3
            /// </summary>
            NUMBER_3 = 3
        }

        /// <summary>
        /// Gets or Sets RepairsPosition
        /// </summary>
        [DataMember(Name = "repairsPosition", EmitDefaultValue = false)]
        public RepairsPositionEnum? RepairsPosition { get; set; }

        /// <summary>
        /// Defines TotalLoss
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TotalLossEnum
        {
            /// <summary>
            /// Enum _0 for 0
            /// </summary>
            [EnumMember(Value = "0")]
            _0 = 1,

            /// <summary>
            /// Enum _1 for 1
            /// </summary>
            [EnumMember(Value = "1")]
            _1 = 2,

            /// <summary>
            /// Enum _2 for 2
            /// </summary>
            [EnumMember(Value = "2")]
            _2 = 3
        }

        /// <summary>
        /// Gets or Sets TotalLoss
        /// </summary>
        [DataMember(Name = "totalLoss", EmitDefaultValue = false)]
        public TotalLossEnum? TotalLoss { get; set; }

        /// <summary>
        /// This protected constructor lets Json.NET build an instance without going through the
        /// public constructor.
        /// </summary>
        [JsonConstructorAttribute]
        protected CtInputRepairs() { }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputRepairs" /> class.
        /// </summary>
        public CtInputRepairs(CtInputAlternativeCompany alternativeCompany = default(CtInputAlternativeCompany), bool claimingDamageOwnVehicle = default(bool), DetailsOfTheInsuranceEnum? detailsOfTheInsurance = default(DetailsOfTheInsuranceEnum?), string otherDetails = default(string), bool throughClaimantInsurer = default(bool), bool throughAlternativeCompany = default(bool), RepairsPositionEnum? repairsPosition = default(RepairsPositionEnum?), bool defendantInsInspection = default(bool), string location = default(string), string contactDetails = default(string), TotalLossEnum? totalLoss = default(TotalLossEnum?))
        {            
            // ClaimingDamageOwnVehicle is required, so it is always emitted, including when it is
            // false.
            this.ClaimingDamageOwnVehicle = claimingDamageOwnVehicle;
            this.AlternativeCompany = alternativeCompany;
            // The enum members are nullable, so null means "not supplied" and is omitted. A value
            // of NUMBER_0 is still sent, because only null counts as the default for a nullable.
            this.DetailsOfTheInsurance = detailsOfTheInsurance;
            this.OtherDetails = otherDetails;
            // These flags are emitted even when false, so the receiver always sees an explicit
            // true or false.
            this.ThroughClaimantInsurer = throughClaimantInsurer;
            this.ThroughAlternativeCompany = throughAlternativeCompany;
            this.RepairsPosition = repairsPosition;
            this.DefendantInsInspection = defendantInsInspection;
            this.Location = location;
            this.ContactDetails = contactDetails;
            // TotalLoss _0 is backed by 1, so casting an int to this enum does not match its wire
            // value. For example, (TotalLossEnum)2 is _1 and is sent as "1".
            this.TotalLoss = totalLoss;
        }
        
        /// <summary>
        /// Gets or Sets AlternativeCompany
        /// </summary>
        [DataMember(Name = "alternativeCompany", EmitDefaultValue = false)]
        public CtInputAlternativeCompany AlternativeCompany { get; set; }

        /// <summary>
        /// Gets or Sets ClaimingDamageOwnVehicle
        /// </summary>
        [DataMember(Name = "claimingDamageOwnVehicle", EmitDefaultValue = true, IsRequired = true)]
        public bool ClaimingDamageOwnVehicle { get; set; }

        /// <summary>
        /// Gets or Sets OtherDetails
        /// </summary>
        [DataMember(Name = "otherDetails", EmitDefaultValue = false)]
        public string OtherDetails { get; set; }

        /// <summary>
        /// Gets or Sets ThroughClaimantInsurer
        /// </summary>
        [DataMember(Name = "throughClaimantInsurer", EmitDefaultValue = true)]
        public bool ThroughClaimantInsurer { get; set; }

        /// <summary>
        /// Gets or Sets ThroughAlternativeCompany
        /// </summary>
        [DataMember(Name = "throughAlternativeCompany", EmitDefaultValue = true)]
        public bool ThroughAlternativeCompany { get; set; }

        /// <summary>
        /// Gets or Sets DefendantInsInspection
        /// </summary>
        [DataMember(Name = "defendantInsInspection", EmitDefaultValue = true)]
        public bool DefendantInsInspection { get; set; }

        /// <summary>
        /// Gets or Sets Location
        /// </summary>
        [DataMember(Name = "location", EmitDefaultValue = false)]
        public string Location { get; set; }

        /// <summary>
        /// Gets or Sets ContactDetails
        /// </summary>
        [DataMember(Name = "contactDetails", EmitDefaultValue = false)]
        public string ContactDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Nullable enums that are null append nothing after their label.
            var sb = new StringBuilder();
            sb.Append("class CtInputRepairs {\n");
            sb.Append("  AlternativeCompany: ").Append(AlternativeCompany).Append("\n");
            sb.Append("  ClaimingDamageOwnVehicle: ").Append(ClaimingDamageOwnVehicle).Append("\n");
            sb.Append("  DetailsOfTheInsurance: ").Append(DetailsOfTheInsurance).Append("\n");
            sb.Append("  OtherDetails: ").Append(OtherDetails).Append("\n");
            sb.Append("  ThroughClaimantInsurer: ").Append(ThroughClaimantInsurer).Append("\n");
            sb.Append("  ThroughAlternativeCompany: ").Append(ThroughAlternativeCompany).Append("\n");
            sb.Append("  RepairsPosition: ").Append(RepairsPosition).Append("\n");
            sb.Append("  DefendantInsInspection: ").Append(DefendantInsInspection).Append("\n");
            sb.Append("  Location: ").Append(Location).Append("\n");
            sb.Append("  ContactDetails: ").Append(ContactDetails).Append("\n");
            sb.Append("  TotalLoss: ").Append(TotalLoss).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // The output mixes forms: DetailsOfTheInsurance and RepairsPosition appear as
            // integers, and TotalLoss appears as a quoted string.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }
        
        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // OtherDetails (string) maxLength
            if (this.OtherDetails != null && this.OtherDetails.Length > 50)
            {
                // OtherDetails allows up to 50 characters; Location and ContactDetails each allow
                // up to 100.
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherDetails, length must be less than 50.", new [] { "OtherDetails" });
            }

            // OtherDetails (string) minLength
            if (this.OtherDetails != null && this.OtherDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherDetails, length must be greater than 0.", new [] { "OtherDetails" });
            }

            // Location (string) maxLength
            if (this.Location != null && this.Location.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Location, length must be less than 100.", new [] { "Location" });
            }

            // Location (string) minLength
            if (this.Location != null && this.Location.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Location, length must be greater than 0.", new [] { "Location" });
            }

            // ContactDetails (string) maxLength
            if (this.ContactDetails != null && this.ContactDetails.Length > 100)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactDetails, length must be less than 100.", new [] { "ContactDetails" });
            }

            // ContactDetails (string) minLength
            if (this.ContactDetails != null && this.ContactDetails.Length < 0)
            {
                yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for ContactDetails, length must be greater than 0.", new [] { "ContactDetails" });
            }
        }
    }

}

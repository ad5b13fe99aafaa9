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
    /// ctRepairs
    /// </summary>
    [DataContract(Name = "ctRepairs")]
    public class CtRepairs : IValidatableObject
    {
        /// <summary>
        /// Defines DetailsOfTheInsurance
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum DetailsOfTheInsuranceEnum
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
            _2 = 3,
            
            /// <summary>
            /// Enum _3 for 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 4        }
        /// <summary>
        /// Gets or Sets DetailsOfTheInsurance
        /// </summary>
        [DataMember(Name="detailsOfTheInsurance", EmitDefaultValue=false)]
        public DetailsOfTheInsuranceEnum? DetailsOfTheInsurance { get; set; }

        /// <summary>
        /// Defines RepairsPosition
        /// </summary>
        [JsonConverter(typeof(StringEnumConverter))]
        public enum RepairsPositionEnum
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
            _2 = 3,
            
            /// <summary>
            /// Enum _3 for 3
            /// </summary>
            [EnumMember(Value = "3")]
            _3 = 4        }
        /// <summary>
        /// Gets or Sets RepairsPosition
        /// </summary>
        [DataMember(Name="repairsPosition", EmitDefaultValue=false)]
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
            _2 = 3        }
        /// <summary>
        /// Gets or Sets TotalLoss
        /// </summary>
        [DataMember(Name="totalLoss", EmitDefaultValue=false)]
        public TotalLossEnum? TotalLoss { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="CtRepairs" /> class.
        /// </summary>
        /// <param name="alternativeCompany">AlternativeCompany.</param>
        /// <param name="claimingDamageOwnVehicle">Confirms&#x20;if&#x20;damages&#x20;are&#x20;claimed&#x20;for&#x20;repair&#x20;to&#x20;the&#x20;Claimant&#x27;s&#x20;vehicle&#x2e;&#x20;(required)&#x20;(default&#x20;to&#x20;false).</param>
        /// <param name="detailsOfTheInsurance">&#x39;&#x31;&#x20;To&#x20;be&#x20;used&#x20;when&#x20;the&#x20;vehicle&#x20;has&#x20;been&#x20;repaired&#x20;or&#x20;&#x20;is&#x20;ready&#x20;to&#x20;be&#x20;repaired.&#x20;The&#x20;vehicle&#x20;could&#x20;continue&#x20;to&#x20;be&#x20;detained&#x20;if&#x20;optionCode&#x20;element&#x20;value&#x20;1.0&#x20;and&#x20;element&#x20;4.1&#x27;&#x20;and&#x20;appropriate&#x20;storage&#x20;charges&#x20;are&#x20;to&#x20;be&#x20;claimed.
        ///
        /// This&#x20;may&#x20;be&#x20;the&#x20;Claimant&#x20;or&#x20;Defendant&#x20;Insurer’s&#x20;inspection&#x20;depending&#x20;on&#x2e;&#x20;the&#x20;position&#x20;on&#x20;the&#x20;repairs&#x20;/&#x20;be&#x20;based&#x20;at&#x20;an&#x20;alternative&#x20;company&#x20;and&#x20;provide&#x20;authorisation.&#x20;The&#x20;Defendant&#x20;insurer&#x20;has&#x20;an&#x20;opportunity&#x20;to&#x20;apply&#x20;for&#x20;an&#x20;independent&#x20;inspection&#x20;from&#x20;independent&#x20;engineer&#x2e;
        ///
        /// &#x30;&#x2d;This&#x20;is&#x20;the&#x20;Claimant&#x20;Insurers’s&#x20;inspection&#x20;when&#x20;the&#x20;vehicle&#x20;has&#x20;been&#x20;repaired&#x20;or&#x20;&#x20;is&#x20;ready&#x20;to&#x20;be&#x20;repaired&#x20;and&#x20;they&#x20;are&#x20;seeking&#x20;to&#x20;secure&#x20;the&#x20;vehicles&#x20;release&#x20;from&#x20;detention&#x20;if&#x20;detained;&#x20;or&#x20;is&#x20;now&#x20;released&#x2e;&#x20;.</param>
        /// <param name="otherDetails">Free&#x20;text&#x20;to&#x20;detail&#x20;other&#x20;reason&#x20;for&#x20;inspection,&#x20;which&#x20;insurer&#x20;will&#x20;carry&#x20;out&#x20;the&#x20;inspection.&#x20;For&#x20;exampale&#x20;this&#x20;may&#x20;be&#x20;&#x27;&#x32;&#x20;weeks&#x20;from&#x20;the&#x20;date&#x20;of&#x20;signing&#x20;this&#x20;form&#x27;.&#x20;&#x20;Only&#x20;required&#x20;if&#x20;&#x20;needDetails&#x20;is&#x20;&#x27;&#x33;&#x27;..</param>
        /// <param name="throughClaimantInsurer">A&#x20;valid&#x20;insurer&#x20;may&#x20;act&#x20;as&#x20;an&#x20;alternative&#x20;company,&#x20;if&#x20;the&#x20;Claimant&#x20;Insurer&#x20;is&#x20;aware&#x20;of&#x20;one&#x20;eg&#x20;diagnosing&#x20;faults,&#x20;recalls&#x20;and&#x20;provides&#x20;such&#x20;to&#x20;the&#x20;Defendant&#x20;insurer&#x20;(required)&#x20;(default&#x20;to&#x20;false).</param>
        /// <param name="throughAlternativeCompany">If&#x20;used&#x20;this&#x20;company&#x20;will&#x20;be&#x20;accepted&#x20;by&#x20;the&#x20;Defendant&#x20;Insurer&#x20;for&#x20;the&#x20;purpose&#x20;of&#x20;agreeing&#x20;repairs&#x20;(required)&#x20;(default&#x20;to&#x20;false).</param>
        /// <param name="repairsPosition">&#x30;&#x2d;Confirms&#x20;the&#x20;claimant&#x20;is&#x20;asking&#x20;for&#x20;an&#x20;inspection&#x20;of&#x20;the&#x20;vehicle&#x20;to&#x20;carry&#x20;out&#x20;or&#x20;assess&#x20;the&#x20;necessary&#x20;repairs&#x20;and&#x20;will&#x20;pay&#x20;any&#x20;hire&#x20;charges&#x20;until&#x20;such&#x20;time&#x20;as&#x20;the&#x20;inspection&#x20;and&#x20;repairs&#x20;(if&#x20;authorised)&#x20;are&#x20;complete&#x2e;
        ///
        /// When&#x20;diagnosing&#x20;faults&#x20;for&#x20;recall&#x20;vehicles&#x20;the&#x20;claimant&#x20;insurer&#x20;can&#x20;request&#x20;the&#x20;reports&#x20;following&#x20;diagnosis&#x2e;
        ///
        /// &#x31;&#x20;-Confirms&#x20;that&#x20;the&#x20;claimant&#x20;has&#x20;repaired&#x20;the&#x20;vehicle&#x20;and&#x20;the&#x20;insurers&#x20;wish&#x20;to&#x20;arrange&#x20;an&#x20;inspection&#x20;of&#x20;the&#x20;vehicle&#x20;to&#x20;confirm&#x20;the&#x20;repairs&#x20;and&#x20;release&#x20;the&#x20;vehicle&#x20;from&#x20;detention;&#x20;or&#x20;agree&#x20;interim&#x20;repair&#x20;sums&#x20;outside&#x20;of&#x20;an&#x20;inspection.
        ///
        /// &#x32;&#x20;-&#x20;Confirms&#x20;that&#x20;the&#x20;claimant&#x20;insurer&#x20;has&#x20;already&#x20;inspected&#x20;the&#x20;vehicle&#x20;and&#x20;it&#x20;is&#x20;ready&#x20;for&#x20;repairing&#x2e;
        ///
        /// &#x33;&#x20;-&#x20;means&#x20;this&#x20;is&#x20;a&#x20;total&#x20;loss&#x20;vehicle&#x20;and&#x20;does&#x20;not&#x20;require&#x20;repairs&#x2e;&#x20;If&#x20;this&#x20;code&#x20;is&#x20;selected&#x20;&#x20;claimingDamageOwnVehicle&#x20;element&#x20;should&#x20;be&#x20;set&#x20;to&#x20;&#x27;false&#x27;.&#x20;.</param>
        /// <param name="defendantInsInspection">this&#x20;element&#x20;is&#x20;&#x27;true&#x27;&#x20;where&#x20;the&#x20;defendant&#x20;insurers&#x20;are&#x20;seeking&#x20;to&#x20;carry&#x20;out&#x20;an&#x20;inspection&#x20;presumably&#x20;to&#x20;assess&#x20;what&#x20;repairs&#x20;are&#x20;necessary.&#x20;&#x28;required&#x29;&#x20;&#x28;default&#x20;to&#x20;false&#x29;.</param>
        /// <param name="location">This&#x20;element&#x20;will&#x20;contain&#x20;the&#x20;address&#x20;to&#x20;be&#x20;used&#x20;for&#x20;carrying&#x20;out&#x20;the&#x20;inspection,&#x20;eg&#x20;in&#x20;the&#x20;text&#x20;the&#x20;vehicle&#x20;may&#x20;be&#x20;available&#x20;for&#x20;inspection&#x20;from&#x20;after&#x20;signing&#x20;until&#x20;expiry&#x20;of&#x20;prescribed&#x20;period&#x20;at&#x20;address&#x20;&#x20;123456789.&#x20;.</param>
        /// <param name="contactDetails">This&#x20;element&#x20;will&#x20;contain&#x20;contact&#x20;&#x20;the&#x20;person&#x20;that&#x20;should&#x20;be&#x20;contacted&#x20;for&#x20;arranging&#x20;the&#x20;inspection&#x20;.</param>
        /// <param name="totalLoss">this&#x20;element&#x20;shows&#x20;whether&#x20;a&#x20;vehicle&#x20;has&#x20;been&#x20;identified&#x20;as&#x20;a&#x20;total&#x20;loss&#x20;vehicle&#x20;&#x28;no&#x20;repairs&#x20;required&#x29;.&#x20;Valid&#x20;values&#x20;are&#x20;&#x27;&#x30;&#x27;&#x2c;&#x27;&#x31;&#x27;&#x20;&#x26;&#x20;&#x27;&#x32;&#x27;..</param>
        public CtRepairs(CtInputAlternativeCompany alternativeCompany = default(CtInputAlternativeCompany), bool claimingDamageOwnVehicle = default(bool), DetailsOfTheInsuranceEnum? detailsOfTheInsurance = default(DetailsOfTheInsuranceEnum?), string otherDetails = default(string), bool throughClaimantInsurer = default(bool), bool throughAlternativeCompany = default(bool), RepairsPositionEnum? repairsPosition = default(RepairsPositionEnum?), bool defendantInsInspection = default(bool), string location = default(string), string contactDetails = default(string), TotalLossEnum? totalLoss = default(TotalLossEnum?))
        {
            // Arguments are stored exactly as given, with no check that they agree with one
            // another. A repairsPosition of "3" does not clear claimingDamageOwnVehicle. The
            // OtherDetails, Location and ContactDetails lengths are checked only in Validate.
            this.AlternativeCompany = alternativeCompany;
            // Bool members have EmitDefaultValue=true, so false is still written to JSON. An
            // omitted argument sends an explicit false rather than leaving the field out.
            this.ClaimingDamageOwnVehicle = claimingDamageOwnVehicle;
            this.DetailsOfTheInsurance = detailsOfTheInsurance;
            this.OtherDetails = otherDetails;
            this.ThroughClaimantInsurer = throughClaimantInsurer;
            this.ThroughAlternativeCompany = throughAlternativeCompany;
            // RepairsPosition has four codes (_0.._3, sent as "0".."3"). TotalLoss has three
            // (_0.._2). Each stays null and is omitted from JSON unless it is set.
            this.RepairsPosition = repairsPosition;
            this.DefendantInsInspection = defendantInsInspection;
            this.Location = location;
            this.ContactDetails = contactDetails;
            // TotalLoss has no property declaration apart from the one next to its enum. It is
            // serialised as "totalLoss" and omitted when null.
            this.TotalLoss = totalLoss;
        }
        
        /// <summary>
        /// Gets or Sets AlternativeCompany
        /// </summary>
        [DataMember(Name="alternativeCompany", EmitDefaultValue=false)]
        public CtInputAlternativeCompany AlternativeCompany { get; set; }

        /// <summary>
        /// Confirms if damages are claimed for repair to the Claimant&#x27;s vehicle. (required) (default to false)
        /// </summary>
        /// <value>Confirms if damages are claimed for repair to the Claimant&#x27;s vehicle. (required) (default to false)</value>
        [DataMember(Name="claimingDamageOwnVehicle", EmitDefaultValue=true)]
        public bool ClaimingDamageOwnVehicle { get; set; }

        /// <summary>
        /// Free text to detail other reason for inspection, which insurer will carry out the inspection. For exampale this may be &#x27;&#x32; weeks from the date of signing this form&#x27;.  Only required if  needDetails is &#x27;&#x33;&#x27;.
        /// </summary>
        /// <value>Free text to detail other reason for inspection, which insurer will carry out the inspection. For exampale this may be &#x27;&#x32; weeks from the date of signing this form&#x27;.  Only required if  needDetails is &#x27;&#x33;&#x27;.</value>
        [DataMember(Name="otherDetails", EmitDefaultValue=false)]
        public string OtherDetails { get; set; }

        /// <summary>
        /// A valid insurer may act as an alternative company, if the Claimant Insurer is aware of one eg diagnosing faults, recalls and provides such to the Defendant insurer (required) (default to false)
        /// </summary>
        /// <value>A valid insurer may act as an alternative company, if the Claimant Insurer is aware of one eg diagnosing faults, recalls and provides such to the Defendant insurer (required) (default to false)</value>
        [DataMember(Name="throughClaimantInsurer", EmitDefaultValue=true)]
        public bool ThroughClaimantInsurer { get; set; }

        /// <summary>
        /// If used this company will be accepted by the Defendant Insurer for the purpose of agreeing repairs (required) (default to false)
        /// </summary>
        /// <value>If used this company will be accepted by the Defendant Insurer for the purpose of agreeing repairs (required) (default to false)</value>
        [DataMember(Name="throughAlternativeCompany", EmitDefaultValue=true)]
        public bool ThroughAlternativeCompany { get; set; }

        /// <summary>
        /// this element is &#x27;true&#x27; where the defendant insurers are seeking to carry out an inspection presumably to assess what repairs are necessary. (required) (default to false)
        /// </summary>
        /// <value>this element is &#x27;true&#x27; where the defendant insurers are seeking to carry out an inspection presumably to assess what repairs are necessary. (required) (default to false)</value>
        [DataMember(Name="defendantInsInspection", EmitDefaultValue=true)]
        public bool DefendantInsInspection { get; set; }

        /// <summary>
        /// This element will contain the address to be used for carrying out the inspection, eg in the text the vehicle may be available for inspection from after signing until expiry of prescribed period at address  123456789. 
        /// </summary>
        /// <value>This element will contain the address to be used for carrying out the inspection, eg in the text the vehicle may be available for inspection from after signing until expiry of prescribed period at address  123456789. </value>
        [DataMember(Name="location", EmitDefaultValue=false)]
        public string Location { get; set; }

        /// <summary>
        /// This element will contain contact  the person that should be contacted for arranging the inspection 
        /// </summary>
        /// <value>This element will contain contact  the person that should be contacted for arranging the inspection </value>
        [DataMember(Name="contactDetails", EmitDefaultValue=false)]
        public string ContactDetails { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Null strings and unset enums print as blank after their label. AlternativeCompany
            // prints whatever its own ToString returns. Bools print as True/False.
            var sb = new StringBuilder();
            sb.Append("class CtRepairs {\n");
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
            // The string and object members with EmitDefaultValue=false are left out when null.
            // The four bools are always present. The nested alternativeCompany is serialised with
            // its own attributes.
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
                // The limit allows 50 characters: a 50-character value passes and 51 fails. Null
                // is not checked.
                yield return new ValidationResult("Invalid value for OtherDetails, length must be less than 50.", new [] { "OtherDetails" });
            }
            
            // OtherDetails (string) minLength
            if (this.OtherDetails != null && this.OtherDetails.Length < 0)
            {
                yield return new ValidationResult("Invalid value for OtherDetails, length must be greater than 0.", new [] { "OtherDetails" });
            }
            
            // Location (string) maxLength
            if (this.Location != null && this.Location.Length > 100)
            {
                // Location and ContactDetails share a limit that allows 100 characters. Each is
                // reported separately under its own member name.
                yield return new ValidationResult("Invalid value for Location, length must be less than 100.", new [] { "Location" });
            }
            
            // Location (string) minLength
            if (this.Location != null && this.Location.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Location, length must be greater than 0.", new [] { "Location" });
            }
            
            // ContactDetails (string) maxLength
            if (this.ContactDetails != null && this.ContactDetails.Length > 100)
            {
                yield return new ValidationResult("Invalid value for ContactDetails, length must be less than 100.", new [] { "ContactDetails" });
            }
            
            // ContactDetails (string) minLength
            if (this.ContactDetails != null && this.ContactDetails.Length < 0)
            {
                yield return new ValidationResult("Invalid value for ContactDetails, length must be greater than 0.", new [] { "ContactDetails" });
            }
            
            // Several results can come back at once, for example when both Location and
            // ContactDetails are too long.
            yield break;
        }
    }

}

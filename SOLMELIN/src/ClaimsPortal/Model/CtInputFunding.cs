using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Funding
    /// </summary>
    [DataContract(Name = "ctInputFunding")]
    public class CtInputFunding : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputFunding" /> class.
        /// </summary>
        /// <param name="fundingUndertaken">fundingUndertaken.</param>
        /// <param name="section58">section58.</param>
        /// <param name="conditionalFeeDate">conditionalFeeDate.</param>
        /// <param name="section29">section29.</param>
        /// <param name="icName">icName.</param>
        /// <param name="icaddress">icaddress.</param>
        /// <param name="policyNumber">policyNumber.</param>
        /// <param name="policyDate">policyDate.</param>
        /// <param name="levelOfCover">levelOfCover.</param>
        /// <param name="premiumsStaged">premiumsStaged.</param>
        /// <param name="increasingPoint">increasingPoint.</param>
        /// <param name="membershipOrganisation">membershipOrganisation.</param>
        /// <param name="organisationName">organisationName.</param>
        /// <param name="agreementDate">agreementDate.</param>
        /// <param name="ohter">ohter.</param>
        /// <param name="otherDetails">otherDetails.</param>
        /// <param name="consideredFreeLegalExpIns">consideredFreeLegalExpIns.</param>
        /// <param name="comments">comments.</param>
        public CtInputFunding(int fundingUndertaken = default(int), int section58 = default(int), string conditionalFeeDate = default(string), int section29 = default(int), string icName = default(string), string icaddress = default(string), string policyNumber = default(string), string policyDate = default(string), string levelOfCover = default(string), int premiumsStaged = default(int), string increasingPoint = default(string), int membershipOrganisation = default(int), string organisationName = default(string), string agreementDate = default(string), int ohter = default(int), string otherDetails = default(string), int consideredFreeLegalExpIns = default(int), string comments = default(string))
        {
            // Every argument is optional and stored unchanged. No field is required and the
            // constructor never throws. With no parameterless constructor, Json.NET builds this
            // type through this constructor, matching JSON names to parameter names.
            this.FundingUndertaken = fundingUndertaken;
            // The int fields have EmitDefaultValue false, so 0 is left out of the JSON. For
            // example, Section58 = 0 produces no "section58" key, while Section58 = 1 produces
            // "section58": 1. A receiver cannot tell 0 from a value that was never set.
            this.Section58 = section58;
            // Dates are held as plain strings, and no format is imposed on them anywhere in this
            // class.
            this.ConditionalFeeDate = conditionalFeeDate;
            this.Section29 = section29;
            this.IcName = icName;
            this.Icaddress = icaddress;
            this.PolicyNumber = policyNumber;
            this.PolicyDate = policyDate;
            this.LevelOfCover = levelOfCover;
            this.PremiumsStaged = premiumsStaged;
            this.IncreasingPoint = increasingPoint;
            this.MembershipOrganisation = membershipOrganisation;
            this.OrganisationName = organisationName;
            this.AgreementDate = agreementDate;
            this.Ohter = ohter;
            this.OtherDetails = otherDetails;
            this.ConsideredFreeLegalExpIns = consideredFreeLegalExpIns;
            this.Comments = comments;
        }

        /// <summary>
        /// Gets or Sets FundingUndertaken
        /// </summary>
        [DataMember(Name = "fundingUndertaken", EmitDefaultValue = false)]
        public int FundingUndertaken { get; set; }

        /// <summary>
        /// Gets or Sets Section58
        /// </summary>
        [DataMember(Name = "section58", EmitDefaultValue = false)]
        public int Section58 { get; set; }

        /// <summary>
        /// Gets or Sets ConditionalFeeDate
        /// </summary>
        [DataMember(Name = "conditionalFeeDate", EmitDefaultValue = false)]
        public string ConditionalFeeDate { get; set; }

        /// <summary>
        /// Gets or Sets Section29
        /// </summary>
        [DataMember(Name = "section29", EmitDefaultValue = false)]
        public int Section29 { get; set; }

        /// <summary>
        /// Gets or Sets IcName
        /// </summary>
        [DataMember(Name = "icName", EmitDefaultValue = false)]
        public string IcName { get; set; }

        /// <summary>
        /// Gets or Sets Icaddress
        /// </summary>
        [DataMember(Name = "icaddress", EmitDefaultValue = false)]
        public string Icaddress { get; set; }

        /// <summary>
        /// Gets or Sets PolicyNumber
        /// </summary>
        [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
        public string PolicyNumber { get; set; }

        /// <summary>
        /// Gets or Sets PolicyDate
        /// </summary>
        [DataMember(Name = "policyDate", EmitDefaultValue = false)]
        public string PolicyDate { get; set; }

        /// <summary>
        /// Gets or Sets LevelOfCover
        /// </summary>
        [DataMember(Name = "levelOfCover", EmitDefaultValue = false)]
        public string LevelOfCover { get; set; }

        /// <summary>
        /// Gets or Sets PremiumsStaged
        /// </summary>
        [DataMember(Name = "premiumsStaged", EmitDefaultValue = false)]
        public int PremiumsStaged { get; set; }

        /// <summary>
        /// Gets or Sets IncreasingPoint
        /// </summary>
        [DataMember(Name = "increasingPoint", EmitDefaultValue = false)]
        public string IncreasingPoint { get; set; }

        /// <summary>
        /// Gets or Sets MembershipOrganisation
        /// </summary>
        [DataMember(Name = "membershipOrganisation", EmitDefaultValue = false)]
        public int MembershipOrganisation { get; set; }

        /// <summary>
        /// Gets or Sets OrganisationName
        /// </summary>
        [DataMember(Name = "organisationName", EmitDefaultValue = false)]
        public string OrganisationName { get; set; }

        /// <summary>
        /// Gets or Sets AgreementDate
        /// </summary>
        [DataMember(Name = "agreementDate", EmitDefaultValue = false)]
        public string AgreementDate { get; set; }

        /// <summary>
        /// Gets or Sets Ohter
        /// </summary>
        [DataMember(Name = "ohter", EmitDefaultValue = false)]
        public int Ohter { get; set; }

        /// <summary>
        /// Gets or Sets OtherDetails
        /// </summary>
        [DataMember(Name = "otherDetails", EmitDefaultValue = false)]
        public string OtherDetails { get; set; }

        /// <summary>
        /// Gets or Sets ConsideredFreeLegalExpIns
        /// </summary>
        [DataMember(Name = "consideredFreeLegalExpIns", EmitDefaultValue = false)]
        public int ConsideredFreeLegalExpIns { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputFunding {\n");
            // Int fields always print their number here, including 0, even though the JSON drops a
            // 0. This text and ToJson can therefore list different fields.
            sb.Append("  FundingUndertaken: ").Append(FundingUndertaken).Append("\n");
            sb.Append("  Section58: ").Append(Section58).Append("\n");
            sb.Append("  ConditionalFeeDate: ").Append(ConditionalFeeDate).Append("\n");
            sb.Append("  Section29: ").Append(Section29).Append("\n");
            sb.Append("  IcName: ").Append(IcName).Append("\n");
            sb.Append("  Icaddress: ").Append(Icaddress).Append("\n");
            sb.Append("  PolicyNumber: ").Append(PolicyNumber).Append("\n");
            sb.Append("  PolicyDate: ").Append(PolicyDate).Append("\n");
            sb.Append("  LevelOfCover: ").Append(LevelOfCover).Append("\n");
            sb.Append("  PremiumsStaged: ").Append(PremiumsStaged).Append("\n");
            sb.Append("  IncreasingPoint: ").Append(IncreasingPoint).Append("\n");
            sb.Append("  MembershipOrganisation: ").Append(MembershipOrganisation).Append("\n");
            sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
            sb.Append("  AgreementDate: ").Append(AgreementDate).Append("\n");
            sb.Append("  Ohter: ").Append(Ohter).Append("\n");
            sb.Append("  OtherDetails: ").Append(OtherDetails).Append("\n");
            sb.Append("  ConsideredFreeLegalExpIns: ").Append(ConsideredFreeLegalExpIns).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null strings and zero ints are omitted. An instance built with no arguments
            // serializes as {}.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply: the int fields accept any value, including negatives, and the string
            // fields accept any length or format.
            yield break;
        }
    }
}

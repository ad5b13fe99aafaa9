using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model {
  /// <summary>
  /// Funding arrangements for a claim.
  /// </summary>
  [DataContract(Name = "liabilityFunding.funding")]
  public class LiabilityFundingFunding : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="LiabilityFundingFunding" /> class.
    /// </summary>
    /// <param name="fundingUndertaken">True if funding has been undertaken.</param>
    /// <param name="section58">True if funding is covered by Section 58.</param>
    /// <param name="conditionalFeeDate">Conditional fee agreement date.</param>
    /// <param name="section29">True if funding is covered by Section 29.</param>
    /// <param name="icName">Company or corporation name.</param>
    /// <param name="icAddress">Full insurance company address.</param>
    /// <param name="policyNumber">Policy number.</param>
    /// <param name="policyDate">Policy start date.</param>
    /// <param name="levelOfCover">Level of indemnity cover.</param>
    /// <param name="premiumStaged">True if premium will need to be paid by staged payment.</param>
    /// <param name="increasingPoint">Date of increasing point if premium is staged.</param>
    /// <param name="membershipOrganisation">True if funding comes from membership organisation.</param>
    /// <param name="organisationName">Organisation name.</param>
    /// <param name="agreementDate">Fee agreement date.</param>
    /// <param name="other">True if funding is from other source.</param>
    /// <param name="otherDetails">Details about funding source.</param>
    /// <param name="consideredFreeLegalExpIns">True to state that free legal expenses insurance was considered.</param>
    /// <param name="comments">Comments.</param>
    public LiabilityFundingFunding(bool fundingUndertaken = false, bool section58 = false, DateTime conditionalFeeDate = default(DateTime), bool section29 = false, string icName = default(string), string icAddress = default(string), string policyNumber = default(string), DateTime policyDate = default(DateTime), string levelOfCover = default(string), bool premiumStaged = false, string increasingPoint = default(string), bool membershipOrganisation = false, string organisationName = default(string), DateTime agreementDate = default(DateTime), bool other = false, string otherDetails = default(string), bool consideredFreeLegalExpIns = false, string comments = default(string)) {
      // Every argument is optional, so a call with no arguments leaves the bools false, the
      // strings null and the three dates at DateTime.MinValue. Those defaults are what the
      // serialization attributes below decide to write or leave out.
      this.FundingUndertaken = fundingUndertaken;
      this.Section58 = section58;
      // A date left at default(DateTime) is dropped from the output because its member has
      // EmitDefaultValue = false. The receiver therefore sees the field as missing, not as the
      // year 1.
      this.ConditionalFeeDate = conditionalFeeDate;
      this.Section29 = section29;
      // The strings are stored as given, with no trimming or length check here. The limits on them
      // apply only when Validate is enumerated, so an over-long name can sit in the object until
      // then.
      this.IcName = icName;
      this.IcAddress = icAddress;
      this.PolicyNumber = policyNumber;
      this.PolicyDate = policyDate;
      this.LevelOfCover = levelOfCover;
      // The flags are all written even when false, because their members use EmitDefaultValue =
      // true. A false flag is therefore always sent explicitly, never left out.
      this.PremiumStaged = premiumStaged;
      // IncreasingPoint is a string, not a DateTime, so any text is kept as given. Only its length
      // is checked below, never whether it parses as a date.
      this.IncreasingPoint = increasingPoint;
      this.MembershipOrganisation = membershipOrganisation;
      this.OrganisationName = organisationName;
      this.AgreementDate = agreementDate;
      this.Other = other;
      this.OtherDetails = otherDetails;
      this.ConsideredFreeLegalExpIns = consideredFreeLegalExpIns;
      this.Comments = comments;
    }
    
    /// <summary>
    /// True if funding has been undertaken.
    /// </summary>
    /// <value>True if funding has been undertaken.</value>
    [DataMember(Name = "fundingUndertaken", EmitDefaultValue = true)]
    public bool FundingUndertaken { get; set; }
    /// <summary>
    /// True if funding is covered by Section 58.
    /// </summary>
    /// <value>True if funding is covered by Section 58.</value>
    [DataMember(Name = "section58", EmitDefaultValue = true)]
    public bool Section58 { get; set; }
    /// <summary>
    /// Conditional fee agreement date.
    /// </summary>
    /// <value>Conditional fee agreement date.</value>
    [DataMember(Name = "conditionalFeeDate", EmitDefaultValue = false)]
    public DateTime ConditionalFeeDate { get; set; }
    /// <summary>
    /// True if funding is covered by Section 29.
    /// </summary>
    /// <value>True if funding is covered by Section 29.</value>
    [DataMember(Name = "section29", EmitDefaultValue = true)]
    public bool Section29 { get; set; }
    /// <summary>
    /// Company or corporation name.
    /// </summary>
    /// <value>Company or corporation name.</value>
    [DataMember(Name = "icName", EmitDefaultValue = false)]
    public string IcName { get; set; }
    /// <summary>
    /// Full insurance company address.
    /// </summary>
    /// <value>Full insurance company address.</value>
    [DataMember(Name = "icAddress", EmitDefaultValue = false)]
    public string IcAddress { get; set; }
    /// <summary>
    /// Policy number.
    /// </summary>
    /// <value>Policy number.</value>
    [DataMember(Name = "policyNumber", EmitDefaultValue = false)]
    public string PolicyNumber { get; set; }
    /// <summary>
    /// Policy start date.
    /// </summary>
    /// <value>Policy start date.</value>
    [DataMember(Name = "policyDate", EmitDefaultValue = false)]
    public DateTime PolicyDate { get; set; }
    /// <summary>
    /// Level of indemnity cover.
    /// </summary>
    /// <value>Level of indemnity cover.</value>
    [DataMember(Name = "levelOfCover", EmitDefaultValue = false)]
    public string LevelOfCover { get; set; }
    /// <summary>
    /// True if premium will need to be paid by staged payment.
    /// </summary>
    /// <value>True if premium will need to be paid by staged payment.</value>
    [DataMember(Name = "premiumStaged", EmitDefaultValue = true)]
    public bool PremiumStaged { get; set; }
    /// <summary>
    /// Date of increasing point if premium is staged.
    /// </summary>
    /// <value>Date of increasing point if premium is staged.</value>
    [DataMember(Name = "increasingPoint", EmitDefaultValue = false)]
    public string IncreasingPoint { get; set; }
    /// <summary>
    /// True if funding comes from membership organisation.
    /// </summary>
    /// <value>True if funding comes from membership organisation.</value>
    [DataMember(Name = "membershipOrganisation", EmitDefaultValue = true)]
    public bool MembershipOrganisation { get; set; }
    /// <summary>
    /// Organisation name.
    /// </summary>
    /// <value>Organisation name.</value>
    [DataMember(Name = "organisationName", EmitDefaultValue = false)]
    public string OrganisationName { get; set; }
    /// <summary>
    /// Fee agreement date.
    /// </summary>
    /// <value>Fee agreement date.</value>
    [DataMember(Name = "agreementDate", EmitDefaultValue = false)]
    public DateTime AgreementDate { get; set; }
    /// <summary>
    /// True if funding is from other source.
    /// </summary>
    /// <value>True if funding is from other source.</value>
    [DataMember(Name = "other", EmitDefaultValue = true)]
    public bool Other { get; set; }
    /// <summary>
    /// Details about funding source.
    /// </summary>
    /// <value>Details about funding source.</value>
    [DataMember(Name = "otherDetails", EmitDefaultValue = false)]
    public string OtherDetails { get; set; }
    /// <summary>
    /// True to state that free legal expenses insurance was considered.
    /// </summary>
    /// <value>True to state that free legal expenses insurance was considered.</value>
    [DataMember(Name = "consideredFreeLegalExpIns", EmitDefaultValue = true)]
    public bool ConsideredFreeLegalExpIns { get; set; }
    /// <summary>
    /// Comments.
    /// </summary>
    /// <value>Comments.</value>
    [DataMember(Name = "comments", EmitDefaultValue = false)]
    public string Comments { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      // Values are appended as they stand. A null string gives an empty value after its label, and
      // a default date prints as DateTime.MinValue in the current culture's format.
      StringBuilder sb = new StringBuilder();
      sb.Append("class LiabilityFundingFunding {\n");
      // Bools print as True or False here, unlike the lower-case true and false that ToJson
      // writes.
      sb.Append("  FundingUndertaken: ").Append(FundingUndertaken).Append("\n");
      sb.Append("  Section58: ").Append(Section58).Append("\n");
      sb.Append("  ConditionalFeeDate: ").Append(ConditionalFeeDate).Append("\n");
      sb.Append("  Section29: ").Append(Section29).Append("\n");
      sb.Append("  IcName: ").Append(IcName).Append("\n");
      sb.Append("  IcAddress: ").Append(IcAddress).Append("\n");
      sb.Append("  PolicyNumber: ").Append(PolicyNumber).Append("\n");
      sb.Append("  PolicyDate: ").Append(PolicyDate).Append("\n");
      sb.Append("  LevelOfCover: ").Append(LevelOfCover).Append("\n");
      sb.Append("  PremiumStaged: ").Append(PremiumStaged).Append("\n");
      sb.Append("  IncreasingPoint: ").Append(IncreasingPoint).Append("\n");
      sb.Append("  MembershipOrganisation: ").Append(MembershipOrganisation).Append("\n");
      sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
      sb.Append("  AgreementDate: ").Append(AgreementDate).Append("\n");
      sb.Append("  Other: ").Append(Other).Append("\n");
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
    public virtual string ToJson() {
      // Newtonsoft honours the DataContract and DataMember attributes, so the JSON uses the
      // camel-case member names. It also leaves out null strings and default dates under
      // EmitDefaultValue = false.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // IcName (string) maxLength
      if(this.IcName != null && this.IcName.Length > 100) {
        // The test is strictly greater than 100, so a value of exactly 100 characters passes. A
        // null IcName skips both checks, so leaving the field unset is never reported.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IcName, length must be less than 100.", new [] { "IcName" });
      }

      // IcName (string) minLength
      if(this.IcName != null && this.IcName.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any IcName.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IcName, length must be greater than 0.", new [] { "IcName" });
      }

      // IcAddress (string) maxLength
      if(this.IcAddress != null && this.IcAddress.Length > 100) {
        // IcAddress has the same 100-character ceiling as IcName. Exactly 100 characters is
        // accepted and 101 yields one result.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IcAddress, length must be less than 100.", new [] { "IcAddress" });
      }

      // IcAddress (string) minLength
      if(this.IcAddress != null && this.IcAddress.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any IcAddress.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IcAddress, length must be greater than 0.", new [] { "IcAddress" });
      }

      // PolicyNumber (string) maxLength
      if(this.PolicyNumber != null && this.PolicyNumber.Length > 20) {
        // PolicyNumber is the tightest limit in this class. A 20-character number passes, and a
        // 21-character one yields a result naming PolicyNumber.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be less than 20.", new [] { "PolicyNumber" });
      }

      // PolicyNumber (string) minLength
      if(this.PolicyNumber != null && this.PolicyNumber.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any PolicyNumber.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for PolicyNumber, length must be greater than 0.", new [] { "PolicyNumber" });
      }

      // LevelOfCover (string) maxLength
      if(this.LevelOfCover != null && this.LevelOfCover.Length > 50) {
        // A LevelOfCover of up to 50 characters passes, and 51 or more yields a result.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for LevelOfCover, length must be less than 50.", new [] { "LevelOfCover" });
      }

      // LevelOfCover (string) minLength
      if(this.LevelOfCover != null && this.LevelOfCover.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any LevelOfCover.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for LevelOfCover, length must be greater than 0.", new [] { "LevelOfCover" });
      }

      // IncreasingPoint (string) maxLength
      if(this.IncreasingPoint != null && this.IncreasingPoint.Length > 100) {
        // IncreasingPoint is limited to 100 characters as text. Its content is not inspected.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IncreasingPoint, length must be less than 100.", new [] { "IncreasingPoint" });
      }

      // IncreasingPoint (string) minLength
      if(this.IncreasingPoint != null && this.IncreasingPoint.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any IncreasingPoint.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for IncreasingPoint, length must be greater than 0.", new [] { "IncreasingPoint" });
      }

      // OrganisationName (string) maxLength
      if(this.OrganisationName != null && this.OrganisationName.Length > 100) {
        // OrganisationName allows up to 100 characters, checked the same way as the insurer name.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OrganisationName, length must be less than 100.", new [] { "OrganisationName" });
      }

      // OrganisationName (string) minLength
      if(this.OrganisationName != null && this.OrganisationName.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any OrganisationName.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OrganisationName, length must be greater than 0.", new [] { "OrganisationName" });
      }

      // OtherDetails (string) maxLength
      if(this.OtherDetails != null && this.OtherDetails.Length > 500) {
        // OtherDetails allows up to 500 characters, so a 500-character text passes and 501 yields
        // one result.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherDetails, length must be less than 500.", new [] { "OtherDetails" });
      }

      // OtherDetails (string) minLength
      if(this.OtherDetails != null && this.OtherDetails.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any OtherDetails.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for OtherDetails, length must be greater than 0.", new [] { "OtherDetails" });
      }

      // Comments (string) maxLength
      if(this.Comments != null && this.Comments.Length > 1000) {
        // Comments has the widest limit, 1000 characters.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be less than 1000.", new [] { "Comments" });
      }

      // Comments (string) minLength
      if(this.Comments != null && this.Comments.Length < 0) {
        // String.Length is never negative, so this branch cannot yield for any Comments.
        yield return new System.ComponentModel.DataAnnotations.ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
      }

      // Each check is independent, so one call can yield several results, one per field that is
      // too long. Nothing is checked for the bools or dates. Because this is an iterator, none of
      // the checks run until a caller enumerates the results.
      yield break;
    }
  }
}

using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// ctInsurerInformationInitial
    /// </summary>
    [DataContract(Name = "ctInsurerInformationInitial")]
    public class CtInsurerInformationInitial : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInsurerInformationInitial" /> class.
        /// </summary>
        /// <param name="branchDetails">branchDetails.</param>
        /// <param name="insurerType">insurerType.</param>
        /// <param name="insurerName">insurerName.</param>
        /// <param name="selected">selected.</param>
        /// <param name="insurerOrganisationId">insurerOrganisationId.</param>
        /// <param name="insurerOrganisationPath">insurerOrganisationPath.</param>
        /// <param name="midInsurerId">midInsurerId.</param>
        /// <param name="midContactInsurerId">midContactInsurerId.</param>
        /// <param name="midInsurerName">midInsurerName.</param>
        /// <param name="midContactInsurerName">midContactInsurerName.</param>
        /// <param name="rapidInsurerName">rapidInsurerName.</param>
        public CtInsurerInformationInitial(CtBranchDetails branchDetails = default(CtBranchDetails), string insurerType = default(string), string insurerName = default(string), int selected = default(int), string insurerOrganisationId = default(string), string insurerOrganisationPath = default(string), string midInsurerId = default(string), string midContactInsurerId = default(string), string midInsurerName = default(string), string midContactInsurerName = default(string), string rapidInsurerName = default(string))
        {
            // Every argument is optional, so a record can be built empty and filled in through the
            // setters; the fields match CtInsurerInformation one for one.
            this.BranchDetails = branchDetails;
            this.InsurerType = insurerType;
            this.InsurerName = insurerName;
            // Selected is a plain int, so an omitted value and an explicit 0 look the same, and
            // with EmitDefaultValue false a 0 is left out of DataContract output.
            this.Selected = selected;
            this.InsurerOrganisationId = insurerOrganisationId;
            this.InsurerOrganisationPath = insurerOrganisationPath;
            this.MidInsurerId = midInsurerId;
            this.MidContactInsurerId = midContactInsurerId;
            this.MidInsurerName = midInsurerName;
            this.MidContactInsurerName = midContactInsurerName;
            this.RapidInsurerName = rapidInsurerName;
        }

        /// <summary>
        /// Gets or Sets BranchDetails
        /// </summary>
        [DataMember(Name = "branchDetails", EmitDefaultValue = false)]
        public CtBranchDetails BranchDetails { get; set; }

        /// <summary>
        /// Gets or Sets InsurerType
        /// </summary>
        [DataMember(Name = "insurerType", EmitDefaultValue = false)]
        public string InsurerType { get; set; }

        /// <summary>
        /// Gets or Sets InsurerName
        /// </summary>
        [DataMember(Name = "insurerName", EmitDefaultValue = false)]
        public string InsurerName { get; set; }

        /// <summary>
        /// Gets or Sets Selected
        /// </summary>
        [DataMember(Name = "selected", EmitDefaultValue = false)]
        public int Selected { get; set; }

        /// <summary>
        /// Gets or Sets InsurerOrganisationId
        /// </summary>
        [DataMember(Name = "insurerOrganisationId", EmitDefaultValue = false)]
        public string InsurerOrganisationId { get; set; }

        /// <summary>
        /// Gets or Sets InsurerOrganisationPath
        /// </summary>
        [DataMember(Name = "insurerOrganisationPath", EmitDefaultValue = false)]
        public string InsurerOrganisationPath { get; set; }

        /// <summary>
        /// Gets or Sets MidInsurerId
        /// </summary>
        [DataMember(Name = "midInsurerId", EmitDefaultValue = false)]
        public string MidInsurerId { get; set; }

        /// <summary>
        /// Gets or Sets MidContactInsurerId
        /// </summary>
        [DataMember(Name = "midContactInsurerId", EmitDefaultValue = false)]
        public string MidContactInsurerId { get; set; }

        /// <summary>
        /// Gets or Sets MidInsurerName
        /// </summary>
        [DataMember(Name = "midInsurerName", EmitDefaultValue = false)]
        public string MidInsurerName { get; set; }

        /// <summary>
        /// Gets or Sets MidContactInsurerName
        /// </summary>
        [DataMember(Name = "midContactInsurerName", EmitDefaultValue = false)]
        public string MidContactInsurerName { get; set; }

        /// <summary>
        /// Gets or Sets RapidInsurerName
        /// </summary>
        [DataMember(Name = "rapidInsurerName", EmitDefaultValue = false)]
        public string RapidInsurerName { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // The class label in the first line is what tells this text form apart from the
            // CtInsurerInformation one, since the member lines are identical.
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInsurerInformationInitial {\n");
            // Null members append nothing, so an unset field prints as its label with an empty
            // value.
            sb.Append("  BranchDetails: ").Append(BranchDetails).Append("\n");
            sb.Append("  InsurerType: ").Append(InsurerType).Append("\n");
            sb.Append("  InsurerName: ").Append(InsurerName).Append("\n");
            sb.Append("  Selected: ").Append(Selected).Append("\n");
            sb.Append("  InsurerOrganisationId: ").Append(InsurerOrganisationId).Append("\n");
            sb.Append("  InsurerOrganisationPath: ").Append(InsurerOrganisationPath).Append("\n");
            sb.Append("  MidInsurerId: ").Append(MidInsurerId).Append("\n");
            sb.Append("  MidContactInsurerId: ").Append(MidContactInsurerId).Append("\n");
            sb.Append("  MidInsurerName: ").Append(MidInsurerName).Append("\n");
            sb.Append("  MidContactInsurerName: ").Append(MidContactInsurerName).Append("\n");
            sb.Append("  RapidInsurerName: ").Append(RapidInsurerName).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Serializes with indentation for readability; Newtonsoft's own settings, not the
            // DataMember attributes, decide whether nulls are written.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(System.ComponentModel.DataAnnotations.ValidationContext validationContext)
        {
            // No field rules apply, so validation always yields no results.
            yield break;
        }
    }
}

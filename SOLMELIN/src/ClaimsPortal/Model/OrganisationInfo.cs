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
  /// Optional. A list of organisations the user is able to access is presented in the response.
  /// </summary>
  [DataContract(Name = "organisationInfo")]
  public class OrganisationInfo : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="OrganisationInfo" /> class.
    /// </summary>
    /// <param name="organisationId">Identifier associated with this organisation node. To be used in getOrganisation operation response..</param>
    /// <param name="organisationName">Used to display on the select organisation page..</param>
    /// <param name="organisationPath">Used to identify the organisation for new claim records on the PUI..</param>
    public OrganisationInfo(string organisationId = default(string), string organisationName = default(string), string organisationPath = default(string)) {
      // All three values are free text, kept as given and left out of the output when null.
      this.OrganisationId = organisationId;
      this.OrganisationName = organisationName;
      this.OrganisationPath = organisationPath;
    }
    
    /// <summary>
    /// Identifier associated with this organisation node. To be used in getOrganisation operation response.
    /// </summary>
    /// <value>Identifier associated with this organisation node. To be used in getOrganisation operation response.</value>
    [DataMember(Name = "organisationId", EmitDefaultValue = false)]
    public string OrganisationId { get; set; }
    /// <summary>
    /// Used to display on the select organisation page.
    /// </summary>
    /// <value>Used to display on the select organisation page.</value>
    [DataMember(Name = "organisationName", EmitDefaultValue = false)]
    public string OrganisationName { get; set; }
    /// <summary>
    /// Used to identify the organisation for new claim records on the PUI.
    /// </summary>
    /// <value>Used to identify the organisation for new claim records on the PUI.</value>
    [DataMember(Name = "organisationPath", EmitDefaultValue = false)]
    public string OrganisationPath { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class OrganisationInfo {\n");
      // Null values print as empty after their labels.
      sb.Append("  OrganisationId: ").Append(OrganisationId).Append("\n");
      sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
      sb.Append("  OrganisationPath: ").Append(OrganisationPath).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Null fields are omitted from the JSON, so a partial OrganisationInfo serializes only the
      // fields that are set.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // Nothing is checked, and nothing here requires OrganisationId, OrganisationName or
      // OrganisationPath to be non-null.
      yield break;
    }
  }
}

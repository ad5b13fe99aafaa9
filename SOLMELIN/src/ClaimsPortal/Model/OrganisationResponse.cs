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
  /// Response from the Web Service. IDs not required as API will now just operate on the basis of the organisation path retrieved from via the InitialiseSession XML as being from the  node that is the avIdentitySource in the XML sent but stripped back to the very roots of the organisation structure
  /// </summary>
  [DataContract(Name = "organisationResponse")]
  public class OrganisationResponse : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="OrganisationResponse" /> class.
    /// </summary>
    /// <param name="organisationId">Optional. This is the organisation GUID;#GUID;.</param>
    /// <param name="organisationName">Optional. The Organisation Name that the organisation node represents.</param>
    /// <param name="organisationPath">Mandatory. The full organisational path.</param>
    /// <param name="address">address.</param>
    public OrganisationResponse(string organisationId = default(string), string organisationName = default(string), string organisationPath = default(string), Address address = default(Address)) {
      // OrganisationId is a plain string, so its GUID layout is not parsed or checked.
      this.OrganisationId = organisationId;
      this.OrganisationName = organisationName;
      // OrganisationPath is described as mandatory, but this constructor accepts null and
      // serialization then leaves it out.
      this.OrganisationPath = organisationPath;
      // The Address is stored by reference and serialized with its own contract when non-null.
      this.Address = address;
    }
    
    /// <summary>
    /// Optional. This is the organisation GUID;#GUID;
    /// </summary>
    /// <value>Optional. This is the organisation GUID;#GUID;</value>
    [DataMember(Name = "organisationId", EmitDefaultValue = false)]
    public string OrganisationId { get; set; }
    /// <summary>
    /// Optional. The Organisation Name that the organisation node represents
    /// </summary>
    /// <value>Optional. The Organisation Name that the organisation node represents</value>
    [DataMember(Name = "organisationName", EmitDefaultValue = false)]
    public string OrganisationName { get; set; }
    /// <summary>
    /// Mandatory. The full organisational path
    /// </summary>
    /// <value>Mandatory. The full organisational path</value>
    [DataMember(Name = "organisationPath", EmitDefaultValue = false)]
    public string OrganisationPath { get; set; }
    /// <summary>
    /// Gets or Sets Address
    /// </summary>
    [DataMember(Name = "address", EmitDefaultValue = false)]
    public Address Address { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class OrganisationResponse {\n");
      sb.Append("  OrganisationId: ").Append(OrganisationId).Append("\n");
      sb.Append("  OrganisationName: ").Append(OrganisationName).Append("\n");
      sb.Append("  OrganisationPath: ").Append(OrganisationPath).Append("\n");
      // Address prints through its own ToString, and null prints as empty.
      sb.Append("  Address: ").Append(Address).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Null members, including Address, are omitted from the JSON.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // No checks run, and Address is not validated from here.
      yield break;
    }
  }
}

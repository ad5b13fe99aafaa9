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
  /// Counterparty details.. &lt;br&gt; Contains the following child nodes:&lt;p&gt;references: legalRepresentativeReferences, referenceAttachments, organisation &lt;/p&gt; &lt;p&gt;injury: &lt;/p&gt; &lt;p&gt;rehabilitation: &lt;/p&gt; &lt;p&gt;hospital: &lt;/p&gt; &lt;p&gt;otherParty: solicitorsDxNumber, solicitorsFileRef, claimant, defendant &lt;/p&gt; &lt;p&gt;costs: bankDetails, billingAuthority &lt;/p&gt; &lt;p&gt;otherOtherPartyDetails: organisationName, fax, email, preferredContactMethods, phone, disabilityStatus, defendantAdditionalInformation, defendantPublic, internalContactData, preferredContactInformation, motorClaimNumber&lt;/p&gt; &lt;br&gt;
  /// </summary>
  [DataContract(Name = "otherPartyDetails")]
  public class OtherPartyDetails : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="OtherPartyDetails" /> class.
    /// </summary>
    /// <param name="otherParty">otherParty.</param>
    public OtherPartyDetails(List<CtOtherParty> otherParty = default(List<CtOtherParty>)) {
      // The list is stored by reference. Null is omitted from the output, and an empty list is
      // sent as an empty array.
      this.OtherParty = otherParty;
    }
    
    /// <summary>
    /// Gets or Sets OtherParty
    /// </summary>
    [DataMember(Name = "otherParty", EmitDefaultValue = false)]
    public List<CtOtherParty> OtherParty { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class OtherPartyDetails {\n");
      // Appending the list prints its type name rather than each party.
      sb.Append("  OtherParty: ").Append(OtherParty).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Each CtOtherParty is serialized through its own contract.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // No checks run, and the parties in the list are not validated from here.
      yield break;
    }
  }
}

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
  /// medical details recorded about claimant &lt;br&gt; Contains the following child nodes:&lt;br&gt; &lt;br&gt; &lt;p&gt;references: legalRepresentativeReferences, referenceAttachments, organisation &lt;/p&gt; &lt;br&gt; &lt;p&gt;injury:&lt;/p&gt; &lt;br&gt; &lt;p&gt;rehabilitation:&lt;/p&gt; &lt;br&gt; &lt;p&gt;hospital:&lt;/p&gt; &lt;br&gt; &lt;p&gt;otherParty: solicitorsDxNumber, solicitorsFileRef, claimant, defendant &lt;/p&gt; &lt;br&gt; &lt;p&gt;costs: bankDetails, billingAuthority &lt;/p&gt; &lt;br&gt; &lt;p&gt;otherOtherPartyDetails: organisationName, fax, email, preferredContactMethods, phone, disabilityStatus, defendantAdditionalInformation, defendantPublic, internalContactData, preferredContactInformation, motorClaimNumber &lt;/p&gt; &lt;br&gt;
  /// </summary>
  [DataContract(Name = "medicalDetails")]
  public class MedicalDetails : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="MedicalDetails" /> class.
    /// </summary>
    /// <param name="injury">injury.</param>
    /// <param name="hospital">hospital.</param>
    /// <param name="rehabilitation">rehabilitation.</param>
    /// <param name="hospitalSearch">hospitalSearch.</param>
    public MedicalDetails(CtInjury injury = default(CtInjury), List<CtHospital> hospital = default(List<CtHospital>), CtRehabilitation rehabilitation = default(CtRehabilitation), MedicalDetailsHospitalSearch hospitalSearch = default(MedicalDetailsHospitalSearch)) {
      // Child objects and the hospital list are stored by reference. Changes the caller makes to
      // them afterwards show through this object.
      this.Injury = injury;
      // A null list and an empty list differ on the wire. Null is left out under EmitDefaultValue
      // = false, while an empty list is written as an empty array.
      this.Hospital = hospital;
      this.Rehabilitation = rehabilitation;
      this.HospitalSearch = hospitalSearch;
    }
    
    /// <summary>
    /// Gets or Sets Injury
    /// </summary>
    [DataMember(Name = "injury", EmitDefaultValue = false)]
    public CtInjury Injury { get; set; }
    /// <summary>
    /// Gets or Sets Hospital
    /// </summary>
    [DataMember(Name = "hospital", EmitDefaultValue = false)]
    public List<CtHospital> Hospital { get; set; }
    /// <summary>
    /// Gets or Sets Rehabilitation
    /// </summary>
    [DataMember(Name = "rehabilitation", EmitDefaultValue = false)]
    public CtRehabilitation Rehabilitation { get; set; }
    /// <summary>
    /// Gets or Sets HospitalSearch
    /// </summary>
    [DataMember(Name = "hospitalSearch", EmitDefaultValue = false)]
    public MedicalDetailsHospitalSearch HospitalSearch { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class MedicalDetails {\n");
      // Child objects print through their own ToString, and a null child prints as an empty value.
      sb.Append("  Injury: ").Append(Injury).Append("\n");
      // Appending a List prints its type name, not its hospitals.
      sb.Append("  Hospital: ").Append(Hospital).Append("\n");
      sb.Append("  Rehabilitation: ").Append(Rehabilitation).Append("\n");
      sb.Append("  HospitalSearch: ").Append(HospitalSearch).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Null children are left out of the JSON. Non-null children are serialized in full using
      // their own DataMember names.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // No checks are made at this level. Validation does not recurse into Injury, the hospitals,
      // Rehabilitation or HospitalSearch, so each child must be validated on its own.
      yield break;
    }
  }
}

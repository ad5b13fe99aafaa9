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
  /// This is the request to move a claim to another case manager, identified by a form GUID and a
  /// target organisation path.
  /// </summary>
  [DataContract(Name = "reassignToAnotherCmRequest")]
  public class ReassignToAnotherCmRequest : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="ReassignToAnotherCmRequest" /> class.
    /// </summary>
    /// <param name="activityEngineGuid">A valid form guid..</param>
    /// <param name="organisationPath">CIS.&lt;br&gt; The target organisation the claim is to at least be present in and preferably be assigned to.&lt;br&gt; Mandatory where assignToCaseManager is passed as true.&lt;br&gt; &lt;br&gt; This is not the same as the user path stored against the claim, which can not be relied upon.&lt;br&gt; &lt;br&gt; The item is added to the inbox of: 1. the Case Manager on the claim; 2. if not available, the Operator or Customer Servicing Operator; 3. if not available, the Organisation User whose team contains the organisation node. If none of these is available, notification of assignment is not possible.&lt;br&gt; &lt;br&gt; The organisation path references the leaf node first; the parameters of each node are declared using &#39;=&#39; and separated by &#39;&gt;&#39;: a – Agency value, ou – Unit value, o – Organisation value.</param>
    public ReassignToAnotherCmRequest(Guid activityEngineGuid = default(Guid), string organisationPath = default(string)) {
      // Guid.Empty is omitted from the output, so a request built without a GUID sends no
      // activityEngineGuid.
      this.ActivityEngineGuid = activityEngineGuid;
      // The path is stored as given, and its leaf-first node format is not parsed or checked. A
      // null path is left out of the output.
      this.OrganisationPath = organisationPath;
    }
    
    /// <summary>
    /// A valid form guid.
    /// </summary>
    /// <value>A valid form guid.</value>
    [DataMember(Name = "activityEngineGuid", EmitDefaultValue = false)]
    public Guid ActivityEngineGuid { get; set; }
    /// <summary>
    /// CIS.&lt;br&gt; The target organisation the claim is to at least be present in and preferably be assigned to.&lt;br&gt; Mandatory where assignToCaseManager is passed as true.&lt;br&gt; &lt;br&gt; This is not the same as the user path stored against the claim, which can not be relied upon.&lt;br&gt; &lt;br&gt; The item is added to the inbox of: 1. the Case Manager on the claim; 2. if not available, the Operator or Customer Servicing Operator; 3. if not available, the Organisation User whose team contains the organisation node. If none of these is available, notification of assignment is not possible.&lt;br&gt; &lt;br&gt; The organisation path references the leaf node first; the parameters of each node are declared using &#39;=&#39; and separated by &#39;&gt;&#39;: a – Agency value, ou – Unit value, o – Organisation value.
    /// </summary>
    /// <value>CIS.&lt;br&gt; The target organisation the claim is to at least be present in and preferably be assigned to.&lt;br&gt; Mandatory where assignToCaseManager is passed as true.&lt;br&gt; &lt;br&gt; This is not the same as the user path stored against the claim, which can not be relied upon.&lt;br&gt; &lt;br&gt; The item is added to the inbox of: 1. the Case Manager on the claim; 2. if not available, the Operator or Customer Servicing Operator; 3. if not available, the Organisation User whose team contains the organisation node. If none of these is available, notification of assignment is not possible.&lt;br&gt; &lt;br&gt; The organisation path references the leaf node first; the parameters of each node are declared using &#39;=&#39; and separated by &#39;&gt;&#39;: a – Agency value, ou – Unit value, o – Organisation value.</value>
    [DataMember(Name = "organisationPath", EmitDefaultValue = false)]
    public string OrganisationPath { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class ReassignToAnotherCmRequest {\n");
      // Guid.Empty prints as all zeros, while ToJson omits the field.
      sb.Append("  ActivityEngineGuid: ").Append(ActivityEngineGuid).Append("\n");
      sb.Append("  OrganisationPath: ").Append(OrganisationPath).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Fields are written under their camel-case member names. A null path and an empty GUID are
      // omitted.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // Nothing is checked, so neither field is enforced as present here.
      yield break;
    }
  }
}

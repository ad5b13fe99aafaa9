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
  /// Response from the Web Service.&lt;br&gt; &lt;br&gt; Code notes required for REQ-1192, Notification Ids will not be required, however any code added is marked in VS with ADD
  /// </summary>
  [DataContract(Name = "notificationsResponse")]
  public class NotificationsResponse : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="NotificationsResponse" /> class.
    /// </summary>
    /// <param name="notificationsList">Response string will always be an array format despite only one claim being returned as no suite array up on the portal side.  Support future BL.Portal will now no read back any notification pass with in the response against the current handling requirements of leaving notifications of there for the next portal to pick up..</param>
    public NotificationsResponse(List<Notification> notificationsList = default(List<Notification>)) {
      // The list is stored by reference. A null list is omitted from the output, while an empty
      // list serializes as an empty array.
      this.NotificationsList = notificationsList;
    }
    
    /// <summary>
    /// Response string will always be an array format despite only one claim being returned as no suite array up on the portal side.  Support future BL.Portal will now no read back any notification pass with in the response against the current handling requirements of leaving notifications of there for the next portal to pick up.
    /// </summary>
    /// <value>Response string will always be an array format despite only one claim being returned as no suite array up on the portal side.  Support future BL.Portal will now no read back any notification pass with in the response against the current handling requirements of leaving notifications of there for the next portal to pick up.</value>
    [DataMember(Name = "notificationsList", EmitDefaultValue = false)]
    public List<Notification> NotificationsList { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class NotificationsResponse {\n");
      // Appending the list prints its type name, not the notifications in it.
      sb.Append("  NotificationsList: ").Append(NotificationsList).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Each notification in the list is serialized with its own member names and default-value
      // rules.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // No checks run, and the notifications in the list are not validated from here.
      yield break;
    }
  }
}

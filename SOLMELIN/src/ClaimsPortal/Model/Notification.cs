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
  /// Registered by the OCL Notification PAB plugin to respond to the registered Generic Event Notification entitiy
  /// </summary>
  [DataContract(Name = "notification")]
  public class Notification : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="Notification" /> class.
    /// </summary>
    /// <param name="applicationId">The Technical application ID specific to the service handling this event. This will allow the portal to stall returning notifications until the technical ID is specified.  If this is the incorrect app ID getting all notifications could result in notifications for other services being &#39;lost&#39; in the XRM system.  If not specified all notifications are returned.  This will only be used in BL.&lt;br&gt; &lt;br&gt; Business logic to support NIPSA.&lt;br&gt; &lt;br&gt; This allows the portal team to target a service notification via a technical ID set for each service.  This helps mitigate all services working off same logic where the&lt;br&gt;&lt;br&gt; First one in wins the payload;&lt;br&gt; &lt;br&gt; where the contesting portal services will pick up the one of the web services first without consideration of its context of being.  To re-emphasis this will&lt;br&gt; &lt;br&gt; not stop others services ready for the payload, but will allow the system to stall notifications until the service is ready for processing.&lt;br&gt; &lt;br&gt; Request.&lt;br&gt; &lt;br&gt; Web site passes unique app ID per web service in each request.&lt;br&gt; &lt;br&gt; Response.&lt;br&gt; &lt;br&gt; Portal is now aware of a notification where in the past knew nothing about it as it was no longer available in the&lt;br&gt; &lt;br&gt; payload to process.  This will allow for the services to collaborate at their own speed using the applicable data from the notification.&lt;br&gt; &lt;br&gt; See log item REQ-1192.. (optional).</param>
    /// <param name="formattedDate">To be returned to CUI formatted as per guidance from Add if the date is within yesterday though to the start of today it should say “Há X horas” otherwise the date as d MMM yyyy at hh:mm. Added to support future BL.. (optional).</param>
    /// <param name="notificationDateTime">notificationDateTime.</param>
    /// <param name="notificationGuid">Will be used to identify the notification by the consuming process.  Support future BL.. (optional).</param>
    /// <param name="notificationMessage">The message to be displayed to the user when a Generic Event Event Notification is returned. (optional).</param>
    public Notification(string applicationId = default(string), string formattedDate = default(string), DateTime notificationDateTime = default(DateTime), Guid notificationGuid = default(Guid), string notificationMessage = default(string)) {
      // ApplicationId and the other strings are stored as given. Null leaves each of them out of
      // the output.
      this.ApplicationId = applicationId;
      // FormattedDate is carried as ready-made text. Nothing in this class derives it from
      // NotificationDateTime, so the two can disagree.
      this.FormattedDate = formattedDate;
      // A default NotificationDateTime of DateTime.MinValue is omitted from the output under
      // EmitDefaultValue = false.
      this.NotificationDateTime = notificationDateTime;
      // Guid.Empty is the default and is omitted from the output, so a notification without a GUID
      // carries no notificationGuid field.
      this.NotificationGuid = notificationGuid;
      this.NotificationMessage = notificationMessage;
    }
    
    /// <summary>
    /// The Technical application ID specific to the service handling this event. This will allow the portal to stall returning notifications until the technical ID is specified.  If this is the incorrect app ID getting all notifications could result in notifications for other services being &#39;lost&#39; in the XRM system.  If not specified all notifications are returned.  This will only be used in BL.&lt;br&gt; &lt;br&gt; Business logic to support NIPSA.&lt;br&gt; &lt;br&gt; This allows the portal team to target a service notification via a technical ID set for each service.  This helps mitigate all services working off same logic where the&lt;br&gt;&lt;br&gt; First one in wins the payload;&lt;br&gt; &lt;br&gt; where the contesting portal services will pick up the one of the web services first without consideration of its context of being.  To re-emphasis this will&lt;br&gt; &lt;br&gt; not stop others services ready for the payload, but will allow the system to stall notifications until the service is ready for processing.&lt;br&gt; &lt;br&gt; Request.&lt;br&gt; &lt;br&gt; Web site passes unique app ID per web service in each request.&lt;br&gt; &lt;br&gt; Response.&lt;br&gt; &lt;br&gt; Portal is now aware of a notification where in the past knew nothing about it as it was no longer available in the&lt;br&gt; &lt;br&gt; payload to process.  This will allow for the services to collaborate at their own speed using the applicable data from the notification.&lt;br&gt; &lt;br&gt; See log item REQ-1192.
    /// </summary>
    /// <value>The Technical application ID specific to the service handling this event. This will allow the portal to stall returning notifications until the technical ID is specified.  If this is the incorrect app ID getting all notifications could result in notifications for other services being &#39;lost&#39; in the XRM system.  If not specified all notifications are returned.  This will only be used in BL.&lt;br&gt; &lt;br&gt; Business logic to support NIPSA.&lt;br&gt; &lt;br&gt; This allows the portal team to target a service notification via a technical ID set for each service.  This helps mitigate all services working off same logic where the&lt;br&gt;&lt;br&gt; First one in wins the payload;&lt;br&gt; &lt;br&gt; where the contesting portal services will pick up the one of the web services first without consideration of its context of being.  To re-emphasis this will&lt;br&gt; &lt;br&gt; not stop others services ready for the payload, but will allow the system to stall notifications until the service is ready for processing.&lt;br&gt; &lt;br&gt; Request.&lt;br&gt; &lt;br&gt; Web site passes unique app ID per web service in each request.&lt;br&gt; &lt;br&gt; Response.&lt;br&gt; &lt;br&gt; Portal is now aware of a notification where in the past knew nothing about it as it was no longer available in the&lt;br&gt; &lt;br&gt; payload to process.  This will allow for the services to collaborate at their own speed using the applicable data from the notification.&lt;br&gt; &lt;br&gt; See log item REQ-1192.</value>
    [DataMember(Name = "applicationId", EmitDefaultValue = false)]
    public string ApplicationId { get; set; }
    /// <summary>
    /// To be returned to CUI formatted as per guidance from Add if the date is within yesterday though to the start of today it should say “Há X horas” otherwise the date as d MMM yyyy at hh:mm. Added to support future BL.
    /// </summary>
    /// <value>To be returned to CUI formatted as per guidance from Add if the date is within yesterday though to the start of today it should say “Há X horas” otherwise the date as d MMM yyyy at hh:mm. Added to support future BL.</value>
    [DataMember(Name = "formattedDate", EmitDefaultValue = false)]
    public string FormattedDate { get; set; }
    /// <summary>
    /// Gets or Sets NotificationDateTime
    /// </summary>
    [DataMember(Name = "notificationDateTime", EmitDefaultValue = false)]
    public DateTime NotificationDateTime { get; set; }
    /// <summary>
    /// Will be used to identify the notification by the consuming process.  Support future BL.
    /// </summary>
    /// <value>Will be used to identify the notification by the consuming process.  Support future BL.</value>
    [DataMember(Name = "notificationGuid", EmitDefaultValue = false)]
    public Guid NotificationGuid { get; set; }
    /// <summary>
    /// The message to be displayed to the user when a Generic Event Event Notification is returned.
    /// </summary>
    /// <value>The message to be displayed to the user when a Generic Event Event Notification is returned.</value>
    [DataMember(Name = "notificationMessage", EmitDefaultValue = false)]
    public string NotificationMessage { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class Notification {\n");
      sb.Append("  ApplicationId: ").Append(ApplicationId).Append("\n");
      sb.Append("  FormattedDate: ").Append(FormattedDate).Append("\n");
      // The date prints in the current culture's format, independent of FormattedDate.
      sb.Append("  NotificationDateTime: ").Append(NotificationDateTime).Append("\n");
      // Guid.Empty prints as all zeros here, even though ToJson leaves it out.
      sb.Append("  NotificationGuid: ").Append(NotificationGuid).Append("\n");
      sb.Append("  NotificationMessage: ").Append(NotificationMessage).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Newtonsoft writes NotificationDateTime in its own date format, which may differ from the
      // text this object's ToString produces.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // Nothing is validated, so any message length, empty ApplicationId or default date passes.
      yield break;
    }
  }
}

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
  /// A printable document associated with a claim
  /// </summary>
  [DataContract(Name = "printableDocument")]
  public class PrintableDocument : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="PrintableDocument" /> class.
    /// </summary>
    /// <param name="dataAttachmentGuid">The GUID of the associated Embedded Data Attachment/File Data entity containing the documents content. This is able to be cross-referenced with other operations which deal with BLOBs. (optional).</param>
    /// <param name="dataAttachmentFileName">The original name of the file being attached eg: &#39;CPR-SAL-01.pdf&#39;. (optional).</param>
    /// <param name="dataAttachmentTitle">An optional title describing the document eg: &#39;Settlement Agreement&#39;. (optional).</param>
    /// <param name="dataAttachmentDesc">An optional description for the Data Attachment. (optional).</param>
    public PrintableDocument(Guid dataAttachmentGuid = default(Guid), string dataAttachmentFileName = default(string), string dataAttachmentTitle = default(string), string dataAttachmentDesc = default(string)) {
      // Guid.Empty, the default, is omitted from the output. A document built without a GUID
      // therefore carries no dataAttachmentGuid field.
      this.DataAttachmentGuid = dataAttachmentGuid;
      // The file name is kept as text. Its extension and characters are not checked.
      this.DataAttachmentFileName = dataAttachmentFileName;
      this.DataAttachmentTitle = dataAttachmentTitle;
      this.DataAttachmentDesc = dataAttachmentDesc;
    }
    
    /// <summary>
    /// The GUID of the associated Embedded Data Attachment/File Data entity containing the documents content. This is able to be cross-referenced with other operations which deal with BLOBs.
    /// </summary>
    /// <value>The GUID of the associated Embedded Data Attachment/File Data entity containing the documents content. This is able to be cross-referenced with other operations which deal with BLOBs.</value>
    [DataMember(Name = "dataAttachmentGuid", EmitDefaultValue = false)]
    public Guid DataAttachmentGuid { get; set; }
    /// <summary>
    /// The original name of the file being attached eg: &#39;CPR-SAL-01.pdf&#39;
    /// </summary>
    /// <value>The original name of the file being attached eg: &#39;CPR-SAL-01.pdf&#39;</value>
    [DataMember(Name = "dataAttachmentFileName", EmitDefaultValue = false)]
    public string DataAttachmentFileName { get; set; }
    /// <summary>
    /// An optional title describing the document eg: &#39;Settlement Agreement&#39;
    /// </summary>
    /// <value>An optional title describing the document eg: &#39;Settlement Agreement&#39;</value>
    [DataMember(Name = "dataAttachmentTitle", EmitDefaultValue = false)]
    public string DataAttachmentTitle { get; set; }
    /// <summary>
    /// An optional description for the Data Attachment
    /// </summary>
    /// <value>An optional description for the Data Attachment</value>
    [DataMember(Name = "dataAttachmentDesc", EmitDefaultValue = false)]
    public string DataAttachmentDesc { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class PrintableDocument {\n");
      // Guid.Empty prints as all zeros here, unlike ToJson, which omits it.
      sb.Append("  DataAttachmentGuid: ").Append(DataAttachmentGuid).Append("\n");
      sb.Append("  DataAttachmentFileName: ").Append(DataAttachmentFileName).Append("\n");
      sb.Append("  DataAttachmentTitle: ").Append(DataAttachmentTitle).Append("\n");
      sb.Append("  DataAttachmentDesc: ").Append(DataAttachmentDesc).Append("\n");
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Null strings and an empty GUID are left out of the JSON.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // Nothing is checked, including the GUID or file name.
      yield break;
    }
  }
}

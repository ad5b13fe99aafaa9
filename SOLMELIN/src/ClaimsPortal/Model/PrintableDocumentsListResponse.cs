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
  /// This is the response wrapper that carries the printable documents for one claim.
  /// </summary>
  [DataContract(Name = "printableDocumentsListResponse")]
  public class PrintableDocumentsListResponse : IValidatableObject {
    /// <summary>
    /// Initializes a new instance of the <see cref="PrintableDocumentsListResponse" /> class.
    /// </summary>
    /// <param name="printableDocumentsList">The list of printable documents associated with claim..</param>
    public PrintableDocumentsListResponse(List<PrintableDocument> printableDocumentsList = default(List<PrintableDocument>)) {
      // The list is stored by reference. A null list is omitted from the output, and an empty one
      // serializes as an empty array.
      this.PrintableDocumentsList = printableDocumentsList;
    }
    
    /// <summary>
    /// The list of printable documents associated with claim.
    /// </summary>
    /// <value>The list of printable documents associated with claim.</value>
    [DataMember(Name = "printableDocumentsList", EmitDefaultValue = false)]
    public List<PrintableDocument> PrintableDocumentsList { get; set; }

    /// <summary>
    /// Returns the string presentation of the object
    /// </summary>
    /// <returns>String presentation of the object</returns>
    public override string ToString()  {
      StringBuilder sb = new StringBuilder();
      sb.Append("class PrintableDocumentsListResponse {\n");
      // This null guard lets a response with no list print just the braces instead of throwing.
      if (PrintableDocumentsList != null)
      {
        // Each line joins title and GUID directly, with no separator. A null title leaves only the
        // GUID, and a document without a GUID shows all zeros.
        foreach (var item in PrintableDocumentsList)
        {
          sb.Append("  ClaimsList: ").Append(item.DataAttachmentTitle + item.DataAttachmentGuid.ToString()).Append("\n");
        }
      }
      sb.Append("}\n");
      return sb.ToString();
    }

    /// <summary>
    /// Returns the JSON string presentation of the object
    /// </summary>
    /// <returns>JSON string presentation of the object</returns>
    public virtual string ToJson() {
      // Unlike ToString, the JSON contains every field of every document, with each document's own
      // default-value rules.
      return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
    }

    /// <summary>
    /// To validate all properties of the instance
    /// </summary>
    /// <param name="validationContext">Validation context</param>
    /// <returns>Validation Result</returns>
    IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext) {
      // No checks run, and the documents in the list are not validated from here.
      yield break;
    }
  }
}

/*
 * Request and response shapes for claim attachments and printable documents, layered by
 * inheritance. The add request extends PrintableDocument with a zipped file, and the attachment
 * and printable document responses reuse that request shape.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "addAttachmentRequest")]
    public class AddAttachmentRequest : PrintableDocument
    {
        /// <summary>
        /// A byte array goes over JSON as a base64 string, and a null array leaves the member out.
        /// </summary>
        [DataMember(Name = "dataAttachmentFileZip", EmitDefaultValue = false)]
        public byte[] DataAttachmentFileZip { get; set; }
    }

    [DataContract(Name = "addAttachmentResponse")]
    public class AddAttachmentResponse
    {
        [DataMember(Name = "value", EmitDefaultValue = false)]
        public string Value { get; set; }
    }

    [DataContract(Name = "attachment")]
    public class Attachment : PrintableDocument
    {
    }

    [DataContract(Name = "attachmentListResponse")]
    public class AttachmentListResponse
    {
        [DataMember(Name = "attachmentsList", EmitDefaultValue = false)]
        public List<Attachment> AttachmentsList { get; set; }
    }

    [DataContract(Name = "attachmentResponse")]
    public class AttachmentResponse : AddAttachmentRequest
    {
        [DataMember(Name = "dataAttachmentOwner", EmitDefaultValue = false)]
        public string DataAttachmentOwner { get; set; }

        /// <summary>
        /// Kept as text, so no date parsing or time zone conversion happens when it is read.
        /// </summary>
        [DataMember(Name = "dataAttachmentDate", EmitDefaultValue = false)]
        public string DataAttachmentDate { get; set; }
    }

    [DataContract(Name = "getPrintableDocumentResponse")]
    public class GetPrintableDocumentResponse : AddAttachmentRequest
    {
    }
}

using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "addAttachmentRequest")]
    public class AddAttachmentRequest
    {
        [DataMember(Name = "dataAttachmentTitle", EmitDefaultValue = false)]
        public string DataAttachmentTitle { get; set; }

        [DataMember(Name = "dataAttachmentDesc", EmitDefaultValue = false)]
        public string DataAttachmentDesc { get; set; }

        [DataMember(Name = "dataAttachmentFileName", EmitDefaultValue = false)]
        public string DataAttachmentFileName { get; set; }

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
    public class Attachment
    {
        [DataMember(Name = "dataAttachmentGuid", EmitDefaultValue = false)]
        public Guid DataAttachmentGuid { get; set; }

        [DataMember(Name = "dataAttachmentTitle", EmitDefaultValue = false)]
        public string DataAttachmentTitle { get; set; }

        [DataMember(Name = "dataAttachmentDesc", EmitDefaultValue = false)]
        public string DataAttachmentDesc { get; set; }

        [DataMember(Name = "dataAttachmentFileName", EmitDefaultValue = false)]
        public string DataAttachmentFileName { get; set; }
    }

    [DataContract(Name = "attachmentListResponse")]
    public class AttachmentListResponse
    {
        [DataMember(Name = "attachmentsList", EmitDefaultValue = false)]
        public List<Attachment> AttachmentsList { get; set; }
    }

    [DataContract(Name = "attachmentResponse")]
    public class AttachmentResponse
    {
        [DataMember(Name = "dataAttachmentGuid", EmitDefaultValue = false)]
        public Guid DataAttachmentGuid { get; set; }

        [DataMember(Name = "dataAttachmentTitle", EmitDefaultValue = false)]
        public string DataAttachmentTitle { get; set; }

        [DataMember(Name = "dataAttachmentDesc", EmitDefaultValue = false)]
        public string DataAttachmentDesc { get; set; }

        [DataMember(Name = "dataAttachmentFileName", EmitDefaultValue = false)]
        public string DataAttachmentFileName { get; set; }

        [DataMember(Name = "dataAttachmentFileZip", EmitDefaultValue = false)]
        public byte[] DataAttachmentFileZip { get; set; }

        [DataMember(Name = "dataAttachmentOwner", EmitDefaultValue = false)]
        public string DataAttachmentOwner { get; set; }

        [DataMember(Name = "dataAttachmentDate", EmitDefaultValue = false)]
        public string DataAttachmentDate { get; set; }
    }

    [DataContract(Name = "getPrintableDocumentResponse")]
    public class GetPrintableDocumentResponse
    {
        [DataMember(Name = "dataAttachmentGuid", EmitDefaultValue = false)]
        public Guid DataAttachmentGuid { get; set; }

        [DataMember(Name = "dataAttachmentTitle", EmitDefaultValue = false)]
        public string DataAttachmentTitle { get; set; }

        [DataMember(Name = "dataAttachmentDesc", EmitDefaultValue = false)]
        public string DataAttachmentDesc { get; set; }

        [DataMember(Name = "dataAttachmentFileZip", EmitDefaultValue = false)]
        public byte[] DataAttachmentFileZip { get; set; }
    }
}

using System;
using System.Collections.Generic;
using Newtonsoft.Json;

namespace SOLMELIN.beA
{
    /// <summary>
    /// Answer of bea_get_message. The fields from metaData down to vhn2attachments come from the
    /// gateway; beAApi.GetMessage fills the dec* lists, decSubject, decMessage and the receipt
    /// (eeb) fields from the decrypted parts.
    /// </summary>
    public class GetMessageResponse
    {
        public string error { get; set; }
        public string messageId { get; set; }
        public MessageMetaData metaData { get; set; }
        public List<EncryptedObject> encryptedObjects { get; set; }
        public List<Attachment> attachments { get; set; }
        public List<Attachment> vhn2attachments { get; set; }

        public string decSubject { get; set; }
        public DecMessageClass decMessage { get; set; }
        public List<DecryptedObject> decryptedObjects { get; set; }
        public List<DecryptedAttachment> decryptedAttachments { get; set; }
        public string eebID { get; set; }
        public bool eebAccepted { get; set; }
        public string acceptedOn { get; set; }
        public string rejectCode { get; set; }
        public string rejectReason { get; set; }

        public class MessageMetaData
        {
            public EncryptedValue subject { get; set; }
            public beA_identity sender { get; set; }
            public List<beA_identity> addressees { get; set; }
            public string referenceNumber { get; set; }
            public string referenceJustice { get; set; }
            public string messageStructureType { get; set; }
            public bool urgent { get; set; }
            public string eebAngefordert { get; set; }
            public string receptionTime { get; set; }
            // A missing or null date stays DateTime.MinValue.
            [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
            public DateTime created { get; set; }
            [JsonProperty(NullValueHandling = NullValueHandling.Ignore)]
            public DateTime zugegangen { get; set; }
        }

        /// <summary>
        /// An AES-GCM encrypted value: Base64 iv, tag and cipher text (value).
        /// </summary>
        public class EncryptedValue
        {
            public string iv { get; set; }
            public string tag { get; set; }
            public string value { get; set; }
        }

        public class EncKeyInfo
        {
            public EncryptedValue encKey { get; set; }
        }

        /// <summary>
        /// A structured part of the message: its own key, encrypted with the session key, and its
        /// data encrypted with that key.
        /// </summary>
        public class EncryptedObject
        {
            public string enc_name { get; set; }
            public EncKeyInfo encKeyInfo { get; set; }
            public string enc_iv { get; set; }
            public string enc_tag { get; set; }
            public string enc_data { get; set; }
        }

        public class Attachment
        {
            public string reference { get; set; }
            public string type { get; set; }
            public string symEncAlgorithm { get; set; }
            public string iv { get; set; }
            public string tag { get; set; }
            public string key { get; set; }
            public string data { get; set; }
            public int sizeKB { get; set; }
            public string hashValue { get; set; }
        }

        /// <summary>
        /// Attachment name (CipherReference URI without "cid:") and its key from the container.
        /// </summary>
        public class AttachmentCipherData
        {
            public string name { get; set; }
            public string key { get; set; }
        }

        public class DecryptedObject
        {
            public string name { get; set; }
            public string data { get; set; }
            public List<string> value { get; set; }
        }

        public class DecryptedAttachment
        {
            public string name { get; set; }
            public byte[] data { get; set; }
            public string type { get; set; }
            public int sizeKB { get; set; }
            public string hashValue { get; set; }
        }

        /// <summary>
        /// The decrypted beaMessage.json part.
        /// </summary>
        public class DecMessageClass
        {
            public string messageSubject { get; set; }
            public string messageBody { get; set; }
        }
    }
}

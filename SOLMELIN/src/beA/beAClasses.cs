/*
 * Plain bodies that Newtonsoft maps by property name, with no attributes, so each property name
 * must match the gateway's JSON key. A key the answer omits leaves its property null, false or 0.
 * With default settings, keys that have no property are dropped, so the empty classes accept any
 * answer. The three login steps line up by name: LoginStep1Response and LoginStep2Request share
 * tokenPAOS, and LoginStep2Response and LoginStep3Request share tokenValidation and validationKey.
 */
using System.Collections.Generic;

namespace SOLMELIN.beA
{
    /// <summary>
    /// Request and response bodies of the beA gateway calls in beAApi. A failed call fills error.
    /// </summary>
    public class BasicResponse
    {
        public string error { get; set; }
        public string info { get; set; }
        public string token { get; set; }
        public string messageId { get; set; }
    }

    /// <summary>
    /// Answer of the connectivity test; no field of it is read.
    /// </summary>
    public class BexVersion { }

    /// <summary>
    /// Step one sends nothing but the certificate thumbprint.
    /// </summary>
    public class LoginStep1Request
    {
        public string thumbprint { get; set; }
    }

    public class LoginStep1Response
    {
        public string error { get; set; }
        public string tokenPAOS { get; set; }
        public string challengeVal { get; set; }
        public string challengeValidation { get; set; }
    }

    /// <summary>
    /// tokenPAOS has the same name as the LoginStep1Response field, and the three other fields
    /// carry the certificate and signed values as strings.
    /// </summary>
    public class LoginStep2Request
    {
        public string tokenPAOS { get; set; }
        public string userCert { get; set; }
        public string challengeSigned { get; set; }
        public string validationSigned { get; set; }
    }

    /// <summary>
    /// Among the login answers, only this one carries safeId and sessionKey. Its tokenValidation
    /// and validationKey have the same names as the fields of LoginStep3Request.
    /// </summary>
    public class LoginStep2Response
    {
        public string error { get; set; }
        public string safeId { get; set; }
        public string sessionKey { get; set; }
        public string tokenValidation { get; set; }
        public string validationKey { get; set; }
    }

    public class LoginStep3Request
    {
        public string tokenValidation { get; set; }
        public string validationKey { get; set; }
    }

    public class LoginStep3Response
    {
        public string error { get; set; }
        public string token { get; set; }
    }

    /// <summary>
    /// A beA participant (postbox owner, sender or addressee).
    /// </summary>
    public class beA_identity
    {
        public string safeId { get; set; }
        public string name { get; set; }
    }

    public class beA_folder
    {
        public string id { get; set; }
        public string name { get; set; }
        public string type { get; set; }
    }

    /// <summary>
    /// folder is a list despite its singular name. An answer without that key leaves it null rather
    /// than an empty list.
    /// </summary>
    public class beA_postbox
    {
        public string postboxSafeId { get; set; }
        public string displayName { get; set; }
        public List<beA_folder> folder { get; set; }
    }

    public class GetPostboxesResponse
    {
        /// <summary>
        /// This list is null, not empty, when the answer has no postboxes key.
        /// </summary>
        public List<beA_postbox> postboxes { get; set; }
    }

    /// <summary>
    /// Address book answer; no field of it is read.
    /// </summary>
    public class beA_addressBook { }

    /// <summary>
    /// One message of a folder overview, metadata only.
    /// </summary>
    public class beA_messages
    {
        /// <summary>
        /// Every field is a string, flags and times included (urgent, confidential, sent, received,
        /// zugegangen), so nothing here parses a date or a boolean.
        /// </summary>
        public string messageId { get; set; }
        public string folderId { get; set; }
        public string referenceNumber { get; set; }
        public string referenceNumberJustice { get; set; }
        public beA_identity sender { get; set; }
        public List<beA_identity> addressees { get; set; }
        /// <summary>
        /// The elements are typed as object, so Newtonsoft fills them with JSON objects (JObject)
        /// and binds no attachment fields here.
        /// </summary>
        public List<object> attachments { get; set; }
        public string sent { get; set; }
        public string received { get; set; }
        public string zugegangen { get; set; }
        public string urgent { get; set; }
        public string confidential { get; set; }
        public string checkRequired { get; set; }
        public string deletion { get; set; }
        public string exported { get; set; }
        public string egvpStatus { get; set; }
        public string osciSubjectType { get; set; }
        public string symEncAlgorithm { get; set; }
    }

    /// <summary>
    /// Same fields as beA_messages, as copied by beAApi.DecryptFolderOverview.
    /// </summary>
    public class beA_messages_dec : beA_messages { }

    public class GetFolderOverviewResponse
    {
        public string token { get; set; }
        public List<beA_messages> messages { get; set; }
    }

    public class GetFolderOverviewResponseDecrypted
    {
        public string token { get; set; }
        /// <summary>
        /// This answer differs from GetFolderOverviewResponse only in its element type, since
        /// beA_messages_dec adds no fields of its own.
        /// </summary>
        public List<beA_messages_dec> messages { get; set; }
    }

    public class SearchRequest
    {
        /// <summary>
        /// token goes in the same body as the identity criteria, all of which are strings.
        /// </summary>
        public string token { get; set; }
        public string identitySafeId { get; set; }
        public string identityStatus { get; set; }
        public string identityType { get; set; }
        public string identityUsername { get; set; }
        public string identityFirstname { get; set; }
        public string identitySurname { get; set; }
        public string identityPostalcode { get; set; }
        public string identityCity { get; set; }
        public string identityChamberType { get; set; }
        public string identityChamberMembershipId { get; set; }
        public string identityOfficeName { get; set; }
    }

    /// <summary>
    /// Search answer; no field of it is read.
    /// </summary>
    public class SearchResponse { }

    /// <summary>
    /// Message metadata sent to bea_init_message (bEA.SendMessageFromOutboxForUser fills it).
    /// </summary>
    public class Messageinfo
    {
        public string betreff { get; set; }
        public string aktz_sender { get; set; }
        public string aktz_rcv { get; set; }
        public string msg_text { get; set; }
        /// <summary>
        /// The bool flags cannot be null, so any flag the caller never sets still holds false.
        /// </summary>
        public bool dringend { get; set; }
        public bool pruefen { get; set; }
        /// <summary>
        /// receivers and attachments stay null, not empty, unless the caller assigns them.
        /// </summary>
        public List<string> receivers { get; set; }
        public List<string> attachments { get; set; }
        public bool is_eeb { get; set; }
        public bool is_eeb_response { get; set; }
        public string eeb_fremdid { get; set; }
        public string eeb_messageid_origin { get; set; }
        public string eeb_date { get; set; }
        public string verfahrensgegenstand { get; set; }
        public bool eeb_erforderlich { get; set; }
        public bool eeb_accept { get; set; }
        public bool xj { get; set; }
        public bool xj_version3 { get; set; }
        public string nachrichten_typ { get; set; }
        public string eeb_reject_code { get; set; }
        public string eeb_reject_grund { get; set; }
    }

    public class MessageInitResponse
    {
        public string messageToken { get; set; }
        /// <summary>
        /// value holds the Base64 session key of the new message.
        /// </summary>
        public KeyInfo key { get; set; }

        public class KeyInfo
        {
            public string value { get; set; }
        }
    }

    /// <summary>
    /// An outgoing attachment. SendMessage and SaveMessage replace data by its ciphertext and
    /// fill iv, tag, key, sizeKB and hash.
    /// </summary>
    public class attachment
    {
        public string name { get; set; }
        public string att_type { get; set; }
        public string data { get; set; }
        public string iv { get; set; }
        public string tag { get; set; }
        public string key { get; set; }
        public int sizeKB { get; set; }
        public string hash { get; set; }
    }

    /// <summary>
    /// The encrypted subject uses the same four parts as an outgoing attachment: data, iv, tag and
    /// key.
    /// </summary>
    public class encSubject
    {
        public string data { get; set; }
        public string iv { get; set; }
        public string tag { get; set; }
        public string key { get; set; }
    }

    public class encrypted_data
    {
        public encSubject encSubject { get; set; }
        public List<attachment> attachments { get; set; }
    }

    /// <summary>
    /// A validation to answer after sending: data is encrypted as received and Base64 plain text
    /// when sent back.
    /// </summary>
    public class validation
    {
        public string id { get; set; }
        public string iv { get; set; }
        public string tag { get; set; }
        public string data { get; set; }
    }

    public class SendMessageResponse
    {
        public string error { get; set; }
        /// <summary>
        /// validationTokenMSG is one value for the whole answer, while each entry of validations
        /// carries its own id, iv and tag.
        /// </summary>
        public string validationTokenMSG { get; set; }
        public List<validation> validations { get; set; }
    }

    public class MessageConfirmationsResponse
    {
        public string error { get; set; }
        public List<Confirmation> confirmations { get; set; }
        /// <summary>
        /// The elements are typed as object, so Newtonsoft fills each one with whatever JSON token
        /// it meets (object, array or plain value).
        /// </summary>
        public List<object> payload { get; set; }

        public class Confirmation
        {
            /// <summary>
            /// result and both codes are strings, so any comparison with them is a comparison of
            /// text.
            /// </summary>
            public string result { get; set; }
            public string code { get; set; }
            public string code_exec { get; set; }
        }
    }
}

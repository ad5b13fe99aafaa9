/*
 * Wraps JSON-over-POST calls to a remote API, plus the AES encryption and decryption that outgoing
 * and incoming message data need. Each public call method builds a request object and serializes
 * it with Json.NET. It then passes the endpoint name, the bexIdent and the JSON to CallAPI, which
 * delegates to beAClient.APIExecute with Method.Post. Login runs as separate step calls that the
 * caller chains, and later calls carry a token string the caller supplies. SendMessage and
 * SaveMessage encrypt the subject and attachments with the key from an InitMessage response.
 * GetMessage decrypts the subject, containers and attachments, and fills in missing metadata from
 * the decrypted XML and JSON.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Modes;
using Org.BouncyCastle.Crypto.Parameters;
using Org.BouncyCastle.Utilities.Encoders;
using SOLMELIN.beAAPI;
using SOLMELIN.beAAPI.Classes;
using NorteVo;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using static SOLMELIN.beA.GetMessageResponse;

namespace SOLMELIN.beA
{
    /// <summary>
    /// Declares no fields, so an instance keeps no state between calls; everything a call needs
    /// arrives as arguments, including the RestClient.
    /// </summary>
    public class beAApi
    {
        /// <summary>
        /// Single funnel for every request in this class. Each endpoint is posted, never sent with
        /// another HTTP method, and the response is deserialized into T by beAClient.
        /// </summary>
        public T CallAPI<T>(RestClient client, string endpoint, string bexIdent, string json)
        {
            // A fresh beAClient per call means nothing is cached on this side between requests;
            // only the RestClient passed in is shared.
            beAClient beac = new beAClient();
            var resp = beac.APIExecute<T>(client, Method.Post, endpoint, bexIdent, json);
            return resp;
        }

        public BexVersion ConnectivityTest(RestClient client, string bexIdent)
        {
            // The version endpoint is posted with an empty string body rather than a JSON object.
            var json = "";
            var endpoint = "bex_version";
            var bexVersion = this.CallAPI<BexVersion>(client, endpoint, bexIdent, json);
            return bexVersion;
        }

        public LoginStep1Response TestLoginStep1(RestClient client, string bexIdent, string thumbprintInByte)
        {
            // The body here is whatever CryptoUtil.AsciiToByte returns for the argument, not a
            // JSON object. LoginStep1V19 posts to the same endpoint with a {"certificate": ...}
            // object instead.
            var json = CryptoUtil.AsciiToByte(thumbprintInByte);
            var endpoint = "bea_login_step1";
            var loginStep1res = this.CallAPI<LoginStep1Response>(client, endpoint, bexIdent, json);
            return loginStep1res;
        }
        public LoginStep1Response LoginStep1(RestClient client, string bexIdent, string thumbprint)
        {
            var loginStep1Request = new LoginStep1Request();
            // The thumbprint is lowercased before sending, so "AB12CD" goes out as "ab12cd". A
            // null thumbprint throws NullReferenceException before any request is made.
            loginStep1Request.thumbprint = thumbprint.ToLower();
            var json = JsonConvert.SerializeObject(loginStep1Request);

            // The non-V19 login steps post to bex_-prefixed endpoints, while the V19 steps use
            // bea_-prefixed ones; the two families are not interchangeable by endpoint.
            var endpoint = "bex_login_step1";
            var loginStep1res = this.CallAPI<LoginStep1Response>(client, endpoint, bexIdent, json);
            return loginStep1res;
        }

        public LoginStep2Response LoginStep2(RestClient client, string bexIdent, LoginStep2Request loginrequest)
        {
            // The caller-built request is serialized as is, so its property names and values go
            // out unchanged.
            var json = JsonConvert.SerializeObject(loginrequest);
            var endpoint = "bex_login_step2";
            var lres = this.CallAPI<LoginStep2Response>(client, endpoint, bexIdent, json);
            return lres;
        }

        public LoginStep3Response LoginStep3(RestClient client, string bexIdent, string tokenValid, string validKey)
        {
            var loginStep3Request = new LoginStep3Request();
            loginStep3Request.tokenValidation = tokenValid;
            loginStep3Request.validationKey = validKey;
            var json = JsonConvert.SerializeObject(loginStep3Request);
            var endpoint = "bex_login_step3";
            var lsres3 = this.CallAPI<LoginStep3Response>(client, endpoint, bexIdent, json);
            return lsres3;
        }

        public LoginStep1Response LoginStep1V19(RestClient client, string bexIdent, string thumbprint)
        {
            // Anonymous objects serialize with their member names as JSON keys, so this posts
            // {"certificate":"<thumbprint>"}. Unlike LoginStep1, the value is not lowercased.
            var loginStep1Request = new
            {
               certificate= thumbprint
            };
            var json = JsonConvert.SerializeObject(loginStep1Request);

            var endpoint = "bea_login_step1";
            var loginStep1res = this.CallAPI<LoginStep1Response>(client, endpoint, bexIdent, json);
            return loginStep1res;
        }

        public LoginStep2Response LoginStep2V19(RestClient client, string bexIdent, LoginStep2Request loginrequest)
        {
            var json = JsonConvert.SerializeObject(loginrequest);
            var endpoint = "bea_login_step2";
            var lres = this.CallAPI<LoginStep2Response>(client, endpoint, bexIdent, json);
            return lres;
        }

        public LoginStep3Response LoginStep3V19(RestClient client, string bexIdent, string tokenValid, string validKey)
        {
            // Member names here become the exact JSON keys tokenValidation and validationKey, so
            // renaming a member changes the wire format.
            var loginStep3Request = new
            {
                tokenValidation = tokenValid,
                validationKey = validKey
            };
            var json = JsonConvert.SerializeObject(loginStep3Request);
            var endpoint = "bea_login_step3";
            var lsres3 = this.CallAPI<LoginStep3Response>(client, endpoint, bexIdent, json);
            return lsres3;
        }

        public BasicResponse Logout(RestClient client, string bexIdent, string token)
        {
            // Token-only requests throughout this class follow this shape: an anonymous object
            // with a single token member, serialized to {"token":"..."}.
            var LogoutRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(LogoutRequest);

            var endpoint = "bea_logout";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public BasicResponse CheckSession(RestClient client, string bexIdent, string token)
        {
            var sessioncheckrequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(sessioncheckrequest);
            var endpoint = "bea_check_session";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public beA_folder AddFolder(RestClient client, string bexIdent, string token, string parentFolderId, string newFolderName)
        {
            // folderId carries the parent folder and betreff carries the new folder's name, so the
            // name travels under the betreff key.
            var addFolderRequest = new
            {
                token = token,
                folderId = parentFolderId,
                betreff = newFolderName
            };


            var json = JsonConvert.SerializeObject(addFolderRequest);

            var endpoint = "bea_add_folder";
            var resp = this.CallAPI<beA_folder>(client, endpoint, bexIdent, json);
            return resp;
        }

        public GetPostboxesResponse GetPostboxes(RestClient client, string bexIdent, string token)
        {
            var GetPostboxesRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(GetPostboxesRequest);

            var endpoint = "bea_get_postboxes";
            var resp = this.CallAPI<GetPostboxesResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public beA_postbox GetFolderStructure(RestClient client, string bexIdent, string token, string postboxSafeId)
        {
            var GetFolderStructureRequest = new
            {
                token = token,
                postboxSafeId = postboxSafeId
            };


            var json = JsonConvert.SerializeObject(GetFolderStructureRequest);

            var endpoint = "bea_get_folderstructure";
            var resp = this.CallAPI<beA_postbox>(client, endpoint, bexIdent, json);
            return resp;
        }

        public GetFolderOverviewResponse GetFolderOverview(RestClient client, string bexIdent, string token, string folderId)
        {
            var GetFolderOverviewRequest = new
            {
                token = token,
                folderId = folderId
            };

            var json = JsonConvert.SerializeObject(GetFolderOverviewRequest);
            var endpoint = "bea_get_folderoverview";
            var resp = this.CallAPI<GetFolderOverviewResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Returns a new response object whose messages are field-by-field copies of the input
        /// messages; the sessionKey is consulted only for the empty check.
        /// </summary>
        public GetFolderOverviewResponseDecrypted DecryptFolderOverview(GetFolderOverviewResponse folderOverview_res,string sessionKey)
        {
            GetFolderOverviewResponseDecrypted folderOverviewResD = new GetFolderOverviewResponseDecrypted();
   

            // Only an exactly empty key returns null. A null key or a whitespace key goes on to
            // the copy.
            if (sessionKey == "")
            {
                return null;
            } 
           
            folderOverviewResD.token = folderOverview_res.token;
            folderOverviewResD.messages = new List<beA_messages_dec>();

            // A null messages list on the input throws NullReferenceException here, because
            // foreach dereferences it.
            foreach (beA_messages message in folderOverview_res.messages)
            {
                // Only the fields listed below are copied; any other member of beA_messages_dec
                // keeps its default value.
                beA_messages_dec bm = new beA_messages_dec();
          
                bm.addressees = message.addressees;
                bm.attachments= message.attachments;
                bm.checkRequired = message.checkRequired;
                bm.confidential = message.confidential;
                bm.deletion= message.deletion;
                bm.egvpStatus = message.egvpStatus;
                bm.exported = message.exported;
                bm.folderId = message.folderId;
                bm.messageId = message.messageId;
                bm.osciSubjectType= message.osciSubjectType;
                bm.received = message.received;
                bm.referenceNumber= message.referenceNumber;
                bm.referenceNumberJustice = message.referenceNumberJustice;
                bm.sender = message.sender;
                bm.sent = message.sent;
                bm.symEncAlgorithm= message.symEncAlgorithm;
                bm.urgent = message.urgent;
                bm.zugegangen = message.zugegangen;

                folderOverviewResD.messages.Add(bm);
            }

            return folderOverviewResD;
        }

        public beA_identity GetIdentity(RestClient client, string bexIdent, string token)
        {
            var GetIdentityRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(GetIdentityRequest);

            var endpoint = "bea_get_identitydata";
            var resp = this.CallAPI<beA_identity>(client, endpoint, bexIdent, json);
            return resp;
        }

        public string GetAccessRights(RestClient client, string bexIdent, string token)
        {
            var GetAccessRightsRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(GetAccessRightsRequest);

            var endpoint = "bea_get_accessrights";
            // The response is requested as a plain string, so how the body becomes that string is
            // decided by beAClient.APIExecute.
            var resp = this.CallAPI<string>(client, endpoint, bexIdent, json);
            return resp;
        }

        public beA_addressBook GetAddressBook(RestClient client, string bexIdent, string token)
        {
            var GetAddressBookRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(GetAddressBookRequest);

            var endpoint = "bea_get_addressbook";
            var resp = this.CallAPI<beA_addressBook>(client, endpoint, bexIdent, json);
            return resp;
        }

        public SearchResponse Search(RestClient client, string bexIdent, SearchRequest searchParms)
        {

            // Copying the fields explicitly fixes which keys are sent. Json.NET's default settings
            // still write unset fields as null rather than leaving them out.
            var GetSearchRequest = new
            {
                token               = searchParms.token,
                identitySafeId      = searchParms.identitySafeId,
                identityStatus      = searchParms.identityStatus,
                identityType        = searchParms.identityType,
                identityUsername    = searchParms.identityUsername,
                identityFirstname   = searchParms.identityFirstname,
                identitySurname     = searchParms.identitySurname,
                identityPostalcode  = searchParms.identityPostalcode,
                identityCity        = searchParms.identityCity,
                identityChamberType = searchParms.identityChamberType,
                identityChamberMembershipId = searchParms.identityChamberMembershipId,
                identityOfficeName = searchParms.identityOfficeName
            };


            var json = JsonConvert.SerializeObject(GetSearchRequest);
            var endpoint = "bea_search";
            var resp = this.CallAPI<SearchResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public MessageInitResponse InitMessage(RestClient client, string bexIdent, string token, string postboxSafeId, Messageinfo messageInfo, string sessionKey)
        {

            // messageInfo is serialized as a nested JSON object under the messageInfo key.
            var GetInitMessageRequest = new
            {
                token = token,
                postboxSafeId = postboxSafeId,
                messageInfo = messageInfo
            };


            var json = JsonConvert.SerializeObject(GetInitMessageRequest);
            var endpoint = "bea_init_message";
            var resp = this.CallAPI<MessageInitResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public BasicResponse CleanupMessage(RestClient client, string bexIdent, string messageToken)
        {
            // Cleanup is addressed by the message token from InitMessage, not by the session
            // token.
            var CleanupMessageRequest = new { messageToken = messageToken };
            var json = JsonConvert.SerializeObject(CleanupMessageRequest);
            var endpoint = "bea_cleanup_message";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Posts token, target folderId and messageId together; the response is a plain
        /// BasicResponse.
        /// </summary>
        public BasicResponse MoveMessageToFolder(RestClient client, string bexIdent, string token, string folderId, string messageId)
        {
            var MoveMessageToFolderRequest = new
            {
                token = token,
                folderId = folderId,
                messageId = messageId
            };


            var json = JsonConvert.SerializeObject(MoveMessageToFolderRequest);

            var endpoint = "bea_move_messagetofolder";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public BasicResponse RestoreMessageFromTrash(RestClient client, string bexIdent, string token, string messageId)
        {
            var RestoreMessageFromTrashRequest = new
            {
                token = token,
                messageId = messageId
            };


            var json = JsonConvert.SerializeObject(RestoreMessageFromTrashRequest);

            var endpoint = "bea_restore_messagefromtrash";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        

        /// <summary>
        /// Encrypts the subject and each attachment with the key from the InitMessage response,
        /// then posts them with that response's messageToken. Before that, the subject's &amp;,
        /// &lt; and &gt; are escaped in the caller's object. &amp; is replaced first so the
        /// entities produced for &lt; and &gt; are not escaped again: "a&lt;b&amp;c" becomes
        /// "a&amp;lt;b&amp;amp;c". Because the caller's object is changed, calling twice escapes
        /// twice ("&amp;" to "&amp;amp;" to "&amp;amp;amp;").
        /// </summary>
        public SendMessageResponse SendMessage(RestClient client, string bexIdent, Messageinfo messageinfo, List<attachment> attachments, MessageInitResponse response)
        {
            //Convert all escaped characters that are allowed in MS Word, one example is & that cannot be in a xml element, in the betreff
            messageinfo.betreff = messageinfo.betreff.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;");

  

            // The container that goes out as encData; it holds the encrypted subject and the list
            // of encrypted attachments.
            encrypted_data enc_data = new encrypted_data();
            enc_data.encSubject = new encSubject();

            // The key arrives Base64-encoded; a malformed value throws FormatException before
            // anything is encrypted.
            var sessionKeyBytes = Convert.FromBase64String(response.key.value);
            
            // The helper returns its result as a tuple in the order ciphertext, IV, tag, which the
            // next three lines Base64-encode into the matching fields.
            var encSubjectResult = CryptoUtil.EncryptWithBouncyCastle(messageinfo.betreff, sessionKeyBytes);

            enc_data.encSubject.data = Convert.ToBase64String(encSubjectResult.Item1);
            enc_data.encSubject.iv = Convert.ToBase64String(encSubjectResult.Item2);
            enc_data.encSubject.tag = Convert.ToBase64String(encSubjectResult.Item3);
            // The raw key is sent alongside the encrypted subject, re-encoded from the decoded
            // bytes.
            enc_data.encSubject.key = Convert.ToBase64String(sessionKeyBytes);

            enc_data.attachments = new List<attachment>();

            // Each attachment object is changed in place and then added to enc_data, so the
            // caller's list ends up holding the encrypted values.
            foreach (attachment att in attachments)
            {

                // The name is normalized through Utilities.MakeValidbeAFileName before encryption;
                // SaveMessage uses its own inline replacements instead.
                att.name = Utilities.MakeValidbeAFileName(att.name);

                // The attachment text is turned into bytes with code page 28591 rather than UTF-8.
                // These bytes feed both the encryption and the hash below.
                var attachmentData = Encoding.GetEncoding(28591).GetBytes(att.data);

                (byte[], byte[], byte[]) encAttachment = NorteVo.CryptoUtil.encrypt_gcm_bytes(attachmentData, sessionKeyBytes);
                var cipherBytes = encAttachment.Item1;
                var nonceBytes = encAttachment.Item2;
                var tagBytes = encAttachment.Item3;

                // att.data is overwritten with the Base64 ciphertext. Sending the same attachment
                // objects a second time would therefore encrypt the already encrypted text.
                att.data = Convert.ToBase64String(cipherBytes);
                att.iv = Convert.ToBase64String(nonceBytes);
                att.tag = Convert.ToBase64String(tagBytes);
                // The key string is taken exactly as it came in the InitMessage response rather
                // than re-encoded from bytes.
                att.key = response.key.value;
                // Integer division gives whole kilobytes of ciphertext, rounded down: 3000 bytes
                // gives 2, and anything under 1024 bytes gives 0.
                att.sizeKB = cipherBytes.Length / 1024;
                // The SHA-256 hash is taken over the plaintext bytes from above, not over the
                // ciphertext.
                att.hash = Convert.ToBase64String(NorteVo.CryptoUtil.sha256_hash_bytes(attachmentData));

                enc_data.attachments.Add(att);
               
            }

 
            // Wraps messageToken and encData into the body posted to bea_send_message.
            var GetSendMessageRequest = new { 
                messageToken = response.messageToken,
                encData =  enc_data
            };

            var json = JsonConvert.SerializeObject(GetSendMessageRequest);
            var endpoint = "bea_send_message";
            var resp = this.CallAPI<SendMessageResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Same flow as SendMessage but posts to bea_save_message, and encrypts, names, hashes and
        /// sizes the attachments differently. The subject escaping also changes the caller's object
        /// here.
        /// </summary>
        public BasicResponse SaveMessage(RestClient client, string bexIdent, Messageinfo messageinfo, List<attachment> attachments, MessageInitResponse response)
        {
            //Convert all escaped characters that are allowed in MS Word, one example is & that cannot be in a xml element, in the betreff
            messageinfo.betreff = messageinfo.betreff.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;");

            encrypted_data enc_data = new encrypted_data();
            enc_data.encSubject = new encSubject();

            var sessionKeyBytes = Convert.FromBase64String(response.key.value);

            var encSubjectResult = CryptoUtil.EncryptWithBouncyCastle(messageinfo.betreff, sessionKeyBytes);

            enc_data.encSubject.data = Convert.ToBase64String(encSubjectResult.Item1);
            enc_data.encSubject.iv = Convert.ToBase64String(encSubjectResult.Item2);
            enc_data.encSubject.tag = Convert.ToBase64String(encSubjectResult.Item3);
            enc_data.encSubject.key = Convert.ToBase64String(sessionKeyBytes);

            enc_data.attachments = new List<attachment>();


            foreach (attachment att in attachments)
            {
                // File names are escaped and then have spaces and parentheses turned into
                // underscores. For example, "R&D (v2).pdf" becomes "R&amp;D__v2_.pdf".
                att.name = att.name.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace(" ", "_").Replace("(","_").Replace(")", "_");

                // The attachment string is passed straight to the encryption helper, with no
                // explicit code page step as in SendMessage.
                var attachmentData = att.data;
                (byte[] cipherBytes, byte[] nonceBytes, byte[] tagBytes) = NorteVo.CryptoUtil.EncryptWithBouncyCastle(attachmentData, sessionKeyBytes);

                att.iv = Convert.ToBase64String(nonceBytes);
                att.tag = Convert.ToBase64String(tagBytes);
                att.key = Convert.ToBase64String(sessionKeyBytes);
                // att.data must be replaced before the hash line, because the hash is computed
                // from att.data.
                att.data = Convert.ToBase64String(cipherBytes);

                // Because of the order above, this hash covers the Base64 ciphertext string, not
                // the plaintext.
                att.hash = NorteVo.CryptoUtil.ByteToAsciiUTF8(NorteVo.CryptoUtil.getHashSha256(att.data));
                // Size is measured on the Base64 text length, so 4000 characters gives 3.
                att.sizeKB = att.data.Length / 1024;
                enc_data.attachments.Add(att);

            }


            var GetSaveMessageRequest = new
            {
                messageToken = response.messageToken,
                encData = enc_data
            };

            var json = JsonConvert.SerializeObject(GetSaveMessageRequest);
            var endpoint = "bea_save_message";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Decrypts each validation the server returned with the session key and posts the
        /// plaintexts back, Base64-encoded, under validationTokenMSG. Only id and data are set on
        /// the outgoing entries.
        /// </summary>
        public BasicResponse SendMessageValidation(RestClient client, string bexIdent, string validationTokenMSG, List<validation> encyrptedValidations, string sessionKey)
        {

            List<validation> validations = new List<validation>();

            // A null list is not an error: an empty validations array is posted instead.
            if (encyrptedValidations != null)
            {
                foreach (validation enc in encyrptedValidations)
                {
                    // The session key is decoded on every pass; a malformed key throws
                    // FormatException on the first item.
                    var _key   = Convert.FromBase64String(sessionKey);
                    var _nonce = Convert.FromBase64String(enc.iv);
                    var _tag   = Convert.FromBase64String(enc.tag);
                    var _data  = Convert.FromBase64String(enc.data);

                    (string encFilename, byte[] encData) = NorteVo.CryptoUtil.DecryptWithBouncyCastle(_data, _nonce, _tag, _key);

                    validation val = new validation();
                    val.id = enc.id;
                    // Only the decrypted bytes are kept, re-encoded as Base64. The file name the
                    // helper returns is dropped.
                    val.data = Convert.ToBase64String(encData);
                    validations.Add(val);
                }
            }




            var GetSendMessageValidationRequest = new
            {
                validationTokenMSG = validationTokenMSG,
                validations  = validations
            };

            var json = JsonConvert.SerializeObject(GetSendMessageValidationRequest);
            var endpoint = "bea_send_message_validation";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Variant that decrypts with the class's own decrypt_gcm_bytes and builds a typed
        /// SendMessageValidationRequest instead of an anonymous object. A null validations list
        /// throws NullReferenceException in the loop.
        /// </summary>
        public BasicResponse SendMessageValidationPJ(RestClient client, string bexIdent, string validationTokenMSG, List<validation> validations, string sessionKey)
        {

            var sendMessageValidationRequest = new SendMessageValidationRequest();
            sendMessageValidationRequest.ValidationTokenMSG = validationTokenMSG;

            foreach (var val in validations)
            {
                var _key = Convert.FromBase64String(sessionKey);
                var _nonce = Convert.FromBase64String(val.iv);
                var _tag = Convert.FromBase64String(val.tag);
                var _data = Convert.FromBase64String(val.data);

                // The tag is checked during decryption; a mismatch throws from decrypt_gcm_bytes
                // and no request is sent.
                var _plain = decrypt_gcm_bytes(_data, _nonce, _tag, _key);
                var _b64_plain = Convert.ToBase64String(_plain);

                validation val2 = new validation();
                val2.id = val.id;
                val2.data = _b64_plain;
                sendMessageValidationRequest.Validations.Add(val2);
            }

            var json = JsonConvert.SerializeObject(sendMessageValidationRequest);


            // Posts to the same bea_send_message_validation endpoint as SendMessageValidation.
            return this.CallAPI<BasicResponse>(client, "bea_send_message_validation", bexIdent, json);

        }


        /// <summary>
        /// Fetches a message, then decrypts its parts and fills in missing metadata, all on the
        /// returned response object. The order matters: the subject comes first. Encrypted objects
        /// are next, because they collect the per-attachment keys that the attachment loop looks
        /// up. Attachments come after that, and the vhn.xml fallback for the sender safeId is last.
        /// Any exception outside the inner catch blocks is rethrown, and then no response is
        /// returned.
        /// </summary>
        public GetMessageResponse GetMessage(RestClient client, string bexIdent, string sessionkey, string token, string messageId)
        {
            GetMessageResponse resp;
            var GetMessageRequest = new
            {
                token = token,
                messageId = messageId
            };


            var json = JsonConvert.SerializeObject(GetMessageRequest);

            var endpoint = "bea_get_message";
            resp = this.CallAPI<GetMessageResponse>(client, endpoint, bexIdent, json);


            // Both result lists are created before the error check, so callers get empty lists,
            // not null, even when the server reports an error.
            resp.decryptedObjects = new List<DecryptedObject>(); //Attachments
            resp.decryptedAttachments = new List<DecryptedAttachment>();

            // Decryption runs only when the error field is null, empty or whitespace.
            if (string.IsNullOrWhiteSpace(resp.error))
            {

                List<AttachmentCipherData> attachmentCipherData = new List<AttachmentCipherData>();
                // These locals are reused across the subject, object and attachment stages; each
                // stage assigns them before it uses them.
                string key1 = "", dec_key = "", dec_attachment_message = "";
                byte[] _key=null, _nonce=null, _tag=null, _cipher=null, key2=null, dec1=null ,dec_attachment=null;
                try
                {

                   
                    //Decrypt the subject

                    if (resp.metaData.subject!= null &&
                        resp.metaData.subject.iv != "" && resp.metaData.subject.tag != "" && resp.metaData.subject.value != "")
                    {

                  
                        // The subject is decrypted only when it exists and its iv, tag and value
                        // are not exactly empty. A null metaData throws NullReferenceException
                        // here, which the outer catch rethrows.
                        _key     = Convert.FromBase64String(sessionkey);
                        _nonce   = Convert.FromBase64String(resp.metaData.subject.iv);
                        _tag     = Convert.FromBase64String(resp.metaData.subject.tag);
                        _cipher  = Convert.FromBase64String(resp.metaData.subject.value);

                        (string outFilename_, byte[] outData_) = NorteVo.CryptoUtil.DecryptWithBouncyCastle(_cipher, _nonce, _tag, _key);

                        // The decrypted subject bytes are read as UTF-8. This value blocks the
                        // later Betreff fallback, which only fills an empty subject.
                        resp.decSubject = Encoding.UTF8.GetString(outData_);
                    }



                    
                    if (resp.encryptedObjects != null)
                    {
                        foreach (EncryptedObject eObj in resp.encryptedObjects)
                        {
                            // Two layers: the session key decrypts the object's own key in
                            // encKeyInfo, and that key then decrypts the object's data.
                            _key    = Convert.FromBase64String(sessionkey);
                            _nonce = Convert.FromBase64String(eObj.encKeyInfo.encKey.iv);
                            _tag = Convert.FromBase64String(eObj.encKeyInfo.encKey.tag);
                            _cipher = Convert.FromBase64String(eObj.encKeyInfo.encKey.value);

                            (key1, key2) = NorteVo.CryptoUtil.DecryptWithBouncyCastle(_cipher, _nonce, _tag, _key);


                            // The second tuple item from the key decryption is used as the raw key
                            // bytes for the object data.
                            _key    = key2;
                            _nonce = Convert.FromBase64String(eObj.enc_iv);
                            _tag = Convert.FromBase64String(eObj.enc_tag);
                            _cipher = Convert.FromBase64String(eObj.enc_data);

                            (dec_key, dec1) = NorteVo.CryptoUtil.DecryptWithBouncyCastle(_cipher, _nonce, _tag, _key);

                            // The decrypted object is UTF-8 XML; this full text is kept as
                            // decObj.data.
                            dec_attachment_message = Encoding.UTF8.GetString(dec1);

                            var doc = new XmlDocument();
                            // RemoveBOM strips a leading byte-order mark so LoadXml sees "<"
                            // first. Malformed XML throws here, outside any inner catch, and so
                            // aborts the whole call.
                            doc.LoadXml(RemoveBOM(dec_attachment_message));

                            var ns = new XmlNamespaceManager(doc.NameTable);

                            // These prefixes are what the XPath queries below use; a query's
                            // prefix must be registered here or SelectNodes throws.
                            ns.AddNamespace("ds", "http://www.w3.org/2000/09/xmldsig#");
                            ns.AddNamespace("osci", "http://www.osci.de/2002/04/osci");
                            ns.AddNamespace("soap", "http://schemas.xmlsoap.org/soap/envelope/");
                            ns.AddNamespace("xenc", "http://www.w3.org/2001/04/xmlenc#");
                            ns.AddNamespace("xsi", "http://www.w3.org/2001/XMLSchema-instance");

                            List<string> val = new List<string>();

                            string dec_Base64Content = "";

                            // Every osci:Base64Content element at any depth is processed, in
                            // document order.
                            var nodes = doc.SelectNodes("descendant::osci:Base64Content", ns);
                            foreach (XmlNode node in nodes)
                            {
                                if (node.InnerText != null)
                                {
                                    // Converts the node text through AsciiToByteUTF8, and the
                                    // resulting string is what every step below inspects.
                                    dec_Base64Content = CryptoUtil.AsciiToByteUTF8(node.InnerText);

                                    try
                                    {
                                        // Only for objects named govello_coco, and only while no
                                        // sender safeId is known, the id is read from a "user_id="
                                        // line.
                                        if (string.IsNullOrWhiteSpace(resp.metaData.sender.safeId) && eObj.enc_name == "govello_coco" && dec_Base64Content.Contains("user_id="))
                                        {
                                            try
                                            {
                                                // Takes the text after "user_id=" (8 characters) up
                                                // to the next CRLF. For "x\r\nuser_id=ABC\r\n" this
                                                // yields "ABC". Without a CRLF, IndexOf returns -1,
                                                // Substring throws, and the empty catch leaves
                                                // safeId unchanged.
                                                resp.metaData.sender.safeId = dec_Base64Content.Substring(dec_Base64Content.IndexOf("user_id=") + 8, dec_Base64Content.Substring(dec_Base64Content.IndexOf("user_id=") + 8).IndexOf("\r\n"));
                                            }
                                            catch (Exception _)
                                            {

                                            }
                                        }

                                        // Content is tried as a Nachricht XML document. Non-XML
                                        // content throws here, and the catch below skips the three
                                        // fallbacks without stopping the rest of the loop.
                                        var messageContainerXMLDoc = new XmlDocument();
                                        messageContainerXMLDoc.LoadXml(RemoveBOM(dec_Base64Content));

                                        

                                        // Each of the three fallbacks fills a field only while it
                                        // is still blank, so the first content that supplies a
                                        // value wins.
                                        if (string.IsNullOrWhiteSpace(resp.decSubject))
                                        {
                                            var subjectNode = messageContainerXMLDoc.SelectSingleNode("/Nachricht/Betreff");
                                            if (subjectNode != null)
                                            {
                                                if (!string.IsNullOrWhiteSpace(subjectNode.InnerText))
                                                {
                                                    // The byte round trip gives back the trimmed node
                                                    // text.
                                                    var bytetest = Encoding.UTF8.GetBytes(subjectNode.InnerText.Trim());
                                                    resp.decSubject = Encoding.UTF8.GetString(bytetest);
                                                }
                                            }
                                        }

                                        if (string.IsNullOrWhiteSpace(resp.metaData.referenceNumber))
                                        {
                                            var subjectNode = messageContainerXMLDoc.SelectSingleNode("/Nachricht/Aktenzeichen_Empfaenger");
                                            if (subjectNode != null)
                                            {
                                                if (!string.IsNullOrWhiteSpace(subjectNode.InnerText))
                                                {
                                                    var bytetest = Encoding.UTF8.GetBytes(subjectNode.InnerText.Trim());
                                                    resp.metaData.referenceNumber = Encoding.UTF8.GetString(bytetest);
                                                }
                                            }
                                        }

                                        if (string.IsNullOrWhiteSpace(resp.metaData.referenceJustice))
                                        {
                                            var subjectNode = messageContainerXMLDoc.SelectSingleNode("/Nachricht/Aktenzeichen_Absender");
                                            if (subjectNode != null)
                                            {
                                                if (!string.IsNullOrWhiteSpace(subjectNode.InnerText))
                                                {
                                                    var bytetest = Encoding.UTF8.GetBytes(subjectNode.InnerText.Trim());
                                                    resp.metaData.referenceJustice = Encoding.UTF8.GetString(bytetest);
                                                }
                                            }
                                        }


                                    }
                                    catch (Exception _)
                                    {

                                    }

                                    // For project_coco objects the content is tried as a
                                    // Visitenkarte document to take the sender safeId from
                                    // Nutzer_ID, again only while safeId is blank.
                                    if (eObj.enc_name == "project_coco" && string.IsNullOrWhiteSpace(resp.metaData.sender.safeId))
                                    {
                                        try
                                        {
                                            var XMLDoc = new XmlDocument();

                                            XMLDoc.LoadXml(RemoveBOM(dec_Base64Content));

                                            var userIdNode = XMLDoc.SelectSingleNode("/Visitenkarte/Nutzer_ID");
                                            if (userIdNode != null)
                                            {
                                                if (!string.IsNullOrWhiteSpace(userIdNode.InnerText))
                                                    resp.metaData.sender.safeId = userIdNode.InnerText.Trim();
                                            }

                                        }
                                        catch (Exception _)
                                        {

                                        }
                                    }

                                    // beaMessage.json content is deserialized outside any inner
                                    // try, so malformed JSON aborts the whole call through the
                                    // outer rethrow.
                                    if (eObj.enc_name == "beaMessage.json")
                                    {


                                        var jsonSerializerSettings = new JsonSerializerSettings
                                        {
                                            NullValueHandling = NullValueHandling.Include,
                                            MissingMemberHandling = MissingMemberHandling.Ignore
                                        };

                                        // Missing members are ignored and nulls are kept, so
                                        // unknown keys in the JSON do not fail deserialization.
                                        resp.decMessage = JsonConvert.DeserializeObject<DecMessageClass>(dec_Base64Content, jsonSerializerSettings);




                                    }

                                    // Every content string is collected, including ones that
                                    // failed to parse as XML.
                                    val.Add(dec_Base64Content);
                                }
                            }




                            // Only project_coco containers contribute attachment keys. Their
                            // CipherReference URIs and MgmtData keys are paired by position into
                            // attachmentCipherData, which the attachment loop reads.
                            if (eObj.enc_name == "project_coco")
                            {
                                // Selects the URI attribute of each CipherReference under each
                                // EncryptedData directly below the root ContentContainer.
                                var CipherReferenceNodes = doc.SelectNodes("/osci:ContentContainer/xenc:EncryptedData[*]/xenc:CipherData/xenc:CipherReference/@URI", ns);
                                var attachmentNames = new List<string>();
                                foreach (XmlNode node in CipherReferenceNodes)
                                {
                                    if (node.InnerText != null)
                                    {
                                        attachmentNames.Add(node.InnerText);
                                    }
                                }

                                // Selects the MgmtData key of each EncryptedData in the same
                                // order, so index i here belongs to name i above.
                                var MgmtDataNodes = doc.SelectNodes("/osci:ContentContainer/xenc:EncryptedData[*]/ds:KeyInfo/ds:MgmtData", ns);
                                var attachmentKeys = new List<string>();
                                foreach (XmlNode node in MgmtDataNodes)
                                {
                                    if (node.InnerText != null)
                                    {
                                        attachmentKeys.Add(node.InnerText);
                                    }
                                }


                                // Pairing is by index. If there are fewer keys than names,
                                // attachmentKeys[i] throws ArgumentOutOfRangeException, which
                                // propagates; extra keys are ignored.
                                int i = 0;
                                foreach (var aName in attachmentNames)
                                {
                                    var cipherData = new AttachmentCipherData();

                                    // Strips the "cid:" prefix so the name matches
                                    // attachment.reference later: "cid:schriftsatz.pdf" becomes
                                    // "schriftsatz.pdf".
                                    cipherData.name = aName.Replace("cid:", "");
                                    cipherData.key = attachmentKeys[i];


                                    attachmentCipherData.Add(cipherData);
                                    i++;
                                }

                            }



                            // Records the object name, the whole decrypted XML and the list of
                            // content strings, one entry per encrypted object.
                            var decObj = new DecryptedObject();
                            decObj.name = eObj.enc_name;
                            decObj.data = dec_attachment_message;
                            decObj.value = val;
                            resp.decryptedObjects.Add(decObj);
                        }
                    }

                    

                    //if no attachment or attachment encoded in body

                    var pKey = "";
                    // Needs attachmentCipherData from the loop above. An attachment whose
                    // reference matched no CipherReference is never decrypted.
                    if (resp.attachments != null)
                    {
                        foreach (Attachment attachment in resp.attachments)
                        {

                            // The first entry with the same name wins when names repeat.
                            var _att = attachmentCipherData.FirstOrDefault(att => att.name == attachment.reference);
                            if (_att == null)
                            {
                                // Skipped attachments do not appear in decryptedAttachments at
                                // all.
                                continue;

                            }


                            pKey = _att.key;
                            // CBC is chosen when the algorithm is the aes256-cbc URI, or when both
                            // iv and tag are exactly empty; everything else goes to the tag-based
                            // decryption.
                            if (attachment.symEncAlgorithm == "http://www.w3.org/2001/04/xmlenc#aes256-cbc" || (attachment.iv == "" && attachment.tag == ""))
                            {

                                if (string.IsNullOrWhiteSpace(attachment.iv))
                                {
                                    // With no separate IV, the first 16 bytes of data are the IV
                                    // and the rest is ciphertext; 48 decoded bytes split into 16
                                    // and 32. Data shorter than 16 bytes gives a negative array
                                    // size, which throws OverflowException.
                                    var cipherCombinedBytes = Convert.FromBase64String(attachment.data);

                                    _nonce = new byte[16];
                                    _cipher = new byte[cipherCombinedBytes.Length - 16];

                                    Buffer.BlockCopy(cipherCombinedBytes, 0,  _nonce, 0, 16);
                                    Buffer.BlockCopy(cipherCombinedBytes, 16, _cipher, 0, cipherCombinedBytes.Length - 16);

                                }
                                else
                                {
                                    // With a separate IV, the data field is pure ciphertext.
                                    _nonce       = Convert.FromBase64String(attachment.iv);
                                    _cipher      = Convert.FromBase64String(attachment.data);

                                }

                                // The container key is preferred, and the attachment's own key is
                                // used only when that is blank.
                                if (string.IsNullOrWhiteSpace(pKey))
                                    _key = Convert.FromBase64String(attachment.key);
                                else
                                    _key = Convert.FromBase64String(pKey);

                                (string decFileName, byte[] dec) = NorteVo.CryptoUtil.DecryptCBC(_key, _nonce, _cipher);
                                // dec_key receives the file name the CBC helper returns; it is
                                // only printed below.
                                dec_key = decFileName;
                                dec_attachment = dec;
                                // Writes the returned name to the console for each CBC attachment.
                                Console.WriteLine("decAttachment: {0}",dec_key);

                            }
                            else
                            {

                                // This branch always takes the key from the container entry and
                                // has no fallback to attachment.key.
                                _key   = Convert.FromBase64String(pKey);
                                _nonce = Convert.FromBase64String(attachment.iv);
                                _tag   = Convert.FromBase64String(attachment.tag);
                                _cipher= Convert.FromBase64String(attachment.data);

                                (dec_key, dec_attachment) = NorteVo.CryptoUtil.DecryptWithBouncyCastle(_cipher, _nonce, _tag, _key);

                            }

                            // Name, type, size and hash come from the server's attachment record;
                            // only data is the decrypted result.
                            var decAtt = new DecryptedAttachment();
                            decAtt.name     = attachment.reference;
                            decAtt.data     = dec_attachment;
                            decAtt.type     = attachment.type;
                            decAtt.sizeKB   = attachment.sizeKB;
                            decAtt.hashValue = attachment.hashValue;
                            resp.decryptedAttachments.Add(decAtt);

                            // Only the attachment named xjustiz_nachricht.xml is parsed for
                            // receipt and reference data.
                            if (attachment.reference == "xjustiz_nachricht.xml")
                            {
                                // These three fields are reset to empty before parsing, so they
                                // stay "" when the XML yields nothing or fails to parse.
                                resp.eebID = "";
                                resp.rejectCode = "";
                                resp.rejectReason = "";
                              
                                try
                                {
                                    var XMLDoc = new XmlDocument();
                                    XMLDoc.LoadXml(RemoveBOM(Encoding.UTF8.GetString(dec_attachment)));

                                    var ns = new XmlNamespaceManager(XMLDoc.NameTable);
                                    ns.AddNamespace("tns", "http://www.xjustiz.de");
                                    ns.AddNamespace("xsi", "http://www.w3.org/2001/XMLSchema-instance");



                                    // Looks at every ruecksendungEEB.erforderlich element and
                                    // stops at the first one whose trimmed text is "true" in any
                                    // case or "1"; for example, " TRUE " counts.
                                    var nachrichtenIDnodes = XMLDoc.SelectNodes("descendant::tns:ruecksendungEEB.erforderlich", ns);
                                    foreach (XmlNode nachrichtenIDnode in nachrichtenIDnodes)
                                    {
                                        if (nachrichtenIDnode != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(nachrichtenIDnode.InnerText))
                                            {
                                                if (nachrichtenIDnode.InnerText.Trim().ToLower()=="true" || nachrichtenIDnode.InnerText.Trim() == "1")
                                                {
                                                    resp.metaData.eebAngefordert = "true";
                                                    break; // Nachricht kann mehrere Empfangsbekenntnisse enthalten. Nur einmal true reicht!
                                                }

                                            }
                                        }
                                    }

                                    // Takes the first eigeneNachrichtenID found anywhere in the
                                    // document.
                                    var nachrichtenIDnode2 = XMLDoc.SelectSingleNode("descendant::tns:eigeneNachrichtenID", ns);
                                    if (nachrichtenIDnode2 != null)
                                    {
                                        if (!string.IsNullOrWhiteSpace(nachrichtenIDnode2.InnerText))
                                        {
                                            resp.eebID = nachrichtenIDnode2.InnerText;
                                        }
                                    }

                                    // <stoerungsmeldung xsi:type="tns:stoerungsmeldungBase">
                                    //     <stoerungsID xsi:type="tns:stoerungsIdBase">
                                    //         <code listURI="http://www.xjustiz.de/codelisten/eeb_stoerungen" listVersionID="3.4">5</code>
                                    //     </stoerungsID>
                                    //     <stoerungsGrund>Das elektronische Empfangsbekenntnis kann nicht entschlüsselt werden.</stoerungsGrund>
                                    // <stoerungsmeldung xsi:type="tns:stoerungsmeldungBase">  

                                    var rejectCodenNode = XMLDoc.SelectSingleNode("descendant::tns:stoerungsmeldung/tns:stoerungsID/code", ns);
                                    // The last step of that path is unprefixed, so under XPath 1.0
                                    // it matches only a code element in no namespace.
                                    if (rejectCodenNode != null)
                                    {
                                        if (!string.IsNullOrWhiteSpace(rejectCodenNode.InnerText))
                                        {
                                            resp.eebAccepted = false;
                                            resp.rejectCode = rejectCodenNode.InnerText;
                                        }
                                    }
                                    var rejectReasonNode = XMLDoc.SelectSingleNode("descendant::tns:stoerungsmeldung/tns:stoerungsGrund", ns);
                                    if (rejectReasonNode != null)
                                    {
                                        if (!string.IsNullOrWhiteSpace(rejectReasonNode.InnerText))
                                        {
                                            resp.eebAccepted = false;
                                            resp.rejectReason = rejectReasonNode.InnerText;
                                        }
                                    }
                                    // This check runs after the two rejection checks. A document
                                    // with both a stoerungsmeldung and an empfangsbestaetigung
                                    // ends with eebAccepted true.
                                    var Empfangsbestaetigung = XMLDoc.SelectSingleNode("descendant::tns:empfangsbestaetigung", ns);
                                    if (Empfangsbestaetigung != null)
                                    {
                                        if (!string.IsNullOrWhiteSpace(Empfangsbestaetigung.InnerText))
                                        {
                                            resp.eebAccepted = true;
                                            resp.acceptedOn = Empfangsbestaetigung.InnerText;
                                        }
                                    }

                                    // The reference fallbacks test for exactly "", so a null
                                    // referenceJustice or referenceNumber is left null. The three
                                    // sender paths are tried in order until one yields text.
                                    if (resp.metaData.referenceJustice == "")
                                    {
                                        var Aktenzeichen_Rueck = XMLDoc.SelectSingleNode("descendant::tns:aktenzeichen.absender", ns);
                                        if (Aktenzeichen_Rueck != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(Aktenzeichen_Rueck.InnerText))
                                            {
                                                resp.metaData.referenceJustice = Aktenzeichen_Rueck.InnerText;
                                            }
                                        }

                                    }

                                    if (resp.metaData.referenceJustice == "")
                                    {
                                        var Aktenzeichen_Ruecksendung = XMLDoc.SelectSingleNode("//tns:absender/tns:aktenzeichen", ns);
                                        
                                        if (Aktenzeichen_Ruecksendung != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(Aktenzeichen_Ruecksendung.InnerText))
                                            {
                                                resp.metaData.referenceJustice = Aktenzeichen_Ruecksendung.InnerText;
                                            }
                                        }
                                    }
                                    if (resp.metaData.referenceJustice == "")
                                    {
                                        var Aktenzeichen_Freitext1 = XMLDoc.SelectSingleNode("//tns:instanzdaten/tns:aktenzeichen/tns:auswahl_aktenzeichen/tns:aktenzeichen.freitext", ns);
                                        if (Aktenzeichen_Freitext1 != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(Aktenzeichen_Freitext1.InnerText))
                                            {
                                                resp.metaData.referenceJustice = Aktenzeichen_Freitext1.InnerText;
                                            }
                                        }
                                    }

                                    // The recipient reference tries aktenzeichen.empfaenger first
                                    // and then the free-text reference under empfaenger.
                                    if (resp.metaData.referenceNumber == "")
                                    {
                                        var Aktenzeichen_Gegenstelle = XMLDoc.SelectSingleNode("descendant::tns:aktenzeichen.empfaenger", ns);
                                        if (Aktenzeichen_Gegenstelle != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(Aktenzeichen_Gegenstelle.InnerText))
                                            {
                                                resp.metaData.referenceNumber = Aktenzeichen_Gegenstelle.InnerText;
                                            }
                                        }

                                    }

                                    if (resp.metaData.referenceNumber == "")
                                    {
                                        var akt_nr = XMLDoc.SelectSingleNode("//tns:empfaenger/tns:auswahl_aktenzeichen/tns:aktenzeichen.freitext", ns);
                                        if (akt_nr != null)
                                        {
                                            if (!string.IsNullOrWhiteSpace(akt_nr.InnerText))
                                            {
                                                resp.metaData.referenceNumber = akt_nr.InnerText;
                                            }
                                        }
                                    }
                                }catch { }
                            }




                        }
                    }

                   
                    
                    // Last fallback for the sender safeId, used only when both container stages
                    // left it blank.
                    if (string.IsNullOrWhiteSpace(resp.metaData.sender.safeId))
                    {
                        if (resp.vhn2attachments != null)
                        {
                            foreach (GetMessageResponse.Attachment vhn2attachment in resp.vhn2attachments)
                            {
                                // Only entries named vhn.xml are read; their data is Base64 of
                                // UTF-8 XML.
                                if (vhn2attachment.reference == "vhn.xml")
                                {
                                    try
                                    {
                                        var vhnXMLDoc = new XmlDocument();


                                        // Bad Base64 or bad XML is swallowed by the empty catch,
                                        // and the next entry is tried.
                                        vhnXMLDoc.LoadXml(RemoveBOM(Encoding.UTF8.GetString(Convert.FromBase64String(vhn2attachment.data))));

                                        var ns = new XmlNamespaceManager(vhnXMLDoc.NameTable);
                                        ns.AddNamespace("xsi", "http://www.w3.org/2001/XMLSchema-instance");

                                        // Unprefixed names match only no-namespace elements, so
                                        // Name and Nutzer_ID must not sit in a default namespace.
                                        // Both must have text for the id to be taken.
                                        var nameNode = vhnXMLDoc.SelectSingleNode("descendant::Name", ns);
                                        var safeIdNode = vhnXMLDoc.SelectSingleNode("descendant::Nutzer_ID", ns);

                                        if (nameNode != null && !string.IsNullOrWhiteSpace(nameNode.InnerText) &&
                                            safeIdNode != null && !string.IsNullOrWhiteSpace(safeIdNode.InnerText))
                                        {
                                            // A null, empty or whitespace safeId is replaced here.
                                            if (string.IsNullOrWhiteSpace(resp.metaData.sender.safeId))
                                            {
                                                resp.metaData.sender.safeId = safeIdNode.InnerText;
                                            }


                                        }
                                    }
                                    catch
                                    {

                                    }

                                }

                            }
                        }
                    }




                }
                catch
                {
                    // The exception is rethrown with its stack intact, so callers see the original
                    // failure and receive no response.
                    throw;
                }
            }
            // On an error reply this is the server's response plus the two empty lists created
            // above.
            return resp;
        }

        /// <summary>
        /// Posts token and messageId to bea_delete_message; the session key argument is not part of
        /// the request.
        /// </summary>
        public BasicResponse DeleteMessage(RestClient client, string bexIdent, string sessionkey, string token, string messageId)
        {
            var GetDeleteMessageRequest = new
            {
                token = token,
                messageId = messageId
            };


            var json = JsonConvert.SerializeObject(GetDeleteMessageRequest);

            var endpoint = "bea_delete_message";
            var resp = this.CallAPI<BasicResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        /// <summary>
        /// Posts token and messageId and returns the confirmations response as deserialized by
        /// beAClient.
        /// </summary>
        public MessageConfirmationsResponse GetMessageConfirmations(RestClient client, string bexIdent, string token, string messageId)
        {
            var GetMessageConfirmationRequest = new
            {
                token = token,
                messageId = messageId
            };


            var json = JsonConvert.SerializeObject(GetMessageConfirmationRequest);

            var endpoint = "bea_get_message_confirmations";
            var resp = this.CallAPI<MessageConfirmationsResponse>(client, endpoint, bexIdent, json);
            return resp;
        }

        public beA_identity GetGerichtCodes(RestClient client, string bexIdent, string token)
        {
            var GetGerichtCodesRequest = new
            {
                token = token
            };


            var json = JsonConvert.SerializeObject(GetGerichtCodesRequest);

            // Uses a bex_-prefixed endpoint and deserializes the reply into beA_identity.
            var endpoint = "bex_get_gericht_codes";
            var resp = this.CallAPI<beA_identity>(client, endpoint, bexIdent, json);
            return resp;
        }



        /// <summary>
        /// Removes a leading byte-order mark, but only when what follows starts with "&lt;".
        /// Otherwise the string comes back unchanged. A null input makes StartsWith throw, the
        /// catch absorbs it, and null is returned.
        /// </summary>
        public static string RemoveBOM(string xmlString)
        {
            string value = xmlString;
            try
            {
                // Decoding the UTF-8 preamble yields the single U+FEFF character, which is what a
                // BOM looks like once bytes have become a string.
                string xmlBOM = Encoding.UTF8.GetString(Encoding.UTF8.GetPreamble());
                if (xmlString.StartsWith(xmlBOM, StringComparison.Ordinal))
                {
                    value = xmlString.Remove(0, xmlBOM.Length);
                    if (!value.StartsWith("<")) value = xmlString; 
                }
                    
            }
            catch (Exception _)
            {
            }
            return value;
        }

        /// <summary>
        /// AES-GCM decryption with BouncyCastle that takes the tag separately. The output buffer is
        /// sized to the ciphertext, which matches the plaintext length in GCM.
        /// </summary>
        private byte[] decrypt_gcm_bytes(byte[] ciphertext, byte[] nonce, byte[] tag, byte[] key)
        {
            byte[] result = new byte[ciphertext.Length]; ;
            try
            {
                var cipher = new GcmBlockCipher(new AesEngine());
                // The tag length in bits comes from the tag array, so a 16-byte tag means 128
                // bits. Init throws on a key or tag length that AES-GCM rejects.
                var parameters = new AeadParameters(new KeyParameter(key), tag.Length * 8, nonce);

                cipher.Init(false, parameters);

                // BouncyCastle's GCM expects the tag appended to the ciphertext when decrypting,
                // so the two are joined before processing.
                byte[] cipherbytes = ciphertext.Concat(tag).ToArray();


                var len = cipher.ProcessBytes(cipherbytes, 0, cipherbytes.Length, result, 0);
                // DoFinal checks the tag and throws InvalidCipherTextException on a mismatch; the
                // catch rethrows it unchanged.
                cipher.DoFinal(result, len);


            }
            catch (Exception ex)
            {
                throw;
            }
            return result;
        }

    }











}

// Stand-in for the beA gateway (German lawyers' mailbox) as SOLMELIN beA.beAApi / beAAPI.beAClient call it:
// POST {gbeA_BaseURL = parameter row 19 URL = /bea/}<endpoint>, header bex-ident (row 19 BEXIDENT), form
// field j = Base64 of the JSON request; answers are JSON with status 200, a refused call says why in "error".
//   bex_login_step1 {thumbprint}   -> tokenPAOS, challengeVal (a UUID), challengeValidation (Base64 of a random text)
//   bex_login_step2 {tokenPAOS,userCert,challengeSigned,validationSigned}: both challenges CMS-signed (detached)
//                                  by the postbox's registered certificate -> safeId, sessionKey and validationKey
//                                  (RSA-OAEP-SHA1 for that certificate, Base64), tokenValidation
//   bex_login_step3 {tokenValidation,validationKey (Base64 plain)} -> token
//   bea_check_session, bea_logout {token}; bea_get_postboxes {token}; bea_add_folder {token,folderId,betreff}
//   bea_get_folderoverview {token,folderId} -> messages (metadata); bea_move_messagetofolder {token,folderId,messageId}
//   bea_get_message {token,messageId}: subject AES-GCM with the session key; parts "project_coco" (OSCI container:
//                                  sender card, attachment keys as MgmtData per cid:) and "beaMessage.json"
//                                  (subject, body), each under its own key wrapped with the session key;
//                                  attachments AES-GCM under their keys (AES-CBC, the IV apart, for a held
//                                  attachment marked "cbc": true)
//   bea_init_message {token,postboxSafeId,messageInfo} -> messageToken, key (the message's AES key)
//   bea_send_message {messageToken,encData}: subject and attachments decrypted and hash-checked -> validations
//                                  (digests GCM-encrypted with the session key), validationTokenMSG
//   bea_send_message_validation {validationTokenMSG,validations (Base64 plain)} -> messageId: filed under SENT,
//                                  delivered to the INBOX of a held addressee
//   bea_save_message {messageToken,encData} -> messageId (DRAFTS); bea_cleanup_message {messageToken}
//   bea_get_message_confirmations {token,messageId} -> one confirmation per addressee: "kein Fehler"/0800 when
//                                  the directory knows the safe ID, "Fehler"/W001 when not
// Held in bea.json beside the data file: bexIdent, postboxes (safe ID, folders, certificateFile = PEM of the
// registered certificate), directory (known safe IDs), messages (plain text; encrypted per caller on reading).
// What is sent, moved or created is kept in memory.
using System.Security.Cryptography;
using System.Security.Cryptography.Pkcs;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Bea
{
    record Session(string SafeId, byte[] Key);
    static readonly object gate = new();
    static readonly Dictionary<string, (string SafeId, string Challenge, string Validation)> paos = new();
    static readonly Dictionary<string, (string SafeId, byte[] SessionKey, byte[] ValidationKey)> validating = new();
    static readonly Dictionary<string, Session> sessions = new();
    static readonly Dictionary<string, (Session S, string Postbox, JsonObject Info, byte[] Key)> drafts = new();
    static readonly Dictionary<string, (string MessageToken, string Postbox, JsonObject Message, Dictionary<string, byte[]> Expected)> sending = new();

    static string NewToken() => Convert.ToHexString(RandomNumberGenerator.GetBytes(16)).ToLowerInvariant();
    static string B64(byte[] b) => Convert.ToBase64String(b);

    static JsonObject Gcm(byte[] key, byte[] plain, string dataName = "value")
    {
        byte[] iv = RandomNumberGenerator.GetBytes(12), tag = new byte[16], cipher = new byte[plain.Length];
        using (var aes = new AesGcm(key, 16)) aes.Encrypt(iv, plain, cipher, tag);
        return new JsonObject { ["iv"] = B64(iv), ["tag"] = B64(tag), [dataName] = B64(cipher) };
    }

    static JsonObject Cbc(byte[] key, byte[] plain)
    {
        byte[] iv = RandomNumberGenerator.GetBytes(16);
        using var aes = Aes.Create();
        aes.Key = key;
        return new JsonObject { ["iv"] = B64(iv), ["tag"] = "", ["data"] = B64(aes.EncryptCbc(plain, iv)) };
    }

    static byte[] GcmOpen(byte[] key, string iv, string tag, string data)
    {
        byte[] cipher = Convert.FromBase64String(data), plain = new byte[cipher.Length];
        using (var aes = new AesGcm(key, 16)) aes.Decrypt(Convert.FromBase64String(iv), cipher, Convert.FromBase64String(tag), plain);
        return plain;
    }

    /// <summary>Checks a detached CMS signature (Base64 DER) of content by the given certificate.</summary>
    static bool SignedBy(string cmsBase64, byte[] content, X509Certificate2 cert)
    {
        try
        {
            var cms = new SignedCms(new ContentInfo(content), true);
            cms.Decode(Convert.FromBase64String(cmsBase64));
            cms.CheckSignature(true);
            return cms.SignerInfos.Count > 0 && cms.SignerInfos.Cast<SignerInfo>().All(s => s.Certificate?.Thumbprint == cert.Thumbprint);
        }
        catch (CryptographicException) { return false; }
    }

    static byte[] ChallengeBytes(string c) => Guid.TryParse(c, out _) ? Encoding.ASCII.GetBytes(c) : Convert.FromBase64String(c);

    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "bea.json");
        var bea = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();
        var postboxes = (bea["postboxes"] ??= new JsonArray()).AsArray();
        var messages = (bea["messages"] ??= new JsonArray()).AsArray();
        var directory = (bea["directory"] ??= new JsonArray()).AsArray();
        var certs = postboxes.ToDictionary(p => (string)p["postboxSafeId"],
            p => X509Certificate2.CreateFromPem(File.ReadAllText(Path.Combine(seedDir, (string)p["certificateFile"]))));
        // New message IDs follow the clock, so that IDs given out before a restart (kept in the case database) are not given again.
        long nextId = Math.Max(messages.Select(m => long.TryParse((string)m["messageId"], out long n) ? n : 0).DefaultIfEmpty(0).Max() + 1, DateTimeOffset.UtcNow.ToUnixTimeSeconds());

        JsonObject Postbox(string safeId) => postboxes.FirstOrDefault(p => (string)p["postboxSafeId"] == safeId)?.AsObject();
        JsonObject FolderOwner(string folderId) => postboxes.FirstOrDefault(p => p["folder"].AsArray().Any(f => (string)f["id"] == folderId))?.AsObject();
        string FolderOfType(JsonObject pb, string type) => (string)pb["folder"].AsArray().First(f => (string)f["type"] == type)["id"];
        JsonObject Message(Session s, string id) => messages.FirstOrDefault(m => (string)m["messageId"] == id && (string)FolderOwner((string)m["folderId"])?["postboxSafeId"] == s.SafeId)?.AsObject();
        JsonObject Error(string text) => new() { ["error"] = text };

        JsonObject Handle(string op, JsonObject q)
        {
            Session s = null;
            if (q["token"] != null && !sessions.TryGetValue((string)q["token"], out s)) return Error("invalid token");
            switch (op)
            {
                case "bex_login_step1":
                {
                    string thumb = (string)q["thumbprint"];
                    var owner = certs.FirstOrDefault(c => string.Equals(c.Value.Thumbprint, thumb, StringComparison.OrdinalIgnoreCase)).Key;
                    if (owner == null) return Error("unknown certificate " + thumb);
                    // The client signs the decoded bytes with openssl cms in text mode (LF becomes CRLF): they are kept free of line breaks.
                    string t = NewToken(), challenge = Guid.NewGuid().ToString(), validation = B64(Encoding.ASCII.GetBytes(NewToken()));
                    paos[t] = (owner, challenge, validation);
                    return new JsonObject { ["tokenPAOS"] = t, ["challengeVal"] = challenge, ["challengeValidation"] = validation };
                }
                case "bex_login_step2":
                {
                    if (!paos.Remove((string)q["tokenPAOS"] ?? "", out var p)) return Error("invalid tokenPAOS");
                    var cert = certs[p.SafeId];
                    string pem = Encoding.UTF8.GetString(Convert.FromBase64String((string)q["userCert"] ?? ""));
                    if (X509Certificate2.CreateFromPem(pem.Trim()).Thumbprint != cert.Thumbprint) return Error("certificate does not match step 1");
                    if (!SignedBy((string)q["challengeSigned"], ChallengeBytes(p.Challenge), cert) || !SignedBy((string)q["validationSigned"], ChallengeBytes(p.Validation), cert))
                        return Error("challenge signature invalid");
                    byte[] sessionKey = RandomNumberGenerator.GetBytes(32), validationKey = RandomNumberGenerator.GetBytes(32);
                    using var rsa = cert.GetRSAPublicKey();
                    string t = NewToken();
                    validating[t] = (p.SafeId, sessionKey, validationKey);
                    return new JsonObject
                    {
                        ["safeId"] = p.SafeId, ["tokenValidation"] = t,
                        ["sessionKey"] = B64(rsa.Encrypt(sessionKey, RSAEncryptionPadding.OaepSHA1)),
                        ["validationKey"] = B64(rsa.Encrypt(validationKey, RSAEncryptionPadding.OaepSHA1))
                    };
                }
                case "bex_login_step3":
                {
                    if (!validating.Remove((string)q["tokenValidation"] ?? "", out var v)) return Error("invalid tokenValidation");
                    if ((string)q["validationKey"] != B64(v.ValidationKey)) return Error("validation failed");
                    string t = NewToken();
                    sessions[t] = new Session(v.SafeId, v.SessionKey);
                    return new JsonObject { ["token"] = t };
                }
            }
            if (op == "bea_cleanup_message") return drafts.Remove((string)q["messageToken"] ?? "") ? new JsonObject() : Error("invalid messageToken");
            if (op == "bea_send_message_validation")
            {
                if (!sending.Remove((string)q["validationTokenMSG"] ?? "", out var sm)) return Error("invalid validationTokenMSG");
                var sent = (q["validations"]?.AsArray() ?? new JsonArray()).ToDictionary(x => (string)x["id"], x => (string)x["data"]);
                if (sm.Expected.Any(e => !sent.TryGetValue(e.Key, out string d) || d != B64(e.Value))) return new JsonObject { ["info"] = "false", ["error"] = "validation failed" };
                drafts.Remove(sm.MessageToken);
                return new JsonObject { ["info"] = "true", ["messageId"] = FileMessage(sm.Message, FolderOfType(Postbox(sm.Postbox), "SENT"), true) };
            }
            if (op is "bea_send_message" or "bea_save_message")
            {
                if (!drafts.TryGetValue((string)q["messageToken"] ?? "", out var dr)) return Error("invalid messageToken");
                var enc = q["encData"];
                string subject;
                var atts = new JsonArray();
                try
                {
                    var es = enc["encSubject"];
                    subject = Encoding.UTF8.GetString(GcmOpen(dr.Key, (string)es["iv"], (string)es["tag"], (string)es["data"]));
                    foreach (var a in enc["attachments"]?.AsArray() ?? new JsonArray())
                    {
                        byte[] plain = GcmOpen(dr.Key, (string)a["iv"], (string)a["tag"], (string)a["data"]);
                        string hash = op == "bea_send_message" ? B64(SHA256.HashData(plain))
                            : B64(Encoding.UTF8.GetBytes(Convert.ToHexString(SHA256.HashData(Encoding.UTF8.GetBytes((string)a["data"]))).ToLowerInvariant()));
                        if ((string)a["hash"] != hash) return Error("hash of attachment " + (string)a["name"] + " does not match");
                        atts.Add(new JsonObject { ["name"] = (string)a["name"], ["type"] = (string)a["att_type"], ["data"] = B64(plain) });
                    }
                }
                catch (CryptographicException) { return Error("encData cannot be decrypted with the message key"); }
                var info = dr.Info;
                var msg = new JsonObject
                {
                    ["sender"] = directory.FirstOrDefault(x => (string)x["safeId"] == dr.Postbox)?.DeepClone() ?? new JsonObject { ["safeId"] = dr.Postbox },
                    ["addressees"] = new JsonArray((info["receivers"]?.AsArray() ?? new JsonArray()).Select(r => (JsonNode)(directory.FirstOrDefault(x => (string)x["safeId"] == (string)r)?.DeepClone() ?? new JsonObject { ["safeId"] = (string)r })).ToArray()),
                    ["subject"] = System.Net.WebUtility.HtmlDecode(subject), ["body"] = (string)info["msg_text"],
                    ["referenceNumber"] = (string)info["aktz_rcv"], ["referenceJustice"] = (string)info["aktz_sender"],
                    ["messageStructureType"] = (bool?)info["is_eeb"] == true ? "EEB" : (string)info["nachrichten_typ"] ?? "ALLGEMEINE_NACHRICHT",
                    ["urgent"] = (bool?)info["dringend"] ?? false, ["eebAngefordert"] = ((bool?)info["eeb_erforderlich"] ?? false) ? "true" : "false",
                    ["created"] = DateTimeOffset.Now.ToString("yyyy-MM-ddTHH:mm:sszzz"), ["attachments"] = atts
                };
                if (op == "bea_save_message")
                {
                    drafts.Remove((string)q["messageToken"]);
                    return new JsonObject { ["messageId"] = FileMessage(msg, FolderOfType(Postbox(dr.Postbox), "DRAFTS"), false) };
                }
                // The sender confirms what was received: the digest of the subject and of each attachment, encrypted with its session key.
                var expected = new Dictionary<string, byte[]> { ["subject"] = SHA256.HashData(Encoding.UTF8.GetBytes(subject)) };
                for (int i = 0; i < atts.Count; i++) expected["att" + i] = SHA256.HashData(Convert.FromBase64String((string)atts[i]["data"]));
                string vt = NewToken();
                sending[vt] = ((string)q["messageToken"], dr.Postbox, msg, expected);
                var validations = new JsonArray(expected.Select(e => { var o = Gcm(dr.S.Key, e.Value, "data"); o["id"] = e.Key; return (JsonNode)o; }).ToArray());
                return new JsonObject { ["validationTokenMSG"] = vt, ["validations"] = validations };
            }
            if (s == null) return Error("token missing");
            switch (op)
            {
                case "bea_check_session": return new JsonObject { ["info"] = "true", ["token"] = (string)q["token"] };
                case "bea_logout": sessions.Remove((string)q["token"]); return new JsonObject { ["info"] = "true" };
                case "bea_get_postboxes":
                    return new JsonObject { ["postboxes"] = new JsonArray(postboxes.Where(p => (string)p["postboxSafeId"] == s.SafeId)
                        .Select(p => (JsonNode)new JsonObject { ["postboxSafeId"] = p["postboxSafeId"].DeepClone(), ["displayName"] = p["displayName"].DeepClone(), ["folder"] = p["folder"].DeepClone() }).ToArray()) };
                case "bea_add_folder":
                {
                    var pb = FolderOwner((string)q["folderId"]);
                    if ((string)pb?["postboxSafeId"] != s.SafeId) return Error("unknown folder");
                    var folder = new JsonObject { ["id"] = $"{s.SafeId}-{pb["folder"].AsArray().Count + 1}", ["name"] = (string)q["betreff"], ["type"] = "CUSTOM", ["parentId"] = (string)q["folderId"] };
                    pb["folder"].AsArray().Add(folder);
                    return new JsonObject { ["id"] = (string)folder["id"], ["name"] = (string)folder["name"], ["type"] = "CUSTOM" };
                }
                case "bea_get_folderoverview":
                {
                    if ((string)FolderOwner((string)q["folderId"])?["postboxSafeId"] != s.SafeId) return Error("unknown folder");
                    var list = messages.Where(m => (string)m["folderId"] == (string)q["folderId"]).Select(m => (JsonNode)new JsonObject
                    {
                        ["messageId"] = (string)m["messageId"], ["folderId"] = (string)m["folderId"],
                        ["referenceNumber"] = (string)m["referenceNumber"], ["referenceNumberJustice"] = (string)m["referenceJustice"],
                        ["sender"] = m["sender"]?.DeepClone(), ["addressees"] = m["addressees"]?.DeepClone(),
                        ["attachments"] = new JsonArray((m["attachments"]?.AsArray() ?? new JsonArray()).Select(a => (JsonNode)(string)a["name"]).ToArray()),
                        ["sent"] = (string)m["created"], ["received"] = (string)m["created"], ["zugegangen"] = (string)m["created"],
                        ["urgent"] = ((bool?)m["urgent"] ?? false).ToString().ToLowerInvariant(), ["symEncAlgorithm"] = "http://www.w3.org/2009/xmlenc11#aes256-gcm"
                    }).ToArray();
                    return new JsonObject { ["token"] = (string)q["token"], ["messages"] = new JsonArray(list) };
                }
                case "bea_move_messagetofolder":
                {
                    var m = Message(s, (string)q["messageId"]);
                    if (m == null) return Error("unknown message");
                    if ((string)FolderOwner((string)q["folderId"])?["postboxSafeId"] != s.SafeId) return Error("unknown folder");
                    m["folderId"] = (string)q["folderId"];
                    return new JsonObject { ["info"] = "true" };
                }
                case "bea_get_message":
                {
                    var m = Message(s, (string)q["messageId"]);
                    return m == null ? Error("unknown message " + (string)q["messageId"]) : Encrypted(m, s.Key);
                }
                case "bea_init_message":
                {
                    if ((string)q["postboxSafeId"] != s.SafeId) return Error("no access to postbox " + (string)q["postboxSafeId"]);
                    if (q["messageInfo"]?["receivers"] is not JsonArray r || r.Count == 0) return Error("no receivers");
                    string t = NewToken();
                    byte[] key = RandomNumberGenerator.GetBytes(32);
                    drafts[t] = (s, s.SafeId, q["messageInfo"].DeepClone().AsObject(), key);
                    return new JsonObject { ["messageToken"] = t, ["key"] = new JsonObject { ["value"] = B64(key) } };
                }
                case "bea_get_message_confirmations":
                {
                    var m = Message(s, (string)q["messageId"]);
                    if (m?["sentTime"] == null) return Error("no sent message " + (string)q["messageId"]);
                    var conf = m["addressees"].AsArray().Select(a => directory.Any(x => (string)x["safeId"] == (string)a["safeId"])
                        ? new JsonObject { ["result"] = "kein Fehler", ["code"] = "0800", ["code_exec"] = "Signatur geprüft: " + (string)a["safeId"] }
                        : new JsonObject { ["result"] = "Fehler", ["code"] = "W001", ["code_exec"] = "Empfänger ist ungültig: " + (string)a["safeId"] });
                    return new JsonObject { ["confirmations"] = new JsonArray(conf.Select(c => (JsonNode)c).ToArray()) };
                }
            }
            return Error("unknown endpoint " + op);
        }

        // Files a message under a folder (and, when sent, a copy in the INBOX of each held addressee); returns its ID.
        string FileMessage(JsonObject msg, string folderId, bool sent)
        {
            var copy = msg.DeepClone().AsObject();
            copy["messageId"] = (nextId++).ToString();
            copy["folderId"] = folderId;
            if (sent) copy["sentTime"] = DateTime.UtcNow.ToString("o");
            messages.Add(copy);
            if (sent)
                foreach (var a in msg["addressees"].AsArray())
                    if (Postbox((string)a["safeId"]) is JsonObject pb)
                    {
                        var inbox = msg.DeepClone().AsObject();
                        inbox["messageId"] = (nextId++).ToString();
                        inbox["folderId"] = FolderOfType(pb, "INBOX");
                        messages.Add(inbox);
                    }
            return (string)copy["messageId"];
        }

        app.MapPost("/bea/{op}", async (string op, HttpRequest request) =>
        {
            if ((string)request.Headers["bex-ident"] != (string)bea["bexIdent"]) return Results.Json(Error("bex-ident not known"), statusCode: 403);
            var form = await request.ReadFormAsync();
            string j = form["j"];
            var q = string.IsNullOrEmpty(j) ? new JsonObject() : JsonNode.Parse(Encoding.UTF8.GetString(Convert.FromBase64String(j))).AsObject();
            lock (gate) return Results.Text(Handle(op, q).ToJsonString(), "application/json");
        });
    }

    /// <summary>A held message as bea_get_message answers it to a session with this key.</summary>
    static JsonObject Encrypted(JsonObject m, byte[] sessionKey)
    {
        const string osci = "http://www.osci.de/2002/04/osci", xenc = "http://www.w3.org/2001/04/xmlenc#", ds = "http://www.w3.org/2000/09/xmldsig#";
        static string Esc(string t) => System.Security.SecurityElement.Escape(t ?? "");
        JsonObject Part(string name, string xml)
        {
            byte[] key = RandomNumberGenerator.GetBytes(32);
            var data = Gcm(key, Encoding.UTF8.GetBytes(xml));
            return new JsonObject { ["enc_name"] = name, ["encKeyInfo"] = new JsonObject { ["encKey"] = Gcm(sessionKey, key) },
                ["enc_iv"] = (string)data["iv"], ["enc_tag"] = (string)data["tag"], ["enc_data"] = (string)data["value"] };
        }
        string Content(string text) => $"<osci:Content><osci:Base64Content>{B64(Encoding.UTF8.GetBytes(text))}</osci:Base64Content></osci:Content>";

        var attachments = new JsonArray();
        var refs = new StringBuilder();
        foreach (var a in m["attachments"]?.AsArray() ?? new JsonArray())
        {
            byte[] plain = a["data"] != null ? Convert.FromBase64String((string)a["data"]) : Encoding.UTF8.GetBytes((string)a["text"] ?? "");
            byte[] key = RandomNumberGenerator.GetBytes(32);
            bool cbc = (bool?)a["cbc"] ?? false;
            var enc = cbc ? Cbc(key, plain) : Gcm(key, plain, "data");
            enc["reference"] = (string)a["name"]; enc["type"] = (string)a["type"]; enc["key"] = "";
            enc["symEncAlgorithm"] = cbc ? "http://www.w3.org/2001/04/xmlenc#aes256-cbc" : "http://www.w3.org/2009/xmlenc11#aes256-gcm";
            enc["sizeKB"] = plain.Length / 1024; enc["hashValue"] = B64(SHA256.HashData(plain));
            attachments.Add(enc);
            refs.Append($"<xenc:EncryptedData><ds:KeyInfo><ds:MgmtData>{B64(key)}</ds:MgmtData></ds:KeyInfo><xenc:CipherData><xenc:CipherReference URI=\"cid:{Esc((string)a["name"])}\"/></xenc:CipherData></xenc:EncryptedData>");
        }
        string card = $"<Visitenkarte><Name>{Esc((string)m["sender"]?["name"])}</Name><Nutzer_ID>{Esc((string)m["sender"]?["safeId"])}</Nutzer_ID></Visitenkarte>";
        string container = $"<osci:ContentContainer xmlns:osci=\"{osci}\" xmlns:xenc=\"{xenc}\" xmlns:ds=\"{ds}\">{Content(card)}{refs}</osci:ContentContainer>";
        string json = new JsonObject { ["messageSubject"] = (string)m["subject"], ["messageBody"] = (string)m["body"] }.ToJsonString();
        return new JsonObject
        {
            ["messageId"] = (string)m["messageId"],
            ["metaData"] = new JsonObject
            {
                ["subject"] = Gcm(sessionKey, Encoding.UTF8.GetBytes((string)m["subject"] ?? "")),
                ["sender"] = m["sender"]?.DeepClone(), ["addressees"] = m["addressees"]?.DeepClone(),
                ["referenceNumber"] = (string)m["referenceNumber"] ?? "", ["referenceJustice"] = (string)m["referenceJustice"] ?? "",
                ["messageStructureType"] = (string)m["messageStructureType"] ?? "ALLGEMEINE_NACHRICHT",
                ["urgent"] = (bool?)m["urgent"] ?? false, ["eebAngefordert"] = (string)m["eebAngefordert"] ?? "false",
                ["receptionTime"] = (string)m["created"], ["created"] = (string)m["created"], ["zugegangen"] = (string)m["created"]
            },
            ["encryptedObjects"] = new JsonArray(Part("project_coco", container),
                Part("beaMessage.json", $"<osci:ContentContainer xmlns:osci=\"{osci}\">{Content(json)}</osci:ContentContainer>")),
            ["attachments"] = attachments
        };
    }
}

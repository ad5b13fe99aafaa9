// Stand-in for the Claims Portal A2A SOAP services (document/literal, bare), as called by cManagerCommon
// RapidClass through the PIPWSWebReference.PIPService and ELPLWSWebReference.ELPLService proxies
// (parameter rows 6 URL_A2A and URL_ELPL):
//   POST /claimsportal/soap/pip    namespace http://wstk.pip.crif.com/   (the "rta" claims held)
//   POST /claimsportal/soap/elpl   namespace http://wstk.elpl.crif.com/  (the "elpl" claims held)
// The operation is the body's element; its children are unqualified, as are those of the reply
// <ns:{operation}Response><{wrapper}><code>Ok|Error|Failure</code><message/>..</wrapper></..>, the wrapper as the
// proxy names it (Wrapper below; claimInfoResponse for the rest):
//   getToken (userID, password, userAsID: a held user), refreshToken (refreshToken) -> tokenResponse; changePassword
//     (userID, oldPassword, newPassword); wrong credentials give Failure "login failed or expired credential".
//   With accessToken (an unknown or expired one gives Failure "Bad Token"; the user is the token's userAsID):
//   getSystemProcessVersion, getNotificationsList (A2ANotification), removeNotification (notificationGuid),
//   getHospitalsList (hospitalName, postCode), getOrganisation (organisationPath), searchCompensatorsByInsurerIndex
//   (organisationName), getMyUsersList, searchClaims (searchClaimCriteria/applicationId, blank for all),
//   getClaimsList, getClaimsStatus, getClaim (the claim's data as XML: root Data, objects as elements, values as
//   attributes, in Pascal case), lockClaim (claimData) / unlockClaim / forceUnlockClaim, getPrintableDocumentsList,
//   getPrintableDocument, getAttachmentsList, getAttachment, addAttachment (attachment) -> its guid,
//   addClaim (claimXML, kept as the claim's data) -> claimInfo of the new claim, and every response step of the
//   "transitions" table (claimData and what the step carries) -> claimInfo after the step (ClaimsPortalStore.Step).
//   An unknown claim or document, a stale activityEngineGuid, another user's lock or a step the claim's phase
//   doesn't allow answer Error with the reason.
// Held in claimsportal.json (ClaimsPortalStore.cs, shared with ClaimsPortalRest.cs): "soapUsers" [{userID,
// password, userName, userSurname}], "tokenLifetimeSeconds", and per type the process version, hospitals,
// organisations, claims, notifications.
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Xml.Linq;
using static WebServicesStandIn.ClaimsPortalStore;

namespace WebServicesStandIn;

static class ClaimsPortalSoap
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";

    static readonly Dictionary<string, string> Wrapper = new()
    {
        ["getToken"] = "tokenResponse", ["refreshToken"] = "tokenResponse", ["getNotificationsList"] = "notificationsListResponse",
        ["removeNotification"] = "response", ["lockClaim"] = "response", ["unlockClaim"] = "response", ["forceUnlockClaim"] = "response",
        ["setStage1Payment"] = "response", ["getHospitalsList"] = "hospitalsListResponse", ["getOrganisation"] = "organisationResponse",
        ["searchClaims"] = "claimInfosListResponse", ["getClaimsList"] = "claimsListResponse", ["getClaimsStatus"] = "claimInfo2Response",
        ["getClaim"] = "stringResponse", ["addAttachment"] = "stringResponse", ["changePassword"] = "stringResponse",
        ["getAttachment"] = "attachmentResponse", ["getPrintableDocument"] = "attachmentResponse", ["getAttachmentsList"] = "attachmentListResponse",
        ["getPrintableDocumentsList"] = "attachmentsListResponse", ["getMyUsersList"] = "userInfosListResponse",
        ["searchCompensatorsByInsurerIndex"] = "InsurerIndexList"
    };

    static string Service(bool refresh) => refresh ? "claimsPortalSoapRefresh" : "claimsPortalSoap";

    static string Text(JsonNode node) => node.GetValueKind() == JsonValueKind.String ? (string)node : node.ToJsonString().ToLowerInvariant();

    // A held JSON value as the proxy's element: objects give child elements, arrays repeat the element.
    static IEnumerable<XElement> Xml(string name, JsonNode node) => node switch
    {
        null => Enumerable.Empty<XElement>(),
        JsonArray a => a.SelectMany(i => Xml(name, i)),
        JsonObject o => new[] { new XElement(name, o.SelectMany(p => Xml(p.Key, p.Value))) },
        _ => new[] { new XElement(name, Text(node)) }
    };

    static string Pascal(string name) => char.ToUpperInvariant(name[0]) + name.Substring(1);

    static string Camel(string name) => char.ToLowerInvariant(name[0]) + name.Substring(1);

    // The claim's data as the service gives it (getClaim), and claim XML sent as data (addClaim, packs).
    static XElement ClaimXml(string name, JsonNode node) => new(Pascal(name), (node as JsonObject)?.SelectMany(p => p.Value switch
    {
        null => Enumerable.Empty<object>(),
        JsonObject o => new object[] { ClaimXml(p.Key, o) },
        JsonArray a => a.Select(i => (object)ClaimXml(p.Key, i)),
        _ => new object[] { new XAttribute(Pascal(p.Key), Text(p.Value)) }
    }));

    static JsonObject ClaimJson(XElement e)
    {
        var o = new JsonObject();
        foreach (var a in e.Attributes().Where(a => !a.IsNamespaceDeclaration)) o[Camel(a.Name.LocalName)] = a.Value;
        foreach (var g in e.Elements().GroupBy(c => c.Name.LocalName))
            o[Camel(g.Key)] = g.Count() == 1 ? ClaimJson(g.First()) : new JsonArray(g.Select(c => (JsonNode)ClaimJson(c)).ToArray());
        return o;
    }

    static XElement Parse(string xml)
    {
        try { return XElement.Parse(xml); }
        catch (System.Xml.XmlException) { return null; }
    }

    static XElement Reply(string wrapper, string code, string message, params object[] content) =>
        new XElement(wrapper, new XElement("code", code), message == null ? null : new XElement("message", message),
            code == "Ok" ? null : new XElement("trace", "stand-in: " + message), content);

    static XElement ClaimInfo(string name, JsonNode c) => new(name, new[] { "activityEngineGuid", "applicationId", "phaseCacheId", "phaseCacheName" }.SelectMany(f => Xml(f, c[f])));

    static XElement ClaimSummary(JsonNode c) => new("claimsList",
        new[] { "activityEngineGuid", "applicationId", "creationTime", "currentUserID" }.SelectMany(f => Xml(f, c[f])),
        new XElement("attachmentsCount", List(c, "attachments").Count),
        new XElement("gdprClaimDeleted", ((bool?)c["gdprClaimDeleted"] ?? false) ? 1 : 0),
        new XElement("lockStatus", c["lockedBy"] == null ? 0 : 1), Xml("lockUserId", c["lockedBy"]),
        new[] { "phaseCacheId", "phaseCacheName" }.SelectMany(f => Xml(f, c[f])),
        new XElement("printableDocumentsCount", List(c, "printableDocuments").Count),
        new[] { "versionMajor", "versionMinor" }.SelectMany(f => Xml(f, c[f])));

    static XElement Attachment(string name, JsonNode d, string id) => new(name, Xml("applicationId", id),
        new[] { "dataAttachmentDesc", "dataAttachmentFileName", "dataAttachmentFileZip", "dataAttachmentGuid", "dataAttachmentTitle", "dataAttachmentDate", "dataAttachmentOwner" }
            .SelectMany(f => Xml(f, d[f])));

    public static void Map(WebApplication app, string dataDir)
    {
        var store = Held(dataDir);
        foreach (var (path, ns, type) in new[] { ("pip", "http://wstk.pip.crif.com/", "rta"), ("elpl", "http://wstk.elpl.crif.com/", "elpl") })
        {
            app.MapPost("/claimsportal/soap/" + path, async (HttpRequest request) =>
            {
                var op = (await XDocument.LoadAsync(request.Body, LoadOptions.None, default)).Root.Element(Soap + "Body").Elements().First();
                string name = op.Name.LocalName, wrapper = Wrapper.GetValueOrDefault(name, "claimInfoResponse");
                XElement Child(XElement e, string n) => e?.Elements().FirstOrDefault(c => c.Name.LocalName == n);
                string Arg(string n, XElement e = null) => Child(e ?? op, n)?.Value;
                XElement Ok(params object[] content) => Reply(wrapper, "Ok", null, content);
                XElement Error(string message) => Reply(wrapper, "Error", message);
                XElement reply;
                lock (store)
                {
                    var section = store[type] as JsonObject ?? new JsonObject();
                    var users = List(store, "soapUsers");
                    int seconds = (int?)store["tokenLifetimeSeconds"] ?? 3600;
                    string user = Tokens.Client(Service(false), Arg("accessToken"));
                    string id = Arg("applicationId") ?? Arg("applicationId", Child(op, "claimData") ?? Child(op, "attachment"));
                    JsonNode claim = id == null ? null : Find(section, id);
                    var login = users.FirstOrDefault(u => Same(u["userID"], Arg("userID")));
                    if (name == "getToken" || name == "refreshToken")
                    {
                        string asUser = Arg("userAsID") ?? Arg("userID");
                        bool ok = name == "getToken" ? login != null && (string)login["password"] == Arg("password") : Valid(Arg("refreshToken"), true);
                        reply = !ok ? Reply(wrapper, "Failure", name == "getToken" ? "login failed or expired credential" : "Bad Token")
                            : !users.Any(u => Same(u["userID"], asUser)) ? Error("unknown user " + asUser)
                            : Ok(new XElement("accessToken", Tokens.Issue(Service(false), asUser, seconds)), new XElement("refreshToken", Tokens.Issue(Service(true), asUser, seconds * 8)),
                                 new XElement("accessTokenExpiresIn", seconds), new XElement("refreshTokenExpiresIn", seconds * 8));
                    }
                    else if (name == "changePassword")
                    {
                        bool ok = login != null && (string)login["password"] == Arg("oldPassword");
                        if (ok) login["password"] = Arg("newPassword");
                        reply = ok ? Ok() : Reply(wrapper, "Failure", "login failed or expired credential");
                    }
                    else if (user == null) reply = Reply(wrapper, "Failure", "Bad Token");
                    else switch (name)
                    {
                        case "getSystemProcessVersion":
                            reply = Ok(Xml("systemProcessVersion", section["processVersion"]));
                            break;
                        case "getNotificationsList":
                        {
                            bool a2a = bool.TryParse(Arg("A2ANotification"), out bool b) && b;
                            reply = Ok(List(section, "notifications").Where(n => ((bool?)n["a2aNotification"] ?? false) == a2a).Select(n =>
                                new XElement("notificationsList", new[] { "applicationId", "notificationDateTime", "notificationGuid", "notificationMessage" }.SelectMany(f => Xml(f, n[f])))));
                            break;
                        }
                        case "removeNotification":
                        {
                            var n = List(section, "notifications").FirstOrDefault(x => Same(x["notificationGuid"], Arg("notificationGuid")));
                            reply = n != null && List(section, "notifications").Remove(n) ? Ok() : Error("no notification " + Arg("notificationGuid"));
                            break;
                        }
                        case "getHospitalsList":
                            reply = Ok(Xml("hospitalsList", new JsonArray(List(section, "hospitals").Where(h =>
                                ((string)h["name"]).Contains(Arg("hospitalName") ?? "", StringComparison.OrdinalIgnoreCase) &&
                                ((string)h["postCode"]).Contains(Arg("postCode") ?? "", StringComparison.OrdinalIgnoreCase)).Select(h => h.DeepClone()).ToArray())));
                            break;
                        case "getOrganisation":
                            reply = List(section, "organisations").FirstOrDefault(o => Same(o["organisationPath"], Arg("organisationPath"))) is JsonNode org
                                ? Ok(Xml("organisation", org)) : Error("no organisation " + Arg("organisationPath"));
                            break;
                        case "searchCompensatorsByInsurerIndex":
                            reply = Ok(List(section, "organisations").Where(o => ((string)o["organisationName"]).Contains(Arg("organisationName") ?? "", StringComparison.OrdinalIgnoreCase))
                                .Select(o => new XElement("insurerInfoList", new XElement("insurerName", o["organisationName"]), new XElement("rapidInsurerId", o["organisationId"]),
                                    new XElement("rapidInsurerName", o["organisationName"]), new XElement("rapidInsurerPath", o["organisationPath"]))));
                            break;
                        case "getMyUsersList":
                            reply = Ok(users.Select(u => new XElement("userInfosList", new XElement("userEnabled", "true"), new XElement("userId", u["userID"]),
                                Xml("userName", u["userName"]), Xml("userSurname", u["userSurname"]))));
                            break;
                        case "searchClaims":
                        {
                            string want = Arg("applicationId", Child(op, "searchClaimCriteria"));
                            reply = Ok(List(section, "claims").Where(c => string.IsNullOrEmpty(want) || Same(c["applicationId"], want)).Select(ClaimSummary));
                            break;
                        }
                        case "getClaimsList":
                            reply = Ok(List(section, "claims").Select(ClaimSummary));
                            break;
                        case "addClaim":
                        {
                            string xml = Arg("claimXML") ?? "";
                            reply = Parse(xml) is XElement sentClaim
                                ? Ok(ClaimInfo("claimInfo", Add(store, type, ClaimJson(sentClaim), user, "CNF.xml", System.Text.Encoding.UTF8.GetBytes(xml)))) : Error("claimXML is no XML document");
                            break;
                        }
                        case "getPrintableDocument":
                        case "getAttachment":
                        {
                            string list = name == "getAttachment" ? "attachments" : "printableDocuments", guid = Arg(name == "getAttachment" ? "attachmentGuid" : "printableDocumentId");
                            var owner = List(section, "claims").FirstOrDefault(c => List(c, list).Any(d => Same(d["dataAttachmentGuid"], guid)));
                            reply = owner == null ? Error("no document " + guid) : Ok(Attachment("attachment", Document(section, list, guid), (string)owner["applicationId"]));
                            break;
                        }
                        default:
                            if (!store["transitions"].AsObject().ContainsKey(name) && !Wrapper.ContainsKey(name)) return Fault("Client", "operation " + name + " is not served here");
                            if (claim == null) { reply = Error("no claim " + id); break; }
                            switch (name)
                            {
                                case "getClaimsStatus":
                                    reply = Ok(ClaimInfo("claimInfo", claim), new XElement("gdprClaimDeleted", ((bool?)claim["gdprClaimDeleted"] ?? false) ? 1 : 0));
                                    break;
                                case "getClaim":
                                    reply = Ok(new XElement("value", ClaimXml("data", claim["data"] ?? new JsonObject()).ToString(SaveOptions.DisableFormatting)));
                                    break;
                                case "lockClaim":
                                    reply = !Same(claim["activityEngineGuid"], Arg("activityEngineGuid", Child(op, "claimData"))) ? Error("activityEngineGuid is not the current one of claim " + id)
                                        : Lock(claim, user, true) is string holder ? Error("claim " + id + " is locked by " + holder) : Ok();
                                    break;
                                case "unlockClaim":
                                    reply = Lock(claim, user, false) is string other ? Error("claim " + id + " is locked by " + other) : Ok();
                                    break;
                                case "forceUnlockClaim":
                                    claim.AsObject().Remove("lockedBy");
                                    reply = Ok();
                                    break;
                                case "getPrintableDocumentsList":
                                case "getAttachmentsList":
                                    reply = Ok(List(claim, name == "getAttachmentsList" ? "attachments" : "printableDocuments").Select(d => Attachment("attachemntsList", d, id)));
                                    break;
                                case "addAttachment":
                                    reply = Ok(new XElement("value", Attach(claim, new JsonObject(Child(op, "attachment").Elements().Select(c =>
                                        KeyValuePair.Create(c.Name.LocalName, (JsonNode)c.Value))), user)));
                                    break;
                                default:
                                {
                                    // What the step carries besides the claim's keys: claim XML (as data under its root's name) or values.
                                    var sent = new JsonObject();
                                    foreach (var c in op.Elements().Where(c => c.Name.LocalName != "claimData" && c.Name.LocalName != "accessToken"))
                                        if (Parse(c.Value) is XElement x) sent[Camel(x.Name.LocalName)] = ClaimJson(x);
                                        else sent[c.Name.LocalName] = c.Value;
                                    reply = Step(store, type, claim, name, Arg("activityEngineGuid", Child(op, "claimData")), user, sent) is { } refused
                                        ? Error(refused.Message) : Ok(ClaimInfo("claimInfo", claim));
                                    break;
                                }
                            }
                            break;
                    }
                }
                var body = new XElement(XName.Get(name + "Response", ns), new XAttribute(XNamespace.Xmlns + "ns2", ns), reply);
                return Results.Text(new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body))).ToString(SaveOptions.DisableFormatting), "text/xml; charset=utf-8");
            });
        }
    }

    static bool Valid(string token, bool refresh) => Tokens.Client(Service(refresh), token) != null;

    static IResult Fault(string code, string message) =>
        Results.Text(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body",
            new XElement(Soap + "Fault", new XElement("faultcode", "soap:" + code), new XElement("faultstring", message)))).ToString(SaveOptions.DisableFormatting),
            "text/xml; charset=utf-8", statusCode: 500);
}

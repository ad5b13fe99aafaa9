// Stand-in for the Claims Portal A2A SOAP services (document/literal, bare), as called by cManagerCommon
// RapidClass through the PIPWSWebReference.PIPService and ELPLWSWebReference.ELPLService proxies
// (parameter rows 6 URL_A2A and URL_ELPL):
//   POST /claimsportal/soap/pip    namespace http://wstk.pip.crif.com/   (the "rta" claims held)
//   POST /claimsportal/soap/elpl   namespace http://wstk.elpl.crif.com/  (the "elpl" claims held)
// The operation is the body's element; its children are unqualified, as are those of the reply
// <ns:{operation}Response><{wrapper}><code>Ok|Error|Failure</code><message/>..</wrapper></..>:
//   getToken (userID, password, userAsID, clientID), refreshToken (refreshToken) -> tokenResponse
//     (accessToken, refreshToken, accessTokenExpiresIn, refreshTokenExpiresIn); wrong credentials give
//     Failure "login failed or expired credential".
//   With accessToken (an unknown or expired one gives Failure "Bad Token"):
//   getSystemProcessVersion -> claimInfoResponse/systemProcessVersion;  getNotificationsList (A2ANotification)
//   -> notificationsListResponse/notificationsList*;  removeNotification (notificationGuid) -> response;
//   getHospitalsList -> hospitalsListResponse/hospitalsList*;
//   getOrganisation (organisationPath) -> organisationResponse/organisation;  searchClaims (searchClaimCriteria:
//   applicationId, or blank for all) -> claimInfosListResponse/claimsList*;  forceUnlockClaim (applicationId) -> response.
// Held in claimsportal.json (shared with ClaimsPortalRest.cs): "soapUsers" [{userID, password}],
// "tokenLifetimeSeconds", and the per-type process version, hospitals, organisations, claims, notifications.
using System.Text.Json.Nodes;
using System.Xml.Linq;

namespace WebServicesStandIn;

static class ClaimsPortalSoap
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/";

    static string Service(bool refresh) => refresh ? "claimsPortalSoapRefresh" : "claimsPortalSoap";

    static string Issue(string user, int seconds, bool refresh) => Tokens.Issue(Service(refresh), user, seconds);

    static bool Valid(string token, bool refresh) => Tokens.Client(Service(refresh), token) != null;

    // A held JSON value as the proxy's element: objects give child elements, arrays repeat the element.
    static IEnumerable<XElement> Xml(string name, JsonNode node) => node switch
    {
        null => Enumerable.Empty<XElement>(),
        JsonArray a => a.SelectMany(i => Xml(name, i)),
        JsonObject o => new[] { new XElement(name, o.SelectMany(p => Xml(p.Key, p.Value))) },
        _ => new[] { new XElement(name, node.GetValueKind() == System.Text.Json.JsonValueKind.String ? (string)node : node.ToJsonString().ToLowerInvariant()) }
    };

    static XElement Reply(string wrapper, string code, string message, params object[] content) =>
        new XElement(wrapper, new XElement("code", code), message == null ? null : new XElement("message", message),
            code == "Ok" ? null : new XElement("trace", "stand-in: " + message), content);

    public static void Map(WebApplication app, string dataDir)
    {
        var store = ClaimsPortalStore.Held(dataDir);
        foreach (var (path, ns, type) in new[] { ("pip", "http://wstk.pip.crif.com/", "rta"), ("elpl", "http://wstk.elpl.crif.com/", "elpl") })
        {
            app.MapPost("/claimsportal/soap/" + path, async (HttpRequest request) =>
            {
                var op = (await XDocument.LoadAsync(request.Body, LoadOptions.None, default)).Root.Element(Soap + "Body").Elements().First();
                string Arg(XElement e, string name) => e?.Elements().FirstOrDefault(c => c.Name.LocalName == name)?.Value;
                XElement reply;
                lock (store)
                {
                    var section = store[type] as JsonObject ?? new JsonObject();
                    JsonArray List(string name) => section[name] as JsonArray ?? new JsonArray();
                    int seconds = (int?)store["tokenLifetimeSeconds"] ?? 3600;
                    string name = op.Name.LocalName;
                    if (name == "getToken" || name == "refreshToken")
                    {
                        bool ok = name == "getToken"
                            ? (store["soapUsers"] as JsonArray ?? new JsonArray()).Any(u => (string)u["userID"] == Arg(op, "userID") && (string)u["password"] == Arg(op, "password"))
                            : Valid(Arg(op, "refreshToken"), true);
                        string user = Arg(op, "userAsID") ?? Arg(op, "userID");
                        reply = ok ? Reply("tokenResponse", "Ok", null, new XElement("accessToken", Issue(user, seconds, false)), new XElement("refreshToken", Issue(user, seconds * 8, true)),
                                           new XElement("accessTokenExpiresIn", seconds), new XElement("refreshTokenExpiresIn", seconds * 8))
                                   : Reply("tokenResponse", "Failure", name == "getToken" ? "login failed or expired credential" : "Bad Token");
                    }
                    else if (!Valid(Arg(op, "accessToken"), false))
                        reply = Reply(name switch { "getSystemProcessVersion" => "claimInfoResponse", "searchClaims" => "claimInfosListResponse", "getNotificationsList" => "notificationsListResponse",
                                                    "getHospitalsList" => "hospitalsListResponse", "getOrganisation" => "organisationResponse", _ => "response" }, "Failure", "Bad Token");
                    else switch (name)
                    {
                        case "getSystemProcessVersion":
                            reply = Reply("claimInfoResponse", "Ok", null, Xml("systemProcessVersion", section["processVersion"]));
                            break;
                        case "getNotificationsList":
                        {
                            bool a2a = bool.TryParse(Arg(op, "A2ANotification"), out bool b) && b;
                            var list = List("notifications").Where(n => ((bool?)n["a2aNotification"] ?? false) == a2a).Select(n =>
                                new XElement("notificationsList", new[] { "applicationId", "notificationDateTime", "notificationGuid", "notificationMessage" }.SelectMany(f => Xml(f, n[f]))));
                            reply = Reply("notificationsListResponse", "Ok", null, list);
                            break;
                        }
                        case "removeNotification":
                        {
                            var n = List("notifications").FirstOrDefault(x => string.Equals((string)x["notificationGuid"], Arg(op, "notificationGuid"), StringComparison.OrdinalIgnoreCase));
                            if (n != null) List("notifications").Remove(n);
                            reply = n == null ? Reply("response", "Error", "no notification " + Arg(op, "notificationGuid")) : Reply("response", "Ok", null);
                            break;
                        }
                        case "getHospitalsList":
                            reply = Reply("hospitalsListResponse", "Ok", null, Xml("hospitalsList", List("hospitals")));
                            break;
                        case "getOrganisation":
                        {
                            string p = Arg(op, "organisationPath") ?? "";
                            var org = List("organisations").FirstOrDefault(o => (string)o["organisationPath"] == p);
                            reply = org == null ? Reply("organisationResponse", "Error", "no organisation " + p) : Reply("organisationResponse", "Ok", null, Xml("organisation", org));
                            break;
                        }
                        case "searchClaims":
                        {
                            string id = Arg(op.Elements().FirstOrDefault(e => e.Name.LocalName == "searchClaimCriteria"), "applicationId");
                            IEnumerable<JsonNode> claims = List("claims");
                            if (!string.IsNullOrEmpty(id)) claims = claims.Where(x => string.Equals((string)x["applicationId"], id, StringComparison.OrdinalIgnoreCase));
                            var list = claims.Select(x => new XElement("claimsList",
                                new[] { "activityEngineGuid", "applicationId", "creationTime", "phaseCacheId", "phaseCacheName", "versionMajor", "versionMinor" }.SelectMany(f => Xml(f, x[f])),
                                new XElement("attachmentsCount", (x["attachments"] as JsonArray)?.Count ?? 0),
                                new XElement("gdprClaimDeleted", ((bool?)x["gdprClaimDeleted"] ?? false) ? 1 : 0),
                                new XElement("printableDocumentsCount", (x["printableDocuments"] as JsonArray)?.Count ?? 0)));
                            reply = Reply("claimInfosListResponse", "Ok", null, list);
                            break;
                        }
                        case "forceUnlockClaim":
                            reply = List("claims").Any(x => (string)x["applicationId"] == Arg(op, "applicationId")) ? Reply("response", "Ok", null)
                                : Reply("response", "Error", "no claim " + Arg(op, "applicationId"));
                            break;
                        default:
                            return Fault("Client", "operation " + name + " is not served here");
                    }
                }
                var body = new XElement(XName.Get(op.Name.LocalName + "Response", ns), new XAttribute(XNamespace.Xmlns + "ns2", ns), reply);
                return Results.Text(new XDocument(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body))).ToString(SaveOptions.DisableFormatting), "text/xml; charset=utf-8");
            });
        }
    }

    static IResult Fault(string code, string message) =>
        Results.Text(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body",
            new XElement(Soap + "Fault", new XElement("faultcode", "soap:" + code), new XElement("faultstring", message)))).ToString(SaveOptions.DisableFormatting),
            "text/xml; charset=utf-8", statusCode: 500);
}

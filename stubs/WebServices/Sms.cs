// Stand-in for the SMS providers that NorteVo.SMSUtils sends through:
//   POST /clockwork/xml/send     Clockwork, as stubs/Clockwork posts it (appSettings ClockworkBaseURL = /clockwork):
//                                <Message><Key/><SMS><To/><From/><Content/></SMS>..</Message>
//                                -> <Message_Resp><SMS_Resp><To/><MessageID/> or <ErrNo/><ErrDesc/></SMS_Resp>..</Message_Resp>
//   POST /clockwork/xml/balance  <Balance><Key/></Balance> -> <Balance_Resp><Balance/> or <ErrNo/><ErrDesc/></Balance_Resp>
//   POST /dynmark/messaging      DynMark messaging SOAP service (MessagingServicesURL; document/literal, wrapped,
//                                namespace http://tempuri.org/): SendMessage (userName, password, from, message, to)
//                                -> SendMessageResult, the message ID; GetAvailableCredits (userName, password)
//                                -> GetAvailableCreditsResult. Faults (HTTP 500): "Unable to logon with credentials",
//                                "ApiArgumentException", "UserCreditsInsufficientException".
//   POST /comapi/apispaces/{apiSpace}/messages  Comapi "One" API (ComapiBaseURL = /comapi/apispaces/), bearer token
//                                of the API space, {to:{phoneNumber}, body, channelOptions:{sms:{from}}} -> 201 {messageId}
//   GET  /thesmsworks/v1/credits/balance  theSMSWorks (the base URL the caller passes: /thesmsworks/v1), the account's
//                                token as the whole Authorization header -> {credits}
//   POST /thesmsworks/v1/message/send     {destination, sender, content} -> 201 {messageid, status, credits}
// Wrong credentials are refused: Clockwork ErrNo 2, the SOAP fault, 401. Accounts are held in sms.json beside the data
// file, per provider: accounts [{key | userName, password | apiSpace, token | token; balance}] and pricePerPart (none:
// no balance kept). A message costs pricePerPart for each 160 characters; one the balance can't pay is refused.
// Sent messages are kept in memory.
using System.Collections.Concurrent;
using System.Globalization;
using System.Text.Json.Nodes;
using System.Xml.Linq;

namespace WebServicesStandIn;

static class Sms
{
    static readonly XNamespace Soap = "http://schemas.xmlsoap.org/soap/envelope/", Tempuri = "http://tempuri.org/";
    static readonly ConcurrentQueue<(string Provider, string ID, string To, string From, string Text)> sent = new();
    static int lastID;
    static JsonObject held;

    static JsonObject Account(string provider, Func<JsonNode, bool> match) =>
        (held[provider]?["accounts"] as JsonArray ?? new JsonArray()).FirstOrDefault(a => a != null && match(a)) as JsonObject;

    static decimal Balance(JsonObject account) => (decimal?)account["balance"] ?? 0;

    /// <summary>Charges the message to the account and keeps it; its ID, or null when the balance can't pay for it.</summary>
    static string Send(string provider, JsonObject account, string to, string from, string text)
    {
        var price = (decimal?)held[provider]["pricePerPart"];
        if (price != null)
            lock (held)
            {
                decimal cost = price.Value * Math.Max(1, (text.Length + 159) / 160);
                if (Balance(account) < cost) return null;
                account["balance"] = Balance(account) - cost;
            }
        string id = Interlocked.Increment(ref lastID).ToString(CultureInfo.InvariantCulture);
        sent.Enqueue((provider, id, to, from, text));
        return id;
    }

    static IResult Xml(XElement e, int status = 200) => Results.Text(e.ToString(SaveOptions.DisableFormatting), "text/xml; charset=utf-8", statusCode: status);

    static IResult Envelope(XElement body, int status = 200) =>
        Xml(new XElement(Soap + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", Soap), new XElement(Soap + "Body", body)), status);

    static IResult SoapResult(string op, object result) => Envelope(new XElement(Tempuri + (op + "Response"), new XElement(Tempuri + (op + "Result"), result)));

    static IResult SoapFault(string message) =>
        Envelope(new XElement(Soap + "Fault", new XElement("faultcode", "soap:Server"), new XElement("faultstring", message)), 500);

    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "sms.json");
        held = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();

        app.MapPost("/clockwork/xml/{call}", async (string call, HttpRequest request) =>
        {
            var root = (await XDocument.LoadAsync(request.Body, LoadOptions.None, default)).Root;
            var account = Account("clockwork", a => (string)a["key"] == (string)root.Element("Key"));
            object[] Err(int no, string desc) => new object[] { new XElement("ErrNo", no), new XElement("ErrDesc", desc) };
            if (call == "balance")
                return Xml(new XElement("Balance_Resp", account == null ? Err(2, "Authentication failed: invalid API key")
                    : new object[] { new XElement("Balance", Balance(account).ToString("0.00", CultureInfo.InvariantCulture)) }));
            if (call != "send") return Results.NotFound();
            return Xml(new XElement("Message_Resp", root.Elements("SMS").Select(sms =>
            {
                string to = (string)sms.Element("To"), text = (string)sms.Element("Content");
                return new XElement("SMS_Resp", new XElement("To", to),
                    account == null ? Err(2, "Authentication failed: invalid API key")
                    : string.IsNullOrWhiteSpace(to) || !to.All(char.IsDigit) ? Err(10, "Invalid 'To' parameter")
                    : string.IsNullOrEmpty(text) ? Err(11, "Missing message content")
                    : Send("clockwork", account, to, (string)sms.Element("From"), text) is string id ? new XElement("MessageID", id)
                    : Err(25, "Insufficient credit"));
            })));
        });

        app.MapPost("/dynmark/messaging", async (HttpRequest request) =>
        {
            var op = (await XDocument.LoadAsync(request.Body, LoadOptions.None, default)).Root.Element(Soap + "Body")?.Elements().FirstOrDefault();
            string Arg(string name) => op?.Elements().FirstOrDefault(e => e.Name.LocalName == name)?.Value;
            var account = Account("dynmark", a => (string)a["userName"] == Arg("userName") && (string)a["password"] == Arg("password"));
            string name = op?.Name.LocalName;
            if (name != "SendMessage" && name != "GetAvailableCredits") return SoapFault("Server did not recognize the operation " + name);
            if (account == null) return SoapFault("Unable to logon with credentials given for user " + Arg("userName"));
            if (name == "GetAvailableCredits") return SoapResult(name, (int)Balance(account));
            if (string.IsNullOrWhiteSpace(Arg("to")) || string.IsNullOrEmpty(Arg("message"))) return SoapFault("ApiArgumentException: to and message are required");
            return Send("dynmark", account, Arg("to"), Arg("from"), Arg("message")) is string id ? SoapResult(name, id)
                : SoapFault("UserCreditsInsufficientException: " + Balance(account) + " credits left");
        });

        app.MapPost("/comapi/apispaces/{apiSpace}/messages", (string apiSpace, HttpRequest request, JsonObject body) =>
        {
            var account = Account("comapi", a => (string)a["apiSpace"] == apiSpace && "Bearer " + (string)a["token"] == request.Headers.Authorization);
            if (account == null) return Results.Json(new { code = "Unauthorized", message = "unknown API space or token" }, statusCode: 401);
            string to = (string)body?["to"]?["phoneNumber"], text = (string)body?["body"];
            if (string.IsNullOrWhiteSpace(to) || string.IsNullOrEmpty(text)) return Results.Json(new { code = "ValidationError", message = "to.phoneNumber and body are required" }, statusCode: 400);
            return Results.Json(new { messageId = Send("comapi", account, to, (string)body["channelOptions"]?["sms"]?["from"], text) }, statusCode: 201);
        });

        JsonObject Works(HttpRequest r) => Account("thesmsworks", a => (string)a["token"] == r.Headers.Authorization);
        IResult Unauthorised() => Results.Json(new { message = "Unauthorized" }, statusCode: 401);
        app.MapGet("/thesmsworks/v1/credits/balance", (HttpRequest request) => Works(request) is JsonObject a ? Results.Json(new { credits = Balance(a) }) : Unauthorised());
        app.MapPost("/thesmsworks/v1/message/send", (HttpRequest request, JsonObject body) =>
        {
            if (Works(request) is not JsonObject account) return Unauthorised();
            string to = (string)body?["destination"], text = (string)body?["content"];
            if (string.IsNullOrWhiteSpace(to) || string.IsNullOrEmpty(text)) return Results.Json(new { message = "destination and content are required" }, statusCode: 400);
            return Send("thesmsworks", account, to, (string)body["sender"], text) is string id
                ? Results.Json(new { messageid = id, status = "SENT", credits = Balance(account) }, statusCode: 201)
                : Results.Json(new { message = "Insufficient credits" }, statusCode: 402);
        });
    }
}

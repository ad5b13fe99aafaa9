// Stand-in for Xero: the identity token endpoint and the accounting API, as called by the Xero SDK
// stand-in (stubs/Xero.NetStandard.OAuth2; appSettings XeroIdentityURL and XeroApiBaseURL) for
// SOLMELIN.Xero.XeroAPI and the batch's Xero job:
//   POST /xero/identity/connect/token   Basic client_id:client_secret, form grant_type=client_credentials
//                                       [&scope=..] -> {"access_token","expires_in"}
//   GET  /xero/api.xro/2.0/{Invoices|Payments|BatchPayments|BankTransactions}[/{id}]
//        Bearer token from above (else 401), If-Modified-Since (records with UpdatedDateUTC after it) and
//        where (XeroWhere.cs). As Xero does, a list leaves out the line items of invoices and bank
//        transactions; a record read by its ID has them. More than callsPerMinute calls a minute on one
//        token give 429 with Retry-After.
// Held in data.json "xero": clients [{client_id, client_secret}], tokenLifetimeSeconds, callsPerMinute,
// and one array per collection in Xero's JSON (PascalCase) form.
using System.Collections.Concurrent;
using System.Text;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Xero
{
    static readonly string[] Collections = { "Invoices", "Payments", "BatchPayments", "BankTransactions" };
    static readonly string[] WithLines = { "Invoices", "BankTransactions" };
    static readonly ConcurrentDictionary<string, Queue<DateTime>> calls = new();

    static string IdField(string collection) => collection.Substring(0, collection.Length - 1) + "ID";

    static IResult Problem(int status, string title, string detail) =>
        Results.Json(new { Type = (string)null, Title = title, Status = status, Detail = detail }, new System.Text.Json.JsonSerializerOptions(), statusCode: status);

    public static void Map(WebApplication app, JsonObject store)
    {
        var xero = (store["xero"] ??= new JsonObject()).AsObject();
        foreach (string c in Collections) xero[c] ??= new JsonArray();

        app.MapPost("/xero/identity/connect/token", (HttpRequest request) =>
        {
            // Basic client_id:client_secret
            string[] pair = Encoding.UTF8.GetString(Convert.FromBase64String(request.Headers.Authorization.ToString().Substring(6).Trim())).Split(':', 2);
            if (Tokens.FindClient(xero, pair[0], pair.ElementAtOrDefault(1)) == null) return Tokens.OAuthError(400, "invalid_client", "unknown client or wrong secret");
            int seconds = (int?)xero["tokenLifetimeSeconds"] ?? 1800;
            return Results.Json(new { access_token = Tokens.Issue("xero", pair[0], seconds), expires_in = seconds });
        });

        app.MapGet("/xero/api.xro/2.0/{collection}/{id?}", (HttpRequest request, string collection, string id) =>
        {
            if (Refuse(request, xero) is IResult refused) return refused;
            string name = Collections.FirstOrDefault(c => c.Equals(collection, StringComparison.OrdinalIgnoreCase));
            if (name == null) return Problem(404, "Not Found", "The resource you're looking for cannot be found");
            lock (xero)
            {
                var all = xero[name].AsArray();
                if (id != null)
                {
                    var one = Find(xero, name, id);
                    return one == null ? Problem(404, "Not Found", "The resource you're looking for cannot be found")
                                       : Reply(name, new[] { Expand(xero, name, one, true) });
                }

                IEnumerable<JsonNode> items = all;
                var since = request.GetTypedHeaders().IfModifiedSince;
                if (since.HasValue) items = items.Where(r => XeroWhere.Date(r["UpdatedDateUTC"]) is DateTime u && u > since.Value.UtcDateTime);
                items = items.Select(r => Expand(xero, name, r, false)).ToList();
                if (!string.IsNullOrEmpty(request.Query["where"]))
                {
                    Func<JsonNode, bool> where;
                    try { where = XeroWhere.Parse(request.Query["where"]); }
                    catch (FormatException ex) { return Problem(400, "Validation Exception", ex.Message); }
                    items = items.Where(where);
                }
                return Reply(name, items);
            }
        });
    }

    /// <summary>401 for a missing, unknown or expired token, 429 over the minute's limit.</summary>
    static IResult Refuse(HttpRequest request, JsonObject xero)
    {
        if (Tokens.Check("xero", request) == null) return Problem(401, "Unauthorized", "AuthenticationUnsuccessful");
        var window = calls.GetOrAdd(request.Headers.Authorization.ToString(), _ => new Queue<DateTime>());
        lock (window)
        {
            var now = DateTime.UtcNow;
            while (window.Count > 0 && window.Peek() <= now.AddMinutes(-1)) window.Dequeue();
            if (window.Count >= ((int?)xero["callsPerMinute"] ?? 60))
            {
                int wait = (int)Math.Ceiling((window.Peek().AddMinutes(1) - now).TotalSeconds);
                request.HttpContext.Response.Headers["Retry-After"] = wait.ToString();
                request.HttpContext.Response.Headers["X-Rate-Limit-Problem"] = "minute";
                return Problem(429, "Too Many Requests", "Rate limit exceeded");
            }
            window.Enqueue(now);
        }
        return null;
    }

    static IResult Reply(string name, IEnumerable<JsonNode> items) =>
        Results.Text(new JsonObject
        {
            ["Id"] = Guid.NewGuid().ToString(),
            ["Status"] = "OK",
            ["ProviderName"] = "cManager Xero stand-in",
            ["DateTimeUTC"] = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.fffffff"),
            [name] = new JsonArray(items.Select(i => i.DeepClone()).ToArray())
        }.ToJsonString(), "application/json; charset=utf-8");

    /// <summary>
    /// A copy of a held record as the API shows it: a payment's invoice and a batch payment's payments
    /// filled in from their own collections; line items only when asked for.
    /// </summary>
    static JsonNode Expand(JsonObject xero, string name, JsonNode record, bool withLines)
    {
        var copy = record.DeepClone().AsObject();
        if (!withLines && WithLines.Contains(name)) copy.Remove("LineItems");
        if (name == "Payments" && Find(xero, "Invoices", (string)copy["Invoice"]?["InvoiceID"]) is JsonObject inv)
        {
            var summary = inv.DeepClone().AsObject();
            summary.Remove("LineItems");
            copy["Invoice"] = summary;
        }
        if (name == "BatchPayments" && copy["Payments"] is JsonArray payments)
            copy["Payments"] = new JsonArray(payments.Select(p =>
                Find(xero, "Payments", (string)p?["PaymentID"]) is JsonObject held ? Expand(xero, "Payments", held, false) : p?.DeepClone()).ToArray());
        return copy;
    }

    static JsonObject Find(JsonObject xero, string name, string id) =>
        id == null ? null : xero[name].AsArray().FirstOrDefault(r => string.Equals((string)r[IdField(name)], id, StringComparison.OrdinalIgnoreCase)) as JsonObject;
}

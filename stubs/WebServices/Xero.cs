// Stand-in for Xero: the identity token endpoint and the accounting API, as called by the Xero SDK
// stand-in (stubs/Xero.NetStandard.OAuth2; appSettings XeroIdentityURL and XeroApiBaseURL):
//   POST /xero/identity/connect/token   Basic client_id:client_secret, form grant_type=client_credentials
//                                       [&scope=..] -> {"access_token","expires_in","token_type","scope"}
//   GET  /xero/api.xro/2.0/{Invoices|Payments|BatchPayments|BankTransactions|CreditNotes}[/{id}]
//        Bearer token from above (else 401), xero-tenant-id (if sent it must be the held tenant, else 403),
//        If-Modified-Since (records with UpdatedDateUTC after it), where, order, Statuses, summaryOnly, page
//        (100 a page). As Xero does, a list without page leaves out the line items of invoices, credit notes
//        and bank transactions; a record read by its ID has them. More than callsPerMinute calls a minute on
//        one token give 429 with Retry-After.
//   POST/PUT /xero/api.xro/2.0/{collection}   {"Invoices":[..]} etc.: adds (new ID) or updates the records;
//        invoice totals come from the lines when not given, and a new payment is applied to its invoice.
// Held in data.json "xero": tenantId, clients [{client_id, client_secret, scopes}], tokenLifetimeSeconds,
// callsPerMinute, and one array per collection in Xero's JSON (PascalCase) form.
using System.Collections.Concurrent;
using System.Globalization;
using System.Text;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Xero
{
    static readonly string[] Collections = { "Invoices", "Payments", "BatchPayments", "BankTransactions", "CreditNotes" };
    static readonly string[] WithLines = { "Invoices", "CreditNotes", "BankTransactions" };
    static readonly ConcurrentDictionary<string, Queue<DateTime>> calls = new();

    static string IdField(string collection) => collection.Substring(0, collection.Length - 1) + "ID";

    static IResult Problem(int status, string title, string detail) =>
        Results.Json(new { Type = (string)null, Title = title, Status = status, Detail = detail }, new System.Text.Json.JsonSerializerOptions(), statusCode: status);

    public static void Map(WebApplication app, JsonObject store)
    {
        var xero = (store["xero"] ??= new JsonObject()).AsObject();
        foreach (string c in Collections) xero[c] ??= new JsonArray();

        app.MapPost("/xero/identity/connect/token", async (HttpRequest request) =>
        {
            var form = request.HasFormContentType ? await request.ReadFormAsync() : null;
            string id = form?["client_id"], secret = form?["client_secret"];
            string auth = request.Headers.Authorization;
            if (auth != null && auth.StartsWith("Basic ", StringComparison.OrdinalIgnoreCase))
            {
                string pair = Encoding.UTF8.GetString(Convert.FromBase64String(auth.Substring(6).Trim()));
                int colon = pair.IndexOf(':');
                if (colon >= 0) { id = pair.Substring(0, colon); secret = pair.Substring(colon + 1); }
            }
            if ((string)form?["grant_type"] != "client_credentials")
                return Tokens.OAuthError(400, "unsupported_grant_type", "only client_credentials is supported");
            var client = Tokens.FindClient(xero, id, secret);
            if (client == null) return Tokens.OAuthError(400, "invalid_client", "unknown client or wrong secret");
            string scope = form["scope"];
            if (Tokens.ScopeError(client, scope) is string err) return Tokens.OAuthError(400, err, "scope not granted to this client");
            int seconds = (int?)xero["tokenLifetimeSeconds"] ?? 1800;
            return Results.Json(new { access_token = Tokens.Issue("xero", id, seconds), expires_in = seconds, token_type = "Bearer", scope = scope ?? "" });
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
                    var one = all.FirstOrDefault(r => string.Equals((string)r[IdField(name)], id, StringComparison.OrdinalIgnoreCase));
                    return one == null ? Problem(404, "Not Found", "The resource you're looking for cannot be found")
                                       : Reply(name, new[] { Expand(xero, name, one, true) });
                }

                IEnumerable<JsonNode> items = all;
                var since = request.GetTypedHeaders().IfModifiedSince;
                if (since.HasValue) items = items.Where(r => XeroWhere.Date(r["UpdatedDateUTC"]) is DateTime u && u > since.Value.UtcDateTime);
                string page = request.Query["page"], statuses = request.Query["Statuses"];
                bool summary = string.Equals(request.Query["summaryOnly"], "true", StringComparison.OrdinalIgnoreCase);
                bool lines = page != null && !summary;
                items = items.Select(r => Expand(xero, name, r, lines)).ToList();
                if (!string.IsNullOrEmpty(statuses))
                {
                    var wanted = statuses.Split(',', StringSplitOptions.TrimEntries);
                    items = items.Where(r => wanted.Contains((string)r["Status"], StringComparer.OrdinalIgnoreCase));
                }
                if (!string.IsNullOrEmpty(request.Query["where"]))
                {
                    Func<JsonNode, bool> where;
                    try { where = XeroWhere.Parse(request.Query["where"]); }
                    catch (FormatException ex) { return Problem(400, "Validation Exception", ex.Message); }
                    items = items.Where(where);
                }
                items = XeroWhere.Order(items, string.IsNullOrEmpty(request.Query["order"]) ? "UpdatedDateUTC" : (string)request.Query["order"]);
                if (page != null && int.TryParse(page, out int n) && n > 0) items = items.Skip((n - 1) * 100).Take(100);
                return Reply(name, items);
            }
        });

        foreach (string verb in new[] { "POST", "PUT" })
        {
            app.MapMethods("/xero/api.xro/2.0/{collection}", new[] { verb }, async (HttpRequest request, string collection) =>
            {
                if (Refuse(request, xero) is IResult refused) return refused;
                string name = Collections.FirstOrDefault(c => c.Equals(collection, StringComparison.OrdinalIgnoreCase));
                if (name == null) return Problem(404, "Not Found", "The resource you're looking for cannot be found");
                JsonNode body;
                try { body = await JsonNode.ParseAsync(request.Body); }
                catch (System.Text.Json.JsonException ex) { return Problem(400, "Validation Exception", ex.Message); }
                var records = body is JsonObject o && o[name] is JsonArray a ? a : body is JsonArray arr ? arr : new JsonArray(body?.DeepClone());
                var saved = new List<JsonNode>();
                lock (xero)
                {
                    foreach (var record in records.Where(r => r is JsonObject).Select(r => r.DeepClone().AsObject()))
                        saved.Add(Expand(xero, name, Save(xero, name, record), true));
                }
                return Reply(name, saved);
            });
        }
    }

    /// <summary>401 for a missing, unknown or expired token, 403 for another tenant, 429 over the minute's limit.</summary>
    static IResult Refuse(HttpRequest request, JsonObject xero)
    {
        if (Tokens.Check("xero", request) == null) return Problem(401, "Unauthorized", "AuthenticationUnsuccessful");
        string tenant = request.Headers["xero-tenant-id"];
        if (!string.IsNullOrEmpty(tenant) && !string.Equals(tenant, (string)xero["tenantId"], StringComparison.OrdinalIgnoreCase))
            return Problem(403, "Forbidden", "AuthorizationUnsuccessful");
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

    /// <summary>Adds or updates one record (new ID when it has none) and returns the held record.</summary>
    static JsonObject Save(JsonObject xero, string name, JsonObject record)
    {
        string idField = IdField(name);
        string id = (string)record[idField] ?? Guid.NewGuid().ToString();
        var held = Find(xero, name, id);
        bool isNew = held == null;
        if (isNew) { held = new JsonObject { [idField] = id }; xero[name].AsArray().Add(held); }
        foreach (var kv in record.ToList()) { record.Remove(kv.Key); held[kv.Key] = kv.Value; }
        held[idField] = id;
        string now = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ss.fffZ");
        held["UpdatedDateUTC"] = now;

        if (held["LineItems"] is JsonArray lines)
            foreach (var line in lines.OfType<JsonObject>()) line["LineItemID"] ??= Guid.NewGuid().ToString();
        if (name == "Invoices" || name == "CreditNotes")
        {
            if (held["Total"] == null && held["LineItems"] is JsonArray items)
            {
                decimal sub = items.Sum(l => (decimal?)l["LineAmount"] ?? 0m), tax = items.Sum(l => (decimal?)l["TaxAmount"] ?? 0m);
                held["SubTotal"] = sub; held["TotalTax"] = tax; held["Total"] = sub + tax;
            }
            held["AmountPaid"] ??= 0m;
            held["AmountDue"] = ((decimal?)held["Total"] ?? 0m) - (decimal)held["AmountPaid"];
            held["Status"] ??= "AUTHORISED";
        }
        if (name == "Payments" && isNew)
        {
            held["Status"] ??= "AUTHORISED";
            held["IsReconciled"] ??= false;
            held["Date"] ??= DateTime.UtcNow.Date.ToString("yyyy-MM-ddT00:00:00");
            if (Find(xero, "Invoices", (string)held["Invoice"]?["InvoiceID"]) is JsonObject inv)
            {
                decimal paid = ((decimal?)inv["AmountPaid"] ?? 0m) + ((decimal?)held["Amount"] ?? 0m);
                decimal due = ((decimal?)inv["Total"] ?? 0m) - paid;
                inv["AmountPaid"] = paid;
                inv["AmountDue"] = due;
                if (due <= 0) { inv["Status"] = "PAID"; inv["FullyPaidOnDate"] = (string)held["Date"]; }
                inv["UpdatedDateUTC"] = now;
            }
        }
        if (name == "BankTransactions") { held["Status"] ??= "AUTHORISED"; held["IsReconciled"] ??= false; }
        return held;
    }
}

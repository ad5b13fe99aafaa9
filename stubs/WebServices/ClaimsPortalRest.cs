// Stand-in for the Claims Portal REST API, as called by SOLMELIN.ClaimsPortal.API (Claims, Notifications,
// Organisation, Processes, Documents) through SOLMELIN.baseAPI.baseApiCaller: base URL = parameter row 6 URL,
// bearer token from /claimsportal/oauth/token (Tokens.cs; anything else gives 401).
// {t} is rta or elpl, {v} one of the held apiVersions of that type (else 404).
//   GET    /api/{t}-static/v{v}/processes/system-process-version  -> {processName, versionMajor, versionMinor}
//   GET    /api/{t}-static/v{v}/hospital/list                      -> {hospitalsList:[{name, addressLine1..4, postCode}]}
//   GET    /api/{t}-static/v{v}/organisation/{path}                -> organisation by organisationPath
//   GET    /api/{t}-static/v{v}/claims/notifications?A2Anotification=True|False  -> {notificationsList:[..]}
//   DELETE /api/{t}-static/v{v}/claims/{id}/notifications/{guid}   removes the claim's notification
//   POST   /api/{t}-static/v{v}/claims/search   searchClaimRequest (applicationId, or none for all) -> {claimsList:[claim]}
//   GET    /api/{t}-static/v{v}/claims/{id}     -> {data: claim data as held}
//   POST   /api/{t}-static/v{v}/claims/{id}/claim-status  -> {applicationId, activityEngineGuid, phaseCacheId, phaseCacheName}
//   POST   /api/{t}-static/v{v}/claims/{id}/force-unlock-claim
//   GET    /api/{t}-static/v{v}/claims/{id}/printable-documents | /claims/{id}/attachments/  document lists
//   POST   /api/{t}-static/v{v}/claims/printable-documents/{guid};  GET .../claims/attachments/{guid}  one document
//   POST   /api/{t}-cr/v{v}/claims/{id}/{action}  {activityEngineGuid}: an action held in "transitions" moves the
//          claim to that phase with a new activityEngineGuid (a stale guid gives 409) -> successfullResponse
// Errors come as {"error":[{code, type, severity, message}]}. Held in claimsportal.json (beside data.json): per type
// "apiVersions", "processVersion", "hospitals", "organisations", "claims" (summary fields,
// "data", "printableDocuments", "attachments"), "notifications" ({.., a2aNotification}); and "transitions"
// {action: {phaseCacheId, phaseCacheName}}. Changes are kept in memory only.
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class ClaimsPortalRest
{
    static IResult Error(int status, string code, string message) =>
        Results.Json(new { error = new[] { new { code, type = "BUSINESS", severity = "ERROR", message } } }, statusCode: status);

    static JsonObject Copy(JsonNode n, params string[] fields)
    {
        var o = new JsonObject();
        foreach (string f in fields) if (n[f] != null) o[f] = n[f].DeepClone();
        return o;
    }

    static bool Same(JsonNode n, string value) => string.Equals((string)n, value, StringComparison.OrdinalIgnoreCase);

    static JsonObject held;

    /// <summary>The held portal (claimsportal.json in dataDir), shared with the SOAP services; lock it to use it.</summary>
    public static JsonObject Store(string dataDir)
    {
        string dataFile = Path.Combine(dataDir, "claimsportal.json");
        return held ??= File.Exists(dataFile) ? JsonNode.Parse(File.ReadAllText(dataFile)).AsObject() : new JsonObject();
    }

    public static void Map(WebApplication app, string dataDir)
    {
        var store = Store(dataDir);

        JsonObject Section(string type) => store[type] as JsonObject;
        JsonArray List(JsonObject section, string name) => (section[name] ??= new JsonArray()).AsArray();
        JsonNode FindClaim(JsonObject section, string id) => List(section, "claims").FirstOrDefault(c => Same(c["applicationId"], id));

        // Every call: a valid Claims Portal token, a held type and version.
        IResult Refuse(HttpContext ctx)
        {
            if (Tokens.Check("claimsPortal", ctx.Request) == null) return Error(401, "UNAUTHORIZED", "missing, unknown or expired bearer token");
            var section = Section((string)ctx.Request.RouteValues["t"]);
            if (section == null || !List(section, "apiVersions").Any(v => Same(v, (string)ctx.Request.RouteValues["v"])))
                return Error(404, "NOT_FOUND", "no such API type or version");
            return null;
        }

        var s = app.MapGroup("/api/{t}-static/v{v}").AddEndpointFilter(async (ctx, next) => Refuse(ctx.HttpContext) ?? await next(ctx));
        var cr = app.MapGroup("/api/{t}-cr/v{v}").AddEndpointFilter(async (ctx, next) => Refuse(ctx.HttpContext) ?? await next(ctx));

        s.MapGet("/processes/system-process-version", (string t) => Results.Json(Section(t)["processVersion"]));

        s.MapGet("/hospital/list", (string t) => { lock (store) return Results.Json(new JsonObject { ["hospitalsList"] = List(Section(t), "hospitals").DeepClone() }); });

        s.MapGet("/organisation/{**path}", (string t, string path) =>
        {
            lock (store)
            {
                var org = List(Section(t), "organisations").FirstOrDefault(o => Same(o["organisationPath"], "/" + path));
                return org == null ? Error(404, "ORGANISATION_NOT_FOUND", "no organisation /" + path) : Results.Json(org);
            }
        });

        s.MapGet("/claims/notifications", (string t, string A2Anotification) =>
        {
            bool a2a = bool.TryParse(A2Anotification, out bool b) && b;
            lock (store)
            {
                var list = new JsonArray();
                foreach (var n in List(Section(t), "notifications").Where(n => ((bool?)n["a2aNotification"] ?? false) == a2a))
                    list.Add(Copy(n, "applicationId", "notificationGuid", "notificationDateTime", "notificationMessage"));
                return Results.Json(new JsonObject { ["notificationsList"] = list });
            }
        });

        s.MapDelete("/claims/{id}/notifications/{guid}", (string t, string id, string guid) =>
        {
            lock (store)
            {
                var list = List(Section(t), "notifications");
                var n = list.FirstOrDefault(x => Same(x["applicationId"], id) && Same(x["notificationGuid"], guid));
                if (n == null) return Error(404, "NOTIFICATION_NOT_FOUND", "no notification " + guid + " for claim " + id);
                list.Remove(n);
                return Results.Ok();
            }
        });

        s.MapPost("/claims/search", (string t, JsonObject request) =>
        {
            IEnumerable<JsonNode> claims;
            lock (store) claims = List(Section(t), "claims").Select(c => c.DeepClone()).ToList();
            if (request?["applicationId"] is JsonNode want) claims = claims.Where(c => Same(c["applicationId"], (string)want));
            var list = new JsonArray();
            foreach (var c in claims)
            {
                var item = Copy(c, "applicationId", "activityEngineGuid", "phaseCacheId", "phaseCacheName", "versionMajor", "versionMinor", "creationTime", "gdprClaimDeleted");
                item["attachmentsCount"] = (c["attachments"] as JsonArray)?.Count ?? 0;
                item["printableDocumentsCount"] = (c["printableDocuments"] as JsonArray)?.Count ?? 0;
                list.Add(item);
            }
            return Results.Json(new JsonObject { ["claimsList"] = list });
        });

        s.MapGet("/claims/{id}", (string t, string id) =>
        {
            lock (store)
            {
                var c = FindClaim(Section(t), id);
                return c == null ? Error(404, "CLAIM_NOT_FOUND", "no claim " + id) : Results.Json(new JsonObject { ["data"] = (c["data"] ?? new JsonObject()).DeepClone() });
            }
        });

        s.MapPost("/claims/{id}/{action}", (string t, string id, string action) =>
        {
            lock (store)
            {
                var c = FindClaim(Section(t), id);
                if (c == null) return Error(404, "CLAIM_NOT_FOUND", "no claim " + id);
                return action switch
                {
                    "claim-status" => Results.Json(Copy(c, "applicationId", "activityEngineGuid", "phaseCacheId", "phaseCacheName")),
                    "force-unlock-claim" => Results.Ok(),
                    _ => Error(404, "NOT_FOUND", "no operation " + action)
                };
            }
        });

        // Documents: lists per claim, one document by its guid (any claim of the type).
        JsonNode FindDocument(string t, string list, string guid) =>
            List(Section(t), "claims").SelectMany(c => (c[list] as JsonArray) ?? new JsonArray()).FirstOrDefault(d => Same(d["dataAttachmentGuid"], guid));
        foreach (var (list, path) in new[] { ("printableDocuments", "printable-documents"), ("attachments", "attachments") })
        {
            s.MapGet("/claims/{id}/" + path + "/", (string t, string id) =>
            {
                lock (store)
                {
                    var c = FindClaim(Section(t), id);
                    if (c == null) return Error(404, "CLAIM_NOT_FOUND", "no claim " + id);
                    var items = new JsonArray();
                    foreach (var d in (c[list] as JsonArray) ?? new JsonArray())
                        items.Add(Copy(d, "dataAttachmentGuid", "dataAttachmentTitle", "dataAttachmentDesc", "dataAttachmentFileName"));
                    return Results.Json(new JsonObject { [list == "attachments" ? "attachmentsList" : "printableDocumentsList"] = items });
                }
            });
        }
        s.MapPost("/claims/printable-documents/{guid}", (string t, string guid) =>
        {
            lock (store) return FindDocument(t, "printableDocuments", guid) is JsonNode d ? Results.Json(d) : Error(404, "DOCUMENT_NOT_FOUND", "no printable document " + guid);
        });
        s.MapGet("/claims/attachments/{guid}", (string t, string guid) =>
        {
            lock (store) return FindDocument(t, "attachments", guid) is JsonNode d ? Results.Json(d) : Error(404, "ATTACHMENT_NOT_FOUND", "no attachment " + guid);
        });

        cr.MapPost("/claims/{id}/{action}", (string t, string id, string action, JsonObject body) =>
        {
            lock (store)
            {
                var c = FindClaim(Section(t), id);
                if (c == null) return Error(404, "CLAIM_NOT_FOUND", "no claim " + id);
                if (store["transitions"]?[action] is not JsonObject next) return Error(400, "ACTION_NOT_ALLOWED", action + " is not allowed for claim " + id);
                if (!Same(body?["activityEngineGuid"], (string)c["activityEngineGuid"]))
                    return Error(409, "STALE_ACTIVITY", "activityEngineGuid is not the claim's current one");
                c["activityEngineGuid"] = Guid.NewGuid().ToString();
                c["phaseCacheId"] = next["phaseCacheId"]?.DeepClone();
                c["phaseCacheName"] = next["phaseCacheName"]?.DeepClone();
                return Results.Json(Copy(c, "applicationId", "activityEngineGuid", "phaseCacheId", "phaseCacheName"));
            }
        });
    }
}

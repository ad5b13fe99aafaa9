// Stand-in for the Claims Portal REST API, as called by SOLMELIN.ClaimsPortal.API (Claims, Notifications,
// Organisation, Processes, Documents) through SOLMELIN.baseAPI.baseApiCaller: base URL = parameter row 6 URL,
// bearer token from /claimsportal/oauth/token (Tokens.cs; anything else gives 401), the user in header loginAs.
// {t} is rta or elpl, {v} one of the held apiVersions of that type (else 404). The claims are those the A2A
// SOAP stand-in serves too (ClaimsPortalStore.cs, claimsportal.json).
//   GET    /api/{t}-static/v{v}/processes/system-process-version  -> {processName, versionMajor, versionMinor}
//   GET    /api/{t}-static/v{v}/hospital/list                      -> {hospitalsList:[{name, addressLine1..4, postCode}]}
//   GET    /api/{t}-static/v{v}/organisation/{path}                -> organisation by organisationPath
//   GET    /api/{t}-static/v{v}/claims/notifications?A2Anotification=True|False  -> {notificationsList:[..]}
//   DELETE /api/{t}-static/v{v}/claims/{id}/notifications/{guid}   removes the claim's notification
//   POST   /api/{t}-static/v{v}/claims/search   searchClaimRequest (applicationId, or none for all) -> {claimsList:[claim]}
//   GET    /api/{t}-static/v{v}/claims/{id}     -> {data: the claim's data, as read back (ClaimsPortalStore.Data)}
//   POST   /api/{t}-static/v{v}/claims/{id}/claim-status  -> {applicationId, activityEngineGuid, phaseCacheId, phaseCacheName}
//   POST   /api/{t}-static/v{v}/claims/{id}/lock-claim | unlock-claim   the user's lock (another user's gives 423)
//   POST   /api/{t}-static/v{v}/claims/{id}/force-unlock-claim          clears any lock
//   GET    /api/{t}-static/v{v}/claims/{id}/printable-documents | /claims/{id}/attachments/  document lists
//   POST   /api/{t}-static/v{v}/claims/{id}/attachments  {dataAttachmentTitle, ..Desc, ..FileName, ..FileZip} -> {value: guid}
//   POST   /api/{t}-static/v{v}/claims/printable-documents/{guid};  GET .../claims/attachments/{guid}  one document
//   POST   /api/{t}-cr/v{v}/claims   {documentInput} -> a new claim (its data the documentInput sent), successfullResponse
//   POST   /api/{t}-cr/v{v}/claims/{id}/{action}  {activityEngineGuid, ..}: the step whose "rest" is action, if the
//          claim's phase allows it -> successfullResponse {applicationId, activityEngineGuid, phaseCacheId, phaseCacheName}
// Errors come as {"code","description"} (baseApiCaller reads "(status)description"): 401 token, 404 unknown type,
// version, claim or document, 409 stale activityEngineGuid, 423 claim locked by another user, 400 step not allowed.
using System.Text.Json.Nodes;
using static WebServicesStandIn.ClaimsPortalStore;

namespace WebServicesStandIn;

static class ClaimsPortalRest
{
    static IResult Error(int status, string code, string description) => Results.Json(new { code, description }, statusCode: status);

    static IResult Refused((string Code, string Message) e) =>
        Error(e.Code switch { "CLAIM_LOCKED" => 423, "STALE_ACTIVITY" => 409, _ => 400 }, e.Code, e.Message);

    static string User(HttpContext ctx) => ctx.Request.Headers["loginAs"];

    static IResult Status(JsonNode c) => Results.Json(Copy(c, "applicationId", "activityEngineGuid", "phaseCacheId", "phaseCacheName"));

    public static void Map(WebApplication app, string dataDir)
    {
        var store = Held(dataDir);
        JsonObject Section(string type) => store[type] as JsonObject;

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

        // The claim of the route, or 404.
        IResult WithClaim(string t, string id, Func<JsonNode, IResult> answer)
        {
            lock (store) return Find(Section(t), id) is JsonNode c ? answer(c) : Error(404, "CLAIM_NOT_FOUND", "no claim " + id);
        }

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
            lock (store)
            {
                var list = new JsonArray();
                foreach (var c in List(Section(t), "claims").Where(c => request?["applicationId"] is not JsonNode want || Same(c["applicationId"], (string)want)))
                {
                    var item = Copy(c, "applicationId", "activityEngineGuid", "phaseCacheId", "phaseCacheName", "versionMajor", "versionMinor", "creationTime", "gdprClaimDeleted");
                    item["attachmentsCount"] = List(c, "attachments").Count;
                    item["printableDocumentsCount"] = List(c, "printableDocuments").Count;
                    list.Add(item);
                }
                return Results.Json(new JsonObject { ["claimsList"] = list });
            }
        });

        s.MapGet("/claims/{id}", (string t, string id) => WithClaim(t, id, c => Results.Json(new JsonObject { ["data"] = Data(c) })));

        s.MapPost("/claims/{id}/{action}", (string t, string id, string action, HttpContext ctx) => WithClaim(t, id, c =>
        {
            if (action == "claim-status") return Status(c);
            if (action == "force-unlock-claim") c.AsObject().Remove("lockedBy");
            else if (action != "lock-claim" && action != "unlock-claim") return Error(404, "NOT_FOUND", "no operation " + action);
            else if (Lock(c, User(ctx), action == "lock-claim") is string holder) return Error(423, "CLAIM_LOCKED", "claim " + id + " is locked by " + holder);
            return Results.Ok();
        }));

        // Documents: lists per claim, one document by its guid (any claim of the type); attachments as sent.
        foreach (var (list, path) in new[] { ("printableDocuments", "printable-documents"), ("attachments", "attachments") })
        {
            s.MapGet("/claims/{id}/" + path, (string t, string id) => WithClaim(t, id, c =>
            {
                var items = new JsonArray();
                foreach (var d in List(c, list)) items.Add(Copy(d, "dataAttachmentGuid", "dataAttachmentTitle", "dataAttachmentDesc", "dataAttachmentFileName"));
                return Results.Json(new JsonObject { [list == "attachments" ? "attachmentsList" : "printableDocumentsList"] = items });
            }));
        }
        s.MapPost("/claims/{id}/attachments", (string t, string id, JsonObject body, HttpContext ctx) =>
            WithClaim(t, id, c => Results.Json(new { value = Attach(c, body ?? new JsonObject(), User(ctx)) })));
        s.MapPost("/claims/printable-documents/{guid}", (string t, string guid) =>
        {
            lock (store) return Document(Section(t), "printableDocuments", guid) is JsonNode d ? Results.Json(d) : Error(404, "DOCUMENT_NOT_FOUND", "no printable document " + guid);
        });
        s.MapGet("/claims/attachments/{guid}", (string t, string guid) =>
        {
            lock (store) return Document(Section(t), "attachments", guid) is JsonNode d ? Results.Json(d) : Error(404, "ATTACHMENT_NOT_FOUND", "no attachment " + guid);
        });

        cr.MapPost("/claims", async (string t, HttpContext ctx) =>
        {
            byte[] sent;
            using (var m = new MemoryStream()) { await ctx.Request.Body.CopyToAsync(m); sent = m.ToArray(); }
            if (JsonNode.Parse(sent)?["documentInput"] is not JsonObject input) return Error(400, "BAD_REQUEST", "no documentInput");
            lock (store) return Status(Add(store, t, input.DeepClone(), User(ctx), "CNF.json", sent));
        });

        cr.MapPost("/claims/{id}/{action}", (string t, string id, string action, JsonObject body, HttpContext ctx) => WithClaim(t, id, c =>
        {
            string op = store["transitions"]?.AsObject().FirstOrDefault(p => Same(p.Value["rest"], action)).Key;
            body ??= new JsonObject();
            string guid = (string)body["activityEngineGuid"];
            body.Remove("activityEngineGuid");
            return op == null ? Error(404, "NOT_FOUND", "no operation " + action)
                 : Step(store, t, c, op, guid, User(ctx), body) is { } refused ? Refused(refused) : Status(c);
        }));
    }
}

// Stand-in for the OIC (Official Injury Claim) portal API, as SOLMELIN.OIC.OICAPI calls it through
// baseApiCaller: claims under {OICBase_URL} = /oic (parameter row 200019 URL), files under
// {OICfileBase_URL} = /oic-files (200019 FILEURL).
//   GET  /oic/claims/api/ping                              {"Status":"success"} (the only call without a token)
//   GET  /oic/claims/api/notifications?dateFrom=&dateTo=   {"notifications":[{claimID,notificationType}]} created in the window
//   GET  /oic/claims/api/assignments?dateFrom=             {"assignments":[{assignmentID,claimID,instructions}]} created since (all when blank)
//   GET  /oic/claims/api/messages?claimID=                 {"results":[{id,category,createdDateTime}]}
//   GET  /oic/claims/api/messages/{id}                     {"messageInfo":{id,category,createdDateTime},"author","note"}
//   GET  /oic/claims/api/claim/{id}                        {"claimStatus","sla":{deadlineForLiability,..}}
//   GET  /oic-files/claims/api/file/getFileList?claimID=   {"fileDetails":[{id,Name,Description,category,createdDateTime}]}
//   GET  /oic-files/claims/api/file/getFile/{id}           {"fileDetails":{..,"fileStream":Base64}}
// Dates in the query are as the caller writes them: yyyyMMdd'T'HHmmss'.'fff' GMT'. Calls need a bearer
// token from /oic/oauth/token (Tokens.cs). Errors come as {"code","description"}: 401 UNAUTHORIZED,
// 400 BAD_REQUEST, 404 NOT_FOUND ("Case not found for the given parameter ID - " for an unknown claim).
// Held in oic.json beside the data file: claims, assignments, notifications, messages, files (each row
// names its claimID); a row without createdDateTime arrived when the stand-in started.
using System.Globalization;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Oic
{
    const string NotFound = "Case not found for the given parameter ID - ";
    static readonly string[] Lists = { "claims", "assignments", "notifications", "messages", "files" };

    static readonly System.Text.Json.JsonSerializerOptions AsNamed = new();   // Status as StatusResponse names it

    static IResult Error(int status, string code, string description) =>
        Results.Json(new { code, description }, statusCode: status);

    static DateTime Created(JsonNode row) => DateTime.Parse((string)row["createdDateTime"], CultureInfo.InvariantCulture,
        DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal);

    static bool ParseStamp(string text, out DateTime value) => DateTime.TryParseExact(text?.Trim(), "yyyyMMdd'T'HHmmss'.'fff' GMT'",
        CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal | DateTimeStyles.AssumeUniversal, out value);

    static JsonObject Pick(JsonNode row, params string[] fields)
    {
        var o = new JsonObject();
        foreach (string f in fields) o[f] = row[f]?.DeepClone();
        return o;
    }

    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "oic.json");
        var oic = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();
        string started = DateTime.UtcNow.ToString("s") + "Z";
        foreach (string l in Lists)
            foreach (var row in (oic[l] ??= new JsonArray()).AsArray()) row["createdDateTime"] ??= started;
        JsonArray All(string l) => oic[l].AsArray();
        bool Known(string claimID) => All("claims").Any(c => (string)c["claimID"] == claimID);

        var api = app.MapGroup("/oic/claims/api");
        var files = app.MapGroup("/oic-files/claims/api/file");
        // Every call but ping: a valid OIC token.
        foreach (var group in new[] { api, files })
            group.AddEndpointFilter(async (ctx, next) =>
                ctx.HttpContext.Request.Path.Value.EndsWith("/ping") || Tokens.Check("oic", ctx.HttpContext.Request) != null
                    ? await next(ctx) : Error(401, "UNAUTHORIZED", "missing, unknown or expired bearer token"));

        api.MapGet("/ping", () => Results.Json(new { Status = "success" }, AsNamed));

        api.MapGet("/notifications", (string dateFrom, string dateTo) =>
        {
            if (!ParseStamp(dateFrom, out var from) || !ParseStamp(dateTo, out var to))
                return Error(400, "BAD_REQUEST", "dateFrom and dateTo must read yyyyMMddTHHmmss.fff GMT");
            return Results.Json(new { notifications = All("notifications")
                .Where(n => Created(n) >= from && Created(n) <= to).Select(n => Pick(n, "claimID", "notificationType")).ToList() });
        });

        api.MapGet("/assignments", (string dateFrom) =>
        {
            DateTime from = DateTime.MinValue;
            if (!string.IsNullOrWhiteSpace(dateFrom) && !ParseStamp(dateFrom, out from))
                return Error(400, "BAD_REQUEST", "dateFrom must read yyyyMMddTHHmmss.fff GMT");
            return Results.Json(new { assignments = All("assignments")
                .Where(a => Created(a) >= from).Select(a => Pick(a, "assignmentID", "claimID", "instructions")).ToList() });
        });

        api.MapGet("/messages", (string claimID) => !Known(claimID) ? Error(404, "NOT_FOUND", NotFound)
            : Results.Json(new { results = All("messages").Where(m => (string)m["claimID"] == claimID).Select(m => Pick(m, "id", "category", "createdDateTime")).ToList() }));

        api.MapGet("/messages/{id}", (string id) =>
            All("messages").FirstOrDefault(r => (string)r["id"] == id) is not JsonNode m ? Error(404, "NOT_FOUND", "Message not found for the given parameter ID - ")
                : Results.Json(new { messageInfo = Pick(m, "id", "category", "createdDateTime"), author = (string)m["author"], note = (string)m["note"] }));

        api.MapGet("/claim/{id}", (string id) =>
            All("claims").FirstOrDefault(r => (string)r["claimID"] == id) is not JsonNode c ? Error(404, "NOT_FOUND", NotFound) : Results.Json(Pick(c, "claimStatus", "sla")));

        files.MapGet("/getFileList", (string claimID) => !Known(claimID) ? Error(404, "NOT_FOUND", NotFound)
            : Results.Json(new { fileDetails = All("files").Where(f => (string)f["claimID"] == claimID).Select(f => Pick(f, "id", "Name", "Description", "category", "createdDateTime")).ToList() }));

        files.MapGet("/getFile/{id}", (string id) =>
            All("files").FirstOrDefault(r => (string)r["id"] == id) is not JsonNode f ? Error(404, "NOT_FOUND", "File not found for the given parameter ID - ")
                : Results.Json(new { fileDetails = Pick(f, "id", "Name", "Description", "category", "createdDateTime", "fileStream") }));
    }
}

// Stand-in for the file store that SOLMELIN.FilesAPI.FilesAPI signs in to and uploads to:
//   POST /files/auth          (the auth_uri the caller passes) headers Username, Password of a held client
//                             -> {token}; else 401 {error}
//   POST /files/api/v1/Files  (appSettings FilesAPIURL) bearer token from /files/auth,
//                             {upload_requests:[{directory_path, files:[{name, data (Base64), type}]}]}
//                             -> {uploaded:["directory_path/name"]}; no file, a file without name or bad Base64: 400
// Held in files.json beside the data file: clients [{client_id (the user name), client_secret (the password)}],
// tokenLifetimeSeconds. Uploaded files are kept in memory under their path (a later upload replaces one).
using System.Collections.Concurrent;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class FilesApi
{
    static readonly ConcurrentDictionary<string, (string Type, byte[] Data)> stored = new();

    static IResult Error(int status, string text) => Results.Json(new { error = text }, statusCode: status);

    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "files.json");
        var held = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();

        app.MapPost("/files/auth", (HttpRequest request) =>
        {
            string user = request.Headers["Username"];
            if (Tokens.FindClient(held, user, request.Headers["Password"]) == null) return Error(401, "unknown user or wrong password");
            return Results.Json(new { token = Tokens.Issue("files", user, (int?)held["tokenLifetimeSeconds"] ?? 3600) });
        });

        app.MapPost("/files/api/v1/Files", (HttpRequest request, JsonObject body) =>
        {
            if (Tokens.Check("files", request) == null) return Error(401, "missing, unknown or expired bearer token");
            var files = (body?["upload_requests"] as JsonArray ?? new JsonArray())
                .SelectMany(r => (r["files"] as JsonArray ?? new JsonArray()).Select(f => (Dir: ((string)r["directory_path"] ?? "").Trim('/'), File: f))).ToList();
            if (files.Count == 0) return Error(400, "no files in upload_requests");
            var decoded = new List<(string Path, string Type, byte[] Data)>();
            foreach (var (dir, f) in files)
            {
                string name = (string)f["name"];
                var data = new byte[((string)f["data"] ?? "").Length];
                if (string.IsNullOrEmpty(name) || !Convert.TryFromBase64String((string)f["data"] ?? "", data, out int length))
                    return Error(400, "file " + name + ": a name and Base64 data are needed");
                decoded.Add((dir == "" ? name : dir + "/" + name, (string)f["type"], data[..length]));
            }
            foreach (var (path, type, data) in decoded) stored[path] = (type, data);
            return Results.Json(new { uploaded = decoded.Select(d => d.Path) });
        });
    }
}

// Stand-in for the OAuth2 token endpoints of the Claims Portal REST API and the OIC portal, as
// called by SOLMELIN oAuth.oAuthAPI.GetClaimsPortalToken / GetToken (parameter rows 6 and 200019 AUTHURL):
//   POST /claimsportal/oauth/token   form client_id, client_secret, grant_type=client_credentials,
//                                    scope (default "api"), software_house_id
//   POST /oic/oauth/token            the same without software_house_id
//   -> {"access_token","expires_on" (Unix seconds)}, the fields oAuth.tokenResponse reads
// Clients are held in data.json "claimsPortal"/"oic": {"clients":[{"client_id","client_secret"}],
// "tokenLifetimeSeconds"}. Every token issued here (also Xero's and the Claims Portal SOAP login's)
// is remembered with its service and expiry, so that the services can check the token they are sent.
using System.Collections.Concurrent;
using System.Security.Cryptography;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Tokens
{
    static readonly ConcurrentDictionary<string, (string Service, string Client, DateTime Expires)> issued = new();

    public static string Issue(string service, string client, int seconds)
    {
        string token = Convert.ToBase64String(RandomNumberGenerator.GetBytes(32)).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        issued[token] = (service, client, DateTime.UtcNow.AddSeconds(seconds));
        return token;
    }

    /// <summary>The client a valid, unexpired bearer token of this service was issued to; null otherwise.</summary>
    public static string Check(string service, HttpRequest request)
    {
        string auth = request.Headers.Authorization;
        if (auth == null || !auth.StartsWith("Bearer ", StringComparison.OrdinalIgnoreCase)) return null;
        return Client(service, auth.Substring(7).Trim());
    }

    /// <summary>The client a valid, unexpired token of this service was issued to; null otherwise.</summary>
    public static string Client(string service, string token) =>
        token != null && issued.TryGetValue(token, out var t) && t.Service == service && t.Expires > DateTime.UtcNow ? t.Client : null;

    /// <summary>The held client with this ID and secret; null when there is none.</summary>
    public static JsonObject FindClient(JsonObject section, string clientId, string secret) =>
        section["clients"]?.AsArray().Select(c => c.AsObject())
            .FirstOrDefault(c => (string)c["client_id"] == clientId && (string)c["client_secret"] == secret);

    public static IResult OAuthError(int status, string error, string description) =>
        Results.Json(new { error, error_description = description }, statusCode: status);

    public static void Map(WebApplication app, JsonObject store)
    {
        foreach (var (service, path) in new[] { ("claimsPortal", "/claimsportal/oauth/token"), ("oic", "/oic/oauth/token") })
        {
            var section = (store[service] ??= new JsonObject()).AsObject();
            app.MapPost(path, async (HttpRequest request) =>
            {
                var form = await request.ReadFormAsync();
                if (FindClient(section, form["client_id"], form["client_secret"]) == null) return OAuthError(401, "invalid_client", "unknown client or wrong secret");
                int seconds = (int?)section["tokenLifetimeSeconds"] ?? 3600;
                return Results.Json(new
                {
                    access_token = Issue(service, form["client_id"], seconds),
                    expires_on = DateTimeOffset.UtcNow.AddSeconds(seconds).ToUnixTimeSeconds().ToString()
                });
            });
        }
    }
}

// The Claims Portal as the REST (ClaimsPortalRest.cs) and A2A SOAP (ClaimsPortalSoap.cs) stand-ins share it:
// claimsportal.json beside data.json, changes kept in memory. Per type ("rta", "elpl"): "claims" (summary
// fields; "data", the claim in the REST API's JSON form; "printableDocuments", "attachments"; "lockedBy", the
// user holding the lock; "currentUserID", the allocated user) and "notifications". One "transitions" table
// for both types and both APIs: {SOAP operation: {"rest": the REST -cr action, "from": [phases] (none: any
// phase not ending in "End"), "to": the next phase (none: the phase stays), "timeout": {"days", "timeOutType"}, the
// current time-out the claim gets in the next phase, that many days ahead}}. Callers lock Held to use it.
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;

namespace WebServicesStandIn;

static class ClaimsPortalStore
{
    static JsonObject held;

    public static JsonObject Held(string dataDir)
    {
        string dataFile = Path.Combine(dataDir, "claimsportal.json");
        return held ??= File.Exists(dataFile) ? JsonNode.Parse(File.ReadAllText(dataFile)).AsObject() : new JsonObject();
    }

    public static bool Same(JsonNode n, string value) => string.Equals((string)n, value, StringComparison.OrdinalIgnoreCase);

    public static JsonArray List(JsonNode parent, string name) => (parent[name] ??= new JsonArray()).AsArray();

    public static JsonNode Find(JsonNode section, string id) => List(section, "claims").FirstOrDefault(c => Same(c["applicationId"], id));

    public static JsonObject Copy(JsonNode n, params string[] fields)
    {
        var o = new JsonObject();
        foreach (string f in fields) if (n[f] != null) o[f] = n[f].DeepClone();
        return o;
    }

    static string Now() => DateTime.Now.ToString("yyyy-MM-ddTHH:mm:ss");

    /// <summary>The claim's data as the service reads it back (getClaim): as held, but the insurer's "selected",
    /// sent as true/false, read as 1/0.</summary>
    public static JsonNode Data(JsonNode claim)
    {
        var data = (claim["data"] ?? new JsonObject()).DeepClone();
        if (data["claimAndClaimantDetails"]?["defendantDetails"]?["insurerInformation"] is JsonObject insurer
            && insurer["selected"]?.GetValueKind() is JsonValueKind.True or JsonValueKind.False)
            insurer["selected"] = (bool)insurer["selected"] ? 1 : 0;
        return data;
    }

    /// <summary>A new claim from the data sent (JSON form) under the next application ID of its type, in the phase
    /// "addClaim" moves it to; the form as sent is its printable document.</summary>
    public static JsonNode Add(JsonObject store, string type, JsonNode data, string user, string formFile, byte[] form)
    {
        var section = store[type];
        string prefix = type.ToUpperInvariant(), id;
        int n = List(section, "claims").Count + 1;
        while (Find(section, id = prefix + n.ToString().PadLeft(16 - prefix.Length, '0')) != null) n++;
        var claim = new JsonObject
        {
            ["applicationId"] = id, ["versionMajor"] = section["processVersion"]?["versionMajor"]?.DeepClone(),
            ["versionMinor"] = section["processVersion"]?["versionMinor"]?.DeepClone(), ["creationTime"] = Now(), ["gdprClaimDeleted"] = false,
            ["data"] = data,
            ["printableDocuments"] = new JsonArray(new JsonObject
            {
                ["dataAttachmentGuid"] = Guid.NewGuid().ToString(), ["dataAttachmentTitle"] = "CNF", ["dataAttachmentDesc"] = "Claim notification form",
                ["dataAttachmentFileName"] = formFile, ["dataAttachmentFileZip"] = Convert.ToBase64String(form)
            }),
            ["attachments"] = new JsonArray()
        };
        List(section, "claims").Add(claim);
        Move(store, type, claim, "addClaim", user);
        return claim;
    }

    /// <summary>The response step op of the claim by user, sent the claim's activityEngineGuid and the fields the step
    /// carries (kept in the claim's data); null when done, else the refusal's code and message.</summary>
    public static (string Code, string Message)? Step(JsonObject store, string type, JsonNode claim, string op, string guid, string user, JsonObject sent)
    {
        string id = (string)claim["applicationId"], phase = (string)claim["phaseCacheId"];
        if (store["transitions"]?[op] is not JsonObject step) return ("ACTION_NOT_ALLOWED", op + " is not a step of claim " + id);
        if (Holder(claim, user) is string holder) return ("CLAIM_LOCKED", "claim " + id + " is locked by " + holder);
        if (!Same(claim["activityEngineGuid"], guid)) return ("STALE_ACTIVITY", "activityEngineGuid is not the current one of claim " + id);
        if (!(step["from"] is JsonArray from ? from.Any(p => Same(p, phase)) : !phase.EndsWith("End")))
            return ("ACTION_NOT_ALLOWED", op + " is not allowed for claim " + id + " in phase " + phase);
        foreach (var f in sent) (claim["data"] ??= new JsonObject())[f.Key] = f.Value?.DeepClone();
        if (op == "allocateUser" || op == "deallocateUser") claim["currentUserID"] = (string)sent["targetUserID"];
        Move(store, type, claim, op, user);
        return null;
    }

    static void Move(JsonObject store, string type, JsonNode claim, string op, string user)
    {
        if (store["transitions"][op]["to"] is JsonNode to)
        {
            claim["phaseCacheId"] = (string)to;
            claim["phaseCacheName"] = Regex.Replace((string)to, "(?<=[a-z0-9])[A-Z]", m => " " + m.Value.ToLowerInvariant());
        }
        if (store["transitions"][op]["timeout"] is JsonNode timeout)
            ((claim["data"] ??= new JsonObject())["timeouts"] ??= new JsonObject())["currentTimeout"] = new JsonObject
            {
                ["selectedTimeOut"] = DateTime.Today.AddDays((int)timeout["days"]).ToString("yyyy-MM-dd"), ["timeOutType"] = timeout["timeOutType"].DeepClone()
            };
        claim["activityEngineGuid"] = Guid.NewGuid().ToString();
        List(store[type], "notifications").Add(new JsonObject
        {
            ["applicationId"] = (string)claim["applicationId"], ["notificationGuid"] = Guid.NewGuid().ToString(), ["notificationDateTime"] = Now(),
            ["notificationMessage"] = "Claim " + claim["applicationId"] + " " + op + " by " + user + ": " + claim["phaseCacheName"], ["a2aNotification"] = false
        });
    }

    /// <summary>The other user holding the claim's lock; null when it is free or held by user.</summary>
    public static string Holder(JsonNode claim, string user) =>
        claim["lockedBy"] is JsonNode h && !Same(h, user) ? (string)h : null;

    /// <summary>Locks (or unlocks) the claim for user; the other user holding it, else null.</summary>
    public static string Lock(JsonNode claim, string user, bool locking)
    {
        if (Holder(claim, user) is string holder) return holder;
        if (locking) claim["lockedBy"] = user; else claim.AsObject().Remove("lockedBy");
        return null;
    }

    /// <summary>Keeps the attachment sent (title, description, file name, base64 file) as user's; its new guid.</summary>
    public static string Attach(JsonNode claim, JsonObject sent, string user)
    {
        var a = Copy(sent, "dataAttachmentTitle", "dataAttachmentDesc", "dataAttachmentFileName", "dataAttachmentFileZip");
        a["dataAttachmentGuid"] = Guid.NewGuid().ToString();
        a["dataAttachmentOwner"] = user;
        a["dataAttachmentDate"] = Now();
        List(claim, "attachments").Add(a);
        return (string)a["dataAttachmentGuid"];
    }

    /// <summary>A printable document or attachment of any claim of the section, by its guid.</summary>
    public static JsonNode Document(JsonNode section, string list, string guid) =>
        List(section, "claims").SelectMany(c => List(c, list)).FirstOrDefault(d => Same(d["dataAttachmentGuid"], guid));
}

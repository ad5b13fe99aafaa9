// Stand-in for the vehicle services SOLMELIN.VehicleAPI and MOTHistory.MOTAPI call, and the DVSA token
// endpoint of oAuth.oAuthAPI.GetDVSAToken (appSettings UKVDBaseURL = /ukvd, DVLABaseURL = /dvla,
// MOTHistoryBaseURL = /mot/, DVSATokenURL = /dvsa/token):
//   GET  /ukvd/api/datapackage/VehicleData?key_vrm=     UK Vehicle Data, a GB vehicle
//        -> {Request:{DataKeys:{Vrm}}, Response:{StatusCode:"Success", DataItems:{vehicleRegistration:{Vrm, Make, ..}}}}
//   GET  /ukvd/api/datapackage/VehicleDataIRL?key_vrm=  the same for an Irish vehicle, DataItems.roiVehicleDetails;
//        a registration not held: Response {StatusCode:"VehicleNotFound", StatusMessage, StatusInformation:{Lookup}}
//   POST /dvla/vehicle-enquiry/v1/vehicles {registrationNumber}  DVLA vehicle enquiry (GB vehicles)
//        -> {registrationNumber, make, colour, fuelType, engineCapacity, yearOfManufacture, motExpiryDate};
//        not held: 404 {errors:[{status, code, title, detail}]}
//   POST /dvsa/token  form client_id, client_secret, grant_type=client_credentials, scope
//        -> {token_type, expires_in, access_token}; a client not held: 401 {error:"invalid_client"}
//   GET  /mot/v1/trade/vehicles/registration/{vrn}  MOT history (GB vehicles), bearer token from /dvsa/token
//        -> {registration, make, model, .., motTests newest first}; not held 404, a bad token 401 {errorCode, errorMessage}
// Held in vehicles.json beside the data file: "dvsa" {clients [{client_id, client_secret}], tokenLifetimeSeconds} and
// "vehicles" [{country GBR|IRL, registration, make, model, colour, bodyType, engineCapacity, fuelType, transmission,
// vin, yearOfManufacture, registrationDate, motTests [{completedDate, testResult, expiryDate, odometerValue, ..}]}],
// each written out in the service's own shape. Registrations compare without spaces or case. The keys VehicleAPI
// sends to UK Vehicle Data and DVLA are its hidden strings undecoded (NorteVo.TDES gives ""): they are not checked.
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Vehicles
{
    // UK Vehicle Data field <- held field, GB (vehicleRegistration) and Irish (roiVehicleDetails).
    static readonly (string To, string From)[] Gb = { ("Vrm", "registration"), ("Make", "make"), ("Model", "model"), ("Colour", "colour"),
        ("DoorPlanLiteral", "bodyType"), ("EngineCapacity", "engineCapacity"), ("YearOfManufacture", "yearOfManufacture"),
        ("FuelType", "fuelType"), ("Transmission", "transmission") };
    static readonly (string To, string From)[] Irl = { ("Registration", "registration"), ("Make", "make"), ("Model", "model"),
        ("Colour", "colour"), ("BodyType", "bodyType"), ("EngineCapacity", "engineCapacity"), ("BuildYear", "yearOfManufacture"),
        ("FuelType", "fuelType"), ("Transmission", "transmission"), ("ChassisNumber", "vin"), ("DateOfFirstRegistration", "registrationDate") };

    static string Key(string vrn) => vrn?.Replace(" ", "").ToUpperInvariant();

    static JsonObject Pick(JsonNode v, (string To, string From)[] fields)
    {
        var o = new JsonObject();
        foreach (var (to, from) in fields) o[to] = v[from]?.ToString();
        return o;
    }

    static JsonObject GbRegistration(JsonNode v)
    {
        var o = Pick(v, Gb);
        string vin = (string)v["vin"] ?? "";
        o["VinLast5"] = vin.Substring(Math.Max(0, vin.Length - 5));
        return o;
    }

    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "vehicles.json");
        var held = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();
        var dvsa = (held["dvsa"] ??= new JsonObject()).AsObject();
        JsonNode Find(string country, string vrn) => (held["vehicles"] as JsonArray ?? new JsonArray())
            .FirstOrDefault(v => (string)v["country"] == country && Key((string)v["registration"]) == Key(vrn));
        IEnumerable<JsonNode> Tests(JsonNode v) => (v["motTests"] as JsonArray ?? new JsonArray()).OrderByDescending(t => (string)t["completedDate"], StringComparer.Ordinal);

        foreach (var (package, country) in new[] { ("VehicleData", "GBR"), ("VehicleDataIRL", "IRL") })
            app.MapGet("/ukvd/api/datapackage/" + package, (string key_vrm) =>
            {
                var v = Find(country, key_vrm);
                var response = v == null
                    ? new JsonObject { ["StatusCode"] = "VehicleNotFound", ["StatusMessage"] = "No vehicle found for " + key_vrm,
                        ["StatusInformation"] = new JsonObject { ["Lookup"] = new JsonObject { ["StatusCode"] = "VehicleNotFound", ["StatusMessage"] = "No vehicle found", ["AdviceTextList"] = new JsonArray() } } }
                    : new JsonObject { ["StatusCode"] = "Success", ["StatusMessage"] = "Success", ["DataItems"] = country == "GBR"
                        ? new JsonObject { ["vehicleRegistration"] = GbRegistration(v) }
                        : new JsonObject { ["roiVehicleDetails"] = Pick(v, Irl) } };
                return Results.Json(new JsonObject { ["Request"] = new JsonObject { ["DataKeys"] = new JsonObject { ["Vrm"] = key_vrm } }, ["Response"] = response });
            });

        app.MapPost("/dvla/vehicle-enquiry/v1/vehicles", (JsonObject body) =>
        {
            string vrn = (string)body?["registrationNumber"];
            if (string.IsNullOrWhiteSpace(vrn)) return Results.Json(new { errors = new[] { new { status = "400", code = "ENQ103", title = "Bad Request", detail = "Invalid format for field - vehicle registration number" } } }, statusCode: 400);
            var v = Find("GBR", vrn);
            if (v == null) return Results.Json(new { errors = new[] { new { status = "404", code = "404", title = "Vehicle Not Found", detail = "Record for vehicle not found" } } }, statusCode: 404);
            return Results.Json(new
            {
                registrationNumber = Key((string)v["registration"]), make = (string)v["make"], colour = (string)v["colour"], fuelType = (string)v["fuelType"],
                engineCapacity = (int?)v["engineCapacity"], yearOfManufacture = (int?)v["yearOfManufacture"],
                motExpiryDate = (string)Tests(v).FirstOrDefault(t => (string)t["testResult"] == "PASSED")?["expiryDate"]
            });
        });

        app.MapPost("/dvsa/token", async (HttpRequest request) =>
        {
            var form = await request.ReadFormAsync();
            if (form["grant_type"] != "client_credentials" || Tokens.FindClient(dvsa, form["client_id"], form["client_secret"]) == null)
                return Tokens.OAuthError(401, "invalid_client", "unknown client or wrong secret");
            int seconds = (int?)dvsa["tokenLifetimeSeconds"] ?? 3600;
            return Results.Json(new { token_type = "Bearer", expires_in = seconds, access_token = Tokens.Issue("dvsa", form["client_id"], seconds) });
        });

        app.MapGet("/mot/v1/trade/vehicles/registration/{vrn}", (string vrn, HttpRequest request) =>
        {
            if (Tokens.Check("dvsa", request) == null) return Results.Json(new { errorCode = "MOTH-UA-01", errorMessage = "missing, unknown or expired bearer token" }, statusCode: 401);
            var v = Find("GBR", vrn);
            if (v == null) return Results.Json(new { errorCode = "MOTH-NF-01", errorMessage = "No vehicle found with registration " + vrn }, statusCode: 404);
            return Results.Json(new JsonObject
            {
                ["registration"] = Key((string)v["registration"]), ["make"] = (string)v["make"], ["model"] = (string)v["model"],
                ["firstUsedDate"] = (string)v["registrationDate"], ["fuelType"] = (string)v["fuelType"], ["primaryColour"] = (string)v["colour"],
                ["registrationDate"] = (string)v["registrationDate"], ["engineSize"] = v["engineCapacity"]?.ToString(), ["hasOutstandingRecall"] = "Unknown",
                ["motTests"] = new JsonArray(Tests(v).Select(t => t.DeepClone()).ToArray())
            });
        });
    }

}

// Stand-in for the outside web services that cManagerRapidUpdate's jobs call (stubs/WebServices), on
// loopback, one port for all, each under its own path:
//   /bank-holidays.json              GOV.UK bank-holiday feed                       (BankHolidays.cs)
//   /bundesbank/basiszinssatz        Deutsche Bundesbank page of base rates         (Bundesbank.cs)
//   /xero/identity/connect/token     Xero identity (client-credentials token)       (Xero.cs)
//   /xero/api.xro/2.0/...            Xero accounting API                            (Xero.cs)
//   /claimsportal/oauth/token        Claims Portal REST token endpoint              (Tokens.cs)
//   /oic/oauth/token                 OIC portal token endpoint                      (Tokens.cs)
//   /oic/claims/api/..., /oic-files/claims/api/file/...  OIC portal API (oic.json) (Oic.cs)
//   /lists/{name}.txt                insurer and organisation lists (lists.json)   (Lists.cs)
//   /api/{rta|elpl}-static|-cr/v{n}/...  Claims Portal REST API (ClaimsPortalRest.cs)
//   /claimsportal/soap/{pip|elpl}    Claims Portal A2A SOAP services (ClaimsPortalSoap.cs); both serve the claims,
//                                    locks, steps and notifications of claimsportal.json (ClaimsPortalStore.cs)
//   /bea/{bex_|bea_ endpoint}        beA gateway (bea.json, bea-test-user.pem)        (Bea.cs)
//   /clockwork/xml/..., /dynmark/messaging, /comapi/apispaces/..., /thesmsworks/v1/...  SMS providers (sms.json) (Sms.cs)
//   /ukvd/..., /dvla/..., /dvsa/token, /mot/...  vehicle data, DVLA, DVSA token, MOT history (vehicles.json) (Vehicles.cs)
//   /files/auth, /files/api/v1/Files  Files API sign-in and upload (files.json)      (FilesApi.cs)
// Answers come from the request and from what the stand-in holds: an in-memory store seeded from
// data.json (--data <file>, default data.json beside the program); changes are kept in memory only.
// Start: dotnet WebServicesStandIn.dll [--urls http://127.0.0.1:18480] [--data data.json] (or run.sh).
using System.Text.Json.Nodes;
using WebServicesStandIn;

var builder = WebApplication.CreateSlimBuilder(args);
if (string.IsNullOrEmpty(builder.Configuration["urls"])) builder.WebHost.UseUrls("http://127.0.0.1:18480");
builder.Logging.SetMinimumLevel(LogLevel.Warning);

string dataFile = builder.Configuration["data"] ?? Path.Combine(AppContext.BaseDirectory, "data.json");
var store = File.Exists(dataFile) ? JsonNode.Parse(File.ReadAllText(dataFile)).AsObject() : new JsonObject();
string dataDir = Path.GetDirectoryName(Path.GetFullPath(dataFile));

var app = builder.Build();
BankHolidays.Map(app);
Bundesbank.Map(app, store);
Xero.Map(app, store);
Tokens.Map(app, store);
Oic.Map(app, dataDir);
Lists.Map(app, dataDir);
ClaimsPortalRest.Map(app, dataDir);
ClaimsPortalSoap.Map(app, dataDir);
Bea.Map(app, dataDir);
Sms.Map(app, dataDir);
Vehicles.Map(app, dataDir);
FilesApi.Map(app, dataDir);
app.Run();

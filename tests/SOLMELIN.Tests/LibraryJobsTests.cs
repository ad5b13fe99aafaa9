using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json.Linq;
using NorteVo;
using SOLMELIN.HMRC;
using SOLMELIN.MOTHistory;
using SOLMELIN.oAuth;
using Xunit;

namespace SOLMELIN.Tests
{
    /// <summary>
    /// The vehicle, MOT and Files API jobs against a loopback listener that App.config points them at.
    /// </summary>
    public class LibraryJobsTests
    {
        private const string Prefix = "http://127.0.0.1:18781/";

        /// <summary>Runs pCall while the listener answers each request with pAnswer(request, body) as JSON,
        /// or 404 when it gives null; returns "METHOD path?query" of each request.</summary>
        private static List<string> Serve(Func<HttpListenerRequest, string, string> pAnswer, Action pCall)
        {
            var seen = new List<string>();
            var listener = new HttpListener();
            listener.Prefixes.Add(Prefix);
            listener.Start();
            System.Threading.Tasks.Task.Run(() =>
            {
                while (true)
                {
                    HttpListenerContext c;
                    try { c = listener.GetContext(); } catch { return; }
                    string body = new StreamReader(c.Request.InputStream).ReadToEnd();
                    lock (seen) seen.Add(c.Request.HttpMethod + " " + c.Request.Url.PathAndQuery);
                    string json = pAnswer(c.Request, body);
                    byte[] b = Encoding.UTF8.GetBytes(json ?? "");
                    c.Response.StatusCode = json == null ? 404 : 200;
                    c.Response.ContentType = "application/json";
                    c.Response.OutputStream.Write(b, 0, b.Length);
                    c.Response.Close();
                }
            });
            try { pCall(); }
            finally { listener.Stop(); listener.Close(); }
            lock (seen) return new List<string>(seen);
        }

        private static string Dvla(HttpListenerRequest r, string body)
        {
            if (r.HttpMethod != "POST" || r.Url.AbsolutePath != "/dvla/vehicle-enquiry/v1/vehicles") return null;
            return "{\"registrationNumber\":\"" + JObject.Parse(body)["registrationNumber"] + "\",\"engineCapacity\":1598,\"fuelType\":\"PETROL\","
                + "\"colour\":\"BLUE\",\"make\":\"FORD\",\"yearOfManufacture\":2015,\"motExpiryDate\":\"2025-03-05\"}";
        }

        private static string Mot(HttpListenerRequest r)
        {
            const string path = "/mot/v1/trade/vehicles/registration/";
            if (!r.Url.AbsolutePath.StartsWith(path) || r.Headers["Authorization"] != "Bearer tok1") return null;
            return "{\"registration\":\"" + r.Url.AbsolutePath.Substring(path.Length) + "\",\"make\":\"FORD\",\"model\":\"FOCUS\",\"fuelType\":\"PETROL\","
                + "\"primaryColour\":\"BLUE\",\"registrationDate\":\"2015-06-01\",\"engineSize\":\"1598\",\"motTests\":["
                + "{\"testResult\":\"FAILED\",\"completedDate\":\"2024-03-04T10:20:30.123Z\"},"
                + "{\"testResult\":\"PASSED\",\"completedDate\":\"2024-03-04T11:00:00.000Z\",\"expiryDate\":\"2025-03-05\"},"
                + "{\"testResult\":\"PASSED\",\"completedDate\":\"2023-03-01T09:00:00.000Z\",\"expiryDate\":\"2024-03-05\"}]}";
        }

        [Fact]
        public void LookupVehicle_DVLA_PostsRegistrationThenVerifies()
        {
            VehicleAPI.VehicleDetails vd = null;
            var seen = Serve(Dvla, () => vd = new VehicleAPI().LookupVehicle(true, "DVLA", "GBR", "AB12CDE", null));

            Assert.Equal(new[] { "POST /dvla/vehicle-enquiry/v1/vehicles", "POST /dvla/vehicle-enquiry/v1/vehicles" }, seen);
            Assert.Equal("AB12CDE", vd.vrn);
            Assert.Equal("FORD", vd.make);
            Assert.Equal("1598", vd.engineSize);
            Assert.Equal("2015", vd.year);
            Assert.Equal("5 March 2025", vd.MOTExpiryDate);
        }

        [Fact]
        public void LookupVehicle_ProviderAndCountryPickTheSource()
        {
            // DVLA's verification call gets 404 here: its failure does not stop the lookup.
            Func<HttpListenerRequest, string, string> answer = (r, body) =>
            {
                if (r.Url.AbsolutePath == "/ukvd/api/datapackage/VehicleData" && r.QueryString["key_vrm"] == "AB12CDE")
                    return "{\"Response\":{\"StatusCode\":\"Success\",\"DataItems\":{\"vehicleRegistration\":{\"Vrm\":\"AB12CDE\",\"Make\":\"FORD\","
                        + "\"Model\":\"FOCUS ZETEC\",\"Colour\":\"BLUE\",\"DoorPlanLiteral\":\"Hatchback\",\"FuelType\":\"PETROL\",\"VinLast5\":\"12345\"}}}}";
                if (r.Url.AbsolutePath == "/ukvd/api/datapackage/VehicleDataIRL" && r.QueryString["key_vrm"] == "151D123")
                    return "{\"Response\":{\"StatusCode\":\"Success\",\"DataItems\":{\"roiVehicleDetails\":{\"Registration\":\"151D123\",\"Make\":\"TOYOTA\","
                        + "\"Model\":\"COROLLA\",\"Colour\":\"RED\",\"BodyType\":\"SALOON\",\"FuelType\":\"DIESEL\",\"ChassisNumber\":\"JT123\"}}}}";
                return Mot(r);
            };
            var api = new VehicleAPI();
            VehicleAPI.VehicleDetails gb = null, ie = null, mot = null, fr = null, other = null;
            var seen = Serve(answer, () =>
            {
                gb = api.LookupVehicle(false, "UKVD", "GBR", "AB12CDE", null);
                ie = api.LookupVehicle(false, "UKVD", "IRL", "151D123", null);
                mot = api.LookupVehicle(false, "RS", "GBR", "AB12CDE", "tok1");
                fr = api.LookupVehicle(false, "UKVD", "FRA", "AB12CDE", null);
                other = api.LookupVehicle(false, "ukvd", "GBR", "AB12CDE", null);
            });

            Assert.Equal(new[] { "AB12CDE", "Ford", "Focus Zetec", "12345" }, new[] { gb.vrn, gb.make, gb.model, gb.VIN });
            Assert.Null(gb.UKVD_roiVehicleDetails);
            Assert.Equal(new[] { "151D123", "Toyota", "Saloon", "JT123" }, new[] { ie.vrn, ie.make, ie.bodyType, ie.VIN });
            // MOT history: the year of first registration and the expiry of the first PASSED test.
            Assert.Equal(new[] { "AB12CDE", "Focus", "2015", "5 March 2025" }, new[] { mot.vrn, mot.model, mot.year, mot.MOTExpiryDate });
            Assert.Null(fr);
            Assert.Null(other);
            Assert.Equal(8, seen.Count);
        }

        [Fact]
        public void MOTHistory_DVSATokenThenHistory()
        {
            Func<HttpListenerRequest, string, string> answer = (r, body) =>
                r.Url.AbsolutePath != "/dvsa/token" ? Mot(r)
                : body.Contains("grant_type=client_credentials") && body.Contains("client_secret=s3cret") ? "{\"access_token\":\"tok1\",\"expires_on\":\"x\"}" : null;
            motHistoryResponse h = null;
            Exception refused = null;
            Serve(answer, () =>
            {
                tokenResponse t = new oAuthAPI().GetDVSAToken("s3cret");
                h = new MOTAPI().getMOTHistory(t.access_token, "AB12CDE");
                refused = Assert.ThrowsAny<Exception>(() => new MOTAPI().getMOTHistory("expired", "AB12CDE"));
            });

            Assert.Equal("AB12CDE", h.registration);
            Assert.Equal(3, h.motTests.Count);
            Assert.Equal(new DateTime(2024, 3, 4, 10, 20, 30, 123), h.motTests[0].dateCompletedDate);
            Assert.Equal(new DateTime(2025, 3, 5), h.motTests[1].dateExpiryDate);
            Assert.Equal(new DateTime(2015, 6, 1), h.dateofRegistration);
            Assert.IsType<WebException>(refused.InnerException);
        }

        [Fact]
        public void FilesAPI_SignsInAndUploadsToTheSetting()
        {
            string uploaded = null;
            Func<HttpListenerRequest, string, string> answer = (r, body) =>
            {
                if (r.Url.AbsolutePath == "/files/auth")
                    return r.Headers["Username"] == "u1" && r.Headers["Password"] == "p1" ? "{\"token\":\"ft1\"}" : null;
                if (r.Url.AbsolutePath != "/files/api/v1/Files" || r.Headers["Authorization"] != "Bearer ft1") return null;
                JToken req = JObject.Parse(body)["upload_requests"][0], file = req["files"][0];
                uploaded = req["directory_path"] + "/" + file["name"] + ":" + file["type"] + ":" + Encoding.UTF8.GetString(Convert.FromBase64String((string)file["data"]));
                return "{}";
            };
            bool ok = false;
            Exception refused = null;
            Serve(answer, () =>
            {
                ok = new FilesAPI.FilesAPI().UploadFile(Prefix + "files/auth", "u1", "p1", "https://ignored.example/", new MemoryStream(Encoding.UTF8.GetBytes("hello")), "a.txt", "text/plain", "Case1");
                refused = Assert.ThrowsAny<Exception>(() => new FilesAPI.FilesAPI().GetToken(Prefix + "files/auth", "u1", "wrong"));
            });

            Assert.True(ok);
            Assert.Equal("Case1/a.txt:text/plain:hello", uploaded);
            Assert.StartsWith("Error: NotFound", refused.Message);
        }

        [Fact]
        public void HMRCFraudHeaders_AddsGovClientAndVendorHeaders()
        {
            WebHeaderCollection h = HMRCFraudHeaders.Addfraudheaders(new WebHeaderCollection(), "jdoe", "dev 1", "My App", "2.1", "LIC-1", 1920, 1080, 800, 600);

            Assert.Equal("DESKTOP_APP_DIRECT", h["Gov-Client-Connection-Method"]);
            Assert.Equal("dev%201", h["Gov-Client-Device-ID"]);
            Assert.Equal("os=jdoe", h["Gov-Client-User-IDs"]);
            Assert.Matches(@"^\d{4}-\d\d-\d\dT\d\d:\d\d:\d\d\.\d{3}Z$", h["Gov-Client-Local-IPs-Timestamp"]);
            Assert.Equal("width=1920&height=1080&scaling-factor=1&colour-depth=24", h["Gov-Client-Screens"]);
            Assert.Equal("width=800&height=600", h["Gov-Client-Window-Size"]);
            Assert.StartsWith("os-family=Windows&os-version=", h["Gov-Client-User-Agent"]);
            Assert.Equal("My%20App", h["Gov-Vendor-Product-Name"]);
            Assert.Equal("My%20App=2.1", h["Gov-Vendor-Version"]);
            Assert.Equal("LIC-1", TDES.DecryptString(Uri.UnescapeDataString(h["Gov-Vendor-License-IDs"].Substring("My%20App=".Length))));
            // Without an application user the login name is sent.
            Assert.Equal("os=" + Uri.EscapeDataString(Environment.UserName),
                HMRCFraudHeaders.Addfraudheaders(new WebHeaderCollection(), null, "d", "A", "1", "L", 1, 1, 1, 1)["Gov-Client-User-IDs"]);
        }
    }

    public class InjuryTariffTests : IClassFixture<DbFixture>
    {
        private readonly DbFixture db;
        public InjuryTariffTests(DbFixture pFixture) { db = pFixture; }

        [Fact]
        public void GetInjuryTariffs_ReadsARangeOnceThenFromTheCache()
        {
            int range = new Random().Next(100000, 999999);
            const string insert = "INSERT INTO InjuryTariffs (Duration, T1Rate, T2Rate, DateRange) VALUES (@p0, @p1, @p2, @p3)";
            db.Exec(insert, "Up to 3 months", 240m, 260m, range);
            try
            {
                List<InjuryTariff> list = new InjuryTariff().GetInjuryTariffs(null, db.Conn, range);
                InjuryTariff t = Assert.Single(list);
                Assert.True(t.ID > 0);
                Assert.Equal("Up to 3 months", t.Duration);
                Assert.Equal(240m, t.T1Rate);
                Assert.Equal(260m, t.T2Rate);
                Assert.Equal(range, t.DateRange);

                db.Exec(insert, "3 to 6 months", 495m, 520m, range);
                Assert.Same(list, new InjuryTariff().GetInjuryTariffs(list, db.Conn, range));
                Assert.Single(list);
            }
            finally
            {
                db.Exec("DELETE FROM InjuryTariffs WHERE DateRange = @p0", range);
            }
        }
    }
}

/*
 * These tests check vehicle lookup, MOT history, file upload, the HMRC fraud headers and injury
 * tariff loading. The static constructor writes the URL settings before any LibraryJobsTests test
 * runs, so every lookup reads its base URLs from them. The MOT calls need a token first: the
 * access_token from GetDVSAToken is passed to getMOTHistory and to LookupVehicle with provider
 * "RS". The tariff test inserts rows under a random DateRange and deletes them in finally.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;
using NorteVo;
using NorteVo.Tests;
using SOLMELIN.HMRC;
using SOLMELIN.MOTHistory;
using SOLMELIN.oAuth;
using Xunit;

namespace SOLMELIN.Tests
{
    /// <summary>
    /// The vehicle, MOT and Files API jobs against the stand-in (stubs/WebServices: Vehicles.cs, vehicles.json, FilesApi.cs).
    /// </summary>
    public class LibraryJobsTests
    {
        /// <summary>
        /// GetDVSAToken accepts this secret. Passing "wrong" instead makes it throw a WebException.
        /// </summary>
        private const string DvsaSecret = "dvsa-test-secret";

        /// <summary>
        /// A static constructor runs once, before the first use of the class, so the settings exist
        /// before any test calls a lookup. Its arguments alternate between a setting name and that
        /// setting's value.
        /// </summary>
        static LibraryJobsTests()
        {
            StandIns.AppSettings("UKVDBaseURL", StandIns.WS + "/ukvd", "DVLABaseURL", StandIns.WS + "/dvla", "MOTHistoryBaseURL", StandIns.WS + "/mot/",
                "DVSATokenURL", StandIns.WS + "/dvsa/token", "FilesAPIURL", StandIns.WS + "/files/api/v1/Files");
        }

        [Fact]
        public void LookupVehicle_DVLA_ReadsTheEnquiryOrReportsAnUnknownVehicle()
        {
            VehicleAPI.VehicleDetails vd = new VehicleAPI().LookupVehicle(true, "DVLA", "GBR", "AB12CDE", null);

            // MOTExpiryDate comes back as a long-form string such as "5 March 2025". The MOT
            // history path returns the same form.
            Assert.Equal(new[] { "AB12CDE", "FORD", "1598", "2015", "5 March 2025" }, new[] { vd.vrn, vd.make, vd.engineSize, vd.year, vd.MOTExpiryDate });
            // An unknown registration raises an exception whose message starts with this prefix.
            // The method does not return null here.
            Assert.StartsWith("Error Getting Vehicle Details.", Assert.ThrowsAny<Exception>(() => new VehicleAPI().LookupVehicle(true, "DVLA", "GBR", "ZZ99ZZZ", null)).Message);
        }

        [Fact]
        public void LookupVehicle_ProviderAndCountryPickTheSource()
        {
            var api = new VehicleAPI();
            // Provider and country together pick the source. The UKVD and GBR pair gives a GB
            // record with UKVD_roiVehicleDetails left null, while UKVD and IRL gives the Irish
            // record.
            VehicleAPI.VehicleDetails gb = api.LookupVehicle(false, "UKVD", "GBR", "AB12CDE", null);
            VehicleAPI.VehicleDetails ie = api.LookupVehicle(false, "UKVD", "IRL", "151D123", null);
            // Only the "RS" provider is given a token here, because its data comes from MOT
            // history.
            VehicleAPI.VehicleDetails mot = api.LookupVehicle(false, "RS", "GBR", "AB12CDE", new oAuthAPI().GetDVSAToken(DvsaSecret).access_token);

            Assert.Equal(new[] { "AB12CDE", "Ford", "Focus Zetec", "12345" }, new[] { gb.vrn, gb.make, gb.model, gb.VIN });
            Assert.Null(gb.UKVD_roiVehicleDetails);
            Assert.Equal(new[] { "151D123", "Toyota", "Saloon", "SB1KZ28E20E123456" }, new[] { ie.vrn, ie.make, ie.bodyType, ie.VIN });
            // MOT history: the year of first registration and the expiry of the newest PASSED test.
            Assert.Equal(new[] { "AB12CDE", "Focus Zetec", "2015", "5 March 2025" }, new[] { mot.vrn, mot.model, mot.year, mot.MOTExpiryDate });
            // An unsupported country ("FRA") and a lowercase provider ("ukvd") both return null
            // rather than throw. This means provider matching is case-sensitive.
            Assert.Null(api.LookupVehicle(false, "UKVD", "FRA", "AB12CDE", null));
            Assert.Null(api.LookupVehicle(false, "ukvd", "GBR", "AB12CDE", null));
            // UK Vehicle Data holds no Irish record of a GB registration: its status message is the error.
            Assert.Contains("No vehicle found for AB12CDE", Assert.ThrowsAny<Exception>(() => api.LookupVehicle(false, "UKVD", "IRL", "AB12CDE", null)).Message);
        }

        [Fact]
        public void MOTHistory_DVSATokenThenHistory()
        {
            tokenResponse t = new oAuthAPI().GetDVSAToken(DvsaSecret);
            motHistoryResponse h = new MOTAPI().getMOTHistory(t.access_token, "AB12CDE");

            Assert.Equal("AB12CDE", h.registration);
            Assert.Equal(3, h.motTests.Count);
            // Completion times keep the time of day down to milliseconds (123). Index 0 (15:00) is
            // later than index 1 (10:20) on the same day, so the list holds the later test first.
            Assert.Equal(new DateTime(2024, 3, 4, 15, 0, 0), h.motTests[0].dateCompletedDate);
            Assert.Equal(new DateTime(2024, 3, 4, 10, 20, 30, 123), h.motTests[1].dateCompletedDate);
            Assert.Equal(new DateTime(2025, 3, 5), h.motTests[0].dateExpiryDate);
            Assert.Equal(new DateTime(2015, 6, 1), h.dateofRegistration);
            // An expired token makes getMOTHistory throw a wrapper with the WebException as its
            // InnerException. A bad secret to GetDVSAToken lets the WebException through directly.
            Assert.IsType<WebException>(Assert.ThrowsAny<Exception>(() => new MOTAPI().getMOTHistory("expired", "AB12CDE")).InnerException);
            Assert.ThrowsAny<WebException>(() => new oAuthAPI().GetDVSAToken("wrong"));
        }

        [Fact]
        public void FilesAPI_SignsInAndUploadsToTheSetting()
        {
            string auth = StandIns.WS + "/files/auth";
            // The test expects the upload to go to the FilesAPIURL setting, not to the base URL
            // passed as the fourth argument.
            Assert.True(new FilesAPI.FilesAPI().UploadFile(auth, "FILES-TEST", "files-test-secret", "https://ignored.example/",
                new MemoryStream(Encoding.UTF8.GetBytes("hello")), "a.txt", "text/plain", "Case1"));
            // When the secret is rejected, GetToken throws an exception whose message starts with
            // "Error: Unauthorized".
            Assert.StartsWith("Error: Unauthorized", Assert.ThrowsAny<Exception>(() => new FilesAPI.FilesAPI().GetToken(auth, "FILES-TEST", "wrong")).Message);
        }

        [Fact]
        public void HMRCFraudHeaders_AddsGovClientAndVendorHeaders()
        {
            // The arguments are user, device ID, product name, version, licence, screen width and
            // height, then window width and height.
            WebHeaderCollection h = HMRCFraudHeaders.Addfraudheaders(new WebHeaderCollection(), "jdoe", "dev 1", "My App", "2.1", "LIC-1", 1920, 1080, 800, 600);

            Assert.Equal("DESKTOP_APP_DIRECT", h["Gov-Client-Connection-Method"]);
            // Values are percent-encoded, so "dev 1" becomes "dev%201".
            Assert.Equal("dev%201", h["Gov-Client-Device-ID"]);
            Assert.Equal("os=jdoe", h["Gov-Client-User-IDs"]);
            Assert.Matches(@"^\d{4}-\d\d-\d\dT\d\d:\d\d:\d\d\.\d{3}Z$", h["Gov-Client-Local-IPs-Timestamp"]);
            // Scaling factor 1 and colour depth 24 are fixed. Only the width and height come from
            // the arguments.
            Assert.Equal("width=1920&height=1080&scaling-factor=1&colour-depth=24", h["Gov-Client-Screens"]);
            Assert.Equal("width=800&height=600", h["Gov-Client-Window-Size"]);
            Assert.StartsWith("os-family=Windows&os-version=", h["Gov-Client-User-Agent"]);
            Assert.Equal("My%20App", h["Gov-Vendor-Product-Name"]);
            Assert.Equal("My%20App=2.1", h["Gov-Vendor-Version"]);
            // The licence header has the form product=value. The test strips the "My%20App="
            // prefix, unescapes the rest and decrypts it back to "LIC-1".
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
            // A random six-digit DateRange keeps these rows apart from any others in the table.
            int range = new Random().Next(100000, 999999);
            const string insert = "INSERT INTO InjuryTariffs (Duration, T1Rate, T2Rate, DateRange) VALUES (@p0, @p1, @p2, @p3)";
            db.Exec(insert, "Up to 3 months", 240m, 260m, range);
            try
            {
                // Passing a null list forces a read from the database for the range.
                List<InjuryTariff> list = new InjuryTariff().GetInjuryTariffs(null, db.Conn, range);
                InjuryTariff t = Assert.Single(list);
                Assert.True(t.ID > 0);
                Assert.Equal("Up to 3 months", t.Duration);
                Assert.Equal(240m, t.T1Rate);
                Assert.Equal(260m, t.T2Rate);
                Assert.Equal(range, t.DateRange);

                db.Exec(insert, "3 to 6 months", 495m, 520m, range);
                // When a list is passed in, the same instance comes back without a re-read. The
                // row inserted just before is therefore not seen, and the list still holds one
                // entry.
                Assert.Same(list, new InjuryTariff().GetInjuryTariffs(list, db.Conn, range));
                Assert.Single(list);
            }
            finally
            {
                // This runs even when an assertion fails, removing both inserted rows.
                db.Exec("DELETE FROM InjuryTariffs WHERE DateRange = @p0", range);
            }
        }
    }
}

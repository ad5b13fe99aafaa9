/*
 * Looks up a vehicle by registration from one of several external services and maps each reply
 * into the shared VehicleDetails shape. LookupVehicle picks the service by provider and country,
 * decrypts the matching test or live API key, and calls one private lookup. It then makes a second
 * DVLA call whose result and failures are both ignored. The UKVD lookups fetch JSON over a plain
 * web request and read either the GB or the Irish data block; the DVLA lookup posts through
 * baseApiCaller, and the MOT lookup goes through the MOT history client with a caller-supplied
 * access token.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json.Serialization;
using Newtonsoft.Json;
using RestSharp;
using SOLMELIN.Vehicle;
using System.Net;
using System.Net.Http;
using System.Threading;
using SOLMELIN.baseAPI;
using System.Web.Script.Serialization;
using System.IO;
using SOLMELIN.MOTHistory;
using System.Globalization;

namespace SOLMELIN
{
    public class VehicleAPI
    {
        /// <summary>
        /// Common result shape for every provider. The plain fields are strings, either as received
        /// or lightly reformatted, and each provider fills only some of them. The UKVD_ properties
        /// carry the raw UKVD blocks and stay null for the other providers.
        /// </summary>
        public class VehicleDetails
        {
            public string vrn { get; set; }
            public string make { get; set; }
            public string model { get; set; }
            public string colour { get; set; }
            public string bodyType { get; set; }
            public string engineSize { get; set; }
            public string year { get; set; }
            public string FuelType { get; set; }
            public string transmission { get; set; }
            public string VIN { get; set; }
            /// <summary>
            /// MOTExpiryDate holds display text in the d MMMM yyyy pattern, not a parsed date. Only
            /// the DVLA and MOT history lookups set it.
            /// </summary>
            public string MOTExpiryDate { get; set; }
            public TechnicalDetails UKVD_technicalDetails { get; set; }
            public ClassificationDetails UKVD_classificationDetails { get; set; }
            public VehicleStatus UKVD_vehicleStatus { get; set; }
            public VehicleHistory UKVD_vehicleHistory { get; set; }
            public VehicleRegistration UKVD_vehicleRegistration { get; set; }
            public SmmtDetails UKVD_smmtDetails { get; set; }
            public RoiVehicleDetails UKVD_roiVehicleDetails { get; set; }
        }

        /// <summary>
        /// Returns null when the provider matches no branch, or when UKVD is chosen with a country
        /// other than GBR or IRL. Any exception from the chosen lookup is rethrown as a plain
        /// Exception whose message starts with a fixed prefix, so callers get only the message and
        /// not the original exception type.
        /// </summary>
        public VehicleDetails LookupVehicle(bool pTestMode, string pProvider, string pCountryCode, string pVRN, string pDVSAMOTAccessToken)
        {
            VehicleAPI.VehicleDetails vd = null;
            try
            {
                if (pProvider == "UKVD")
                {
                    // The keys are stored encrypted and decrypted with NorteVo.TDES. Test
                    // mode picks the test key instead of the live key.
                    var ukvd_key_test_txt = "ENCRYPTED_UKVD_API_KEY_TEST";
                    var ukvd_key_live_txt = "ENCRYPTED_UKVD_API_KEY_LIVE";
                    if (pCountryCode == "GBR") vd = LookupVehicle_UKVD_GBR(NorteVo.TDES.DecryptString((pTestMode ? ukvd_key_test_txt : ukvd_key_live_txt).ToString()), pVRN);
                    else if (pCountryCode == "IRL") vd = LookupVehicle_UKVD_IRL(NorteVo.TDES.DecryptString((pTestMode ? ukvd_key_test_txt : ukvd_key_live_txt).ToString()), pVRN);
                }
                else if (pProvider == "DVLA")
                {
                    var dvla_key_test_txt = "ENCRYPTED_DVLA_API_KEY_TEST";
                    var dvla_key_live_txt = "ENCRYPTED_DVLA_API_KEY_LIVE";
                    vd = LookupVehicle_DVLA(NorteVo.TDES.DecryptString((pTestMode ? dvla_key_test_txt : dvla_key_live_txt).ToString()), pVRN);
                }
                else if (pProvider == "MOTAPI" || pProvider == "RS" || pProvider == "RegCheck")
                {
                    vd = VehicleLookup_MOTAPI(pDVSAMOTAccessToken, pVRN);
                }
                // Always verifies registration with DVLA
                try
                {
                    var dvla_key_test_txt = "ENCRYPTED_DVLA_API_KEY_TEST";
                    var dvla_key_live_txt = "ENCRYPTED_DVLA_API_KEY_LIVE";
                    // The result in data is not used, and the empty catch drops any error, so this
                    // call never changes the return value or makes the method fail. When the
                    // provider is DVLA, the DVLA service is called twice.
                    var data = LookupVehicle_DVLA(NorteVo.TDES.DecryptString((pTestMode ? dvla_key_test_txt : dvla_key_live_txt).ToString()), pVRN);
                }
                catch (Exception ex)
                {

                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error Getting Vehicle Details. Message:" + ex.Message);
            }
            return vd;
        }

        /// <summary>
        /// Calls the UKVD VehicleData package for a GB registration. The base URL comes from the
        /// UKVDBaseURL app setting, with a built-in fallback. The VRN and key are placed into the
        /// query string by string.Format without escaping.
        /// </summary>
        private VehicleDetails LookupVehicle_UKVD_GBR(string pAPIKey, string pVRN)
        {
            var vd = new VehicleDetails();
            // Title casing follows the current thread's culture, so the output can differ between
            // cultures.
            System.Globalization.CultureInfo cultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture;
            System.Globalization.TextInfo textInfo = cultureInfo.TextInfo;

            string url = string.Format((System.Configuration.ConfigurationManager.AppSettings["UKVDBaseURL"] ?? "https://uk1.ukvehicledata.co.uk") + "/api/datapackage/{0}?v=2&api_nullitems=1&key_vrm={1}&auth_apikey={2}", "VehicleData", pVRN, pAPIKey);
            var request = System.Net.WebRequest.Create(url);
            
            // GetResponse is synchronous and throws a WebException for error HTTP statuses, so
            // those replies never reach the status check below.
            var response = (HttpWebResponse)request.GetResponse();
            string data;
            using (var sr = new StreamReader(response.GetResponseStream()))
            {
                data = sr.ReadToEnd();
            }

            var errors = new List<string>();

            // The Error handler marks each failing member as handled. A malformed field is then
            // skipped and left at its default instead of aborting the whole parse.
            var resultObject = JsonConvert.DeserializeObject<UKVDResponse>(data, new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore,
                Error = (sender, earg) =>
                {
                    errors.Add(earg.ErrorContext.Member.ToString());
                    earg.ErrorContext.Handled = true;
                }
            });


            // Any StatusCode other than Success becomes an exception whose message is
            // StatusMessage and StatusInformation joined by a colon.
            if (resultObject.Response.StatusCode == "Success")
            {
                vd.vrn = resultObject.Response.DataItems.vehicleRegistration.Vrm;
                // Lowercasing first matters because ToTitleCase leaves all-capital words
                // unchanged. For example, BLUE would stay BLUE, but blue becomes Blue.
                vd.make = textInfo.ToTitleCase(resultObject.Response.DataItems.vehicleRegistration.Make.ToLower());
                vd.model = textInfo.ToTitleCase(resultObject.Response.DataItems.vehicleRegistration.Model.ToLower());
                vd.colour = textInfo.ToTitleCase(resultObject.Response.DataItems.vehicleRegistration.Colour.ToLower());
                // DoorPlanLiteral is not lowercased first, so any all-capital words in it keep
                // their capitals.
                vd.bodyType = textInfo.ToTitleCase(resultObject.Response.DataItems.vehicleRegistration.DoorPlanLiteral);
                vd.engineSize = resultObject.Response.DataItems.vehicleRegistration.EngineCapacity;
                vd.year = resultObject.Response.DataItems.vehicleRegistration.YearOfManufacture;
                vd.FuelType = textInfo.ToTitleCase(resultObject.Response.DataItems.vehicleRegistration.FuelType.ToLower());
                vd.transmission = resultObject.Response.DataItems.vehicleRegistration.Transmission;
                // VIN takes the VinLast5 field here, whereas the Irish lookup fills it from
                // ChassisNumber.
                vd.VIN = resultObject.Response.DataItems.vehicleRegistration.VinLast5;
                vd.UKVD_technicalDetails = resultObject.Response.DataItems.technicalDetails;
                vd.UKVD_classificationDetails = resultObject.Response.DataItems.classificationDetails;
                vd.UKVD_vehicleStatus = resultObject.Response.DataItems.vehicleStatus;
                vd.UKVD_vehicleHistory = resultObject.Response.DataItems.vehicleHistory;
                vd.UKVD_vehicleRegistration = resultObject.Response.DataItems.vehicleRegistration;
                vd.UKVD_smmtDetails = resultObject.Response.DataItems.smmtDetails;
            }
            else
            {
                string sErrors = "";
                sErrors = resultObject.Response.StatusMessage + ":" + resultObject.Response.StatusInformation;
                throw new Exception(sErrors);
            }
            return vd;
        }

        /// <summary>
        /// Irish variant of the GB lookup, with the same request, parsing and status handling. It
        /// uses the VehicleDataIRL package and reads roiVehicleDetails. Body type is lowercased
        /// before title casing here, and only the raw Irish block is attached to the result.
        /// </summary>
        private VehicleDetails LookupVehicle_UKVD_IRL(string pAPIKey, string pVRN)
        {
            var vd = new VehicleDetails();
            System.Globalization.CultureInfo cultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture;
            System.Globalization.TextInfo textInfo = cultureInfo.TextInfo;

            string url = string.Format((System.Configuration.ConfigurationManager.AppSettings["UKVDBaseURL"] ?? "https://uk1.ukvehicledata.co.uk") + "/api/datapackage/{0}?v=2&api_nullitems=1&key_vrm={1}&auth_apikey={2}", "VehicleDataIRL", pVRN, pAPIKey);
            var request = System.Net.WebRequest.Create(url);

            var response = (HttpWebResponse)request.GetResponse();
            string data;
            using (var sr = new StreamReader(response.GetResponseStream()))
            {
                data = sr.ReadToEnd();
            }

            var errors = new List<string>();

            var resultObject = JsonConvert.DeserializeObject<UKVDResponse>(data, new JsonSerializerSettings
            {
                NullValueHandling = NullValueHandling.Ignore,
                Error = (sender, earg) =>
                {
                    errors.Add(earg.ErrorContext.Member.ToString());
                    earg.ErrorContext.Handled = true;
                }
            });

            if (resultObject.Response.StatusCode == "Success")
            {
                vd.vrn = resultObject.Response.DataItems.roiVehicleDetails.Registration;
                vd.make = textInfo.ToTitleCase(resultObject.Response.DataItems.roiVehicleDetails.Make.ToLower());
                vd.model = textInfo.ToTitleCase(resultObject.Response.DataItems.roiVehicleDetails.Model.ToLower());
                vd.colour = textInfo.ToTitleCase(resultObject.Response.DataItems.roiVehicleDetails.Colour.ToLower());
                vd.bodyType = textInfo.ToTitleCase(resultObject.Response.DataItems.roiVehicleDetails.BodyType.ToLower());
                vd.engineSize = resultObject.Response.DataItems.roiVehicleDetails.EngineCapacity;
                vd.year = resultObject.Response.DataItems.roiVehicleDetails.BuildYear;
                vd.FuelType = textInfo.ToTitleCase(resultObject.Response.DataItems.roiVehicleDetails.FuelType.ToLower());
                vd.transmission = resultObject.Response.DataItems.roiVehicleDetails.Transmission;
                vd.VIN = resultObject.Response.DataItems.roiVehicleDetails.ChassisNumber;
                vd.UKVD_roiVehicleDetails = resultObject.Response.DataItems.roiVehicleDetails;
            }
            else
            {
                string sErrors = "";
                sErrors = resultObject.Response.StatusMessage + ":" + resultObject.Response.StatusInformation;
                throw new Exception(sErrors);
            }
            return vd;
        }

        /// <summary>
        /// Posts the registration to the vehicle enquiry endpoint through baseApiCaller, with the
        /// base URL taken from the DVLABaseURL setting or a fallback. Model and bodyType are never
        /// set, so they stay null for this provider.
        /// </summary>
        private VehicleDetails LookupVehicle_DVLA(string pAPIKey, string pVRN)
        {
            var vd = new VehicleDetails();
            try
            {
                var reqDVLA = new DVLARequest();
                reqDVLA.registrationNumber = pVRN;
                var baseApi = new baseAPI.baseApiCaller(System.Configuration.ConfigurationManager.AppSettings["DVLABaseURL"] ?? "https://driver-vehicle-licensing.api.gov.uk", null, pAPIKey, null, null);
                var resDVLA = baseApi.Post<DVLA>("/vehicle-enquiry/v1/vehicles", reqDVLA, false);

                vd.vrn = resDVLA.registrationNumber;
                // Engine size and year are converted to text to fit the string fields of
                // VehicleDetails.
                vd.engineSize = resDVLA.engineCapacity.ToString();
                vd.FuelType = resDVLA.fuelType;
                vd.colour = resDVLA.colour;
                vd.make = resDVLA.make;
                vd.year = resDVLA.yearOfManufacture.ToString();
                try
                {
                    // A yyyy-MM-dd value is rewritten as the day without a leading zero, the full
                    // month name and the year; for example, a day of 05 becomes 5. The month name
                    // follows the current culture, because ToString is given no culture.
                    DateTime date;
                    // A missing or malformed date leaves MOTExpiryDate unset.
                    if (DateTime.TryParseExact(resDVLA.motExpiryDate, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out date))
                        vd.MOTExpiryDate = date.ToString("d MMMM yyyy"); 
                }
                catch (Exception e2)
                {

                }
                

                return vd;
            }
            catch (BaseAPICallerException baceException)
            {
                // Both catches rethrow, so any failure here reaches LookupVehicle, which wraps it
                // in its own message.
                throw baceException;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Reads vehicle details from the MOT history service using a DVSA access token. If the
        /// service returns null, this method still returns an empty VehicleDetails rather than
        /// null, so LookupVehicle passes it on with every field unset.
        /// </summary>
        private VehicleDetails VehicleLookup_MOTAPI(string pDVSAAccessToken, string pVRN)
        {
            var vehDetails = new VehicleDetails();
            try
            {

                System.Globalization.CultureInfo cultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture;
                System.Globalization.TextInfo textInfo = cultureInfo.TextInfo;

                var motAPI = new MOTHistory.MOTAPI();
                var motHistoryserv = motAPI.getMOTHistory(pDVSAAccessToken, pVRN);
                if (motHistoryserv != null)
                {
                    vehDetails.vrn = motHistoryserv.registration;
                    vehDetails.engineSize = motHistoryserv.engineSize;
                    vehDetails.FuelType = textInfo.ToTitleCase(motHistoryserv.fuelType.ToLower());
                    vehDetails.colour = textInfo.ToTitleCase(motHistoryserv.primaryColour.ToLower());
                    vehDetails.make = textInfo.ToTitleCase(motHistoryserv.make.ToLower());
                    vehDetails.model = textInfo.ToTitleCase(motHistoryserv.model.ToLower());
                    // Only the year of the registration date is kept, as four digits.
                    vehDetails.year = motHistoryserv.dateofRegistration.ToString("yyyy");
                    if (motHistoryserv.motTests.Count > 0)
                    {
                        // The expiry comes from the first test, in list order, whose result is
                        // PASSED. If no test passed, MOTExpiryDate stays null.
                        var curmot = motHistoryserv.motTests.FirstOrDefault(m => m.testResult == "PASSED");
                        if(curmot!= null) vehDetails.MOTExpiryDate = curmot.dateExpiryDate.ToString("d MMMM yyyy");
                    }
                }
                return vehDetails;
            }
            catch (BaseAPICallerException baceException)
            {
                throw baceException;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


    }
}

/*
 * Fetches a vehicle's MOT test history by registration and maps the JSON onto motHistoryResponse,
 * whose motTests list holds MotTest entries and their Defect lists. getMOTHistory sends one GET
 * with an API key header and a bearer token, reads the whole body as text and deserializes it,
 * tolerating individual bad fields. Transport failures reach the caller as a plain Exception
 * wrapping the WebException. The response classes keep dates as strings with DateTime views that
 * parse them in fixed formats.
 */
using System;
using System.IO;
using System.Net;
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Windows.Forms;
using NorteVo;
using System.Web.Script.Serialization;
using System.ComponentModel.DataAnnotations;
using System.Web.UI.WebControls;
using System.Globalization;
using Newtonsoft.Json.Serialization;

namespace SOLMELIN.MOTHistory
{
    //=================================================================
    //Main API class
    //=================================================================
    public class MOTAPI
    {
        /// <summary>
        /// Neither argument is checked. vrn is appended to the path unescaped, so spaces or slashes
        /// in it change the URL path. An empty or expired token comes back as an HTTP error.
        /// </summary>
        public motHistoryResponse getMOTHistory(string pDVSAMOTAccessToken, string vrn)
        {
            //M1 Prod Value
            string baseURL = System.Configuration.ConfigurationManager.AppSettings["MOTHistoryBaseURL"] ?? @"https://history.mot.api.gov.uk/";

            // baseURL comes from the MOTHistoryBaseURL setting when present. The path is
            // concatenated directly, so the base must end with a slash.
            try
            {
                //Get MOT history
                WebRequest request = WebRequest.Create(baseURL + "v1/trade/vehicles/registration/" + vrn);
                // Clearing the proxy skips the system proxy lookup before sending.
                request.Proxy = null;
                request.Headers.Add("x-api-key", "YOUR_DVSA_API_KEY");  //DVSA PROD Key
                request.Headers.Add("Authorization", "Bearer " + pDVSAMOTAccessToken);

                request.ContentType = "application/json";
                request.Method = "GET";

                string responseText = null;
                // GetResponse throws WebException for any non-success status, so code past here
                // only sees successful replies.
                var response = (HttpWebResponse)request.GetResponse();

                using (var streamReader = new StreamReader(response.GetResponseStream()))
                {
                    responseText = streamReader.ReadToEnd();
                }

                List<string> errors = new List<string>();

                // NullValueHandling.Ignore leaves properties at their defaults when the JSON holds
                // null. The Error handler records the member name, or the whole context when no
                // member is known, and sets Handled. A field of the wrong type therefore stays
                // unset and deserialization carries on instead of throwing.
                motHistoryResponse m = JsonConvert.DeserializeObject<motHistoryResponse>(responseText, new JsonSerializerSettings
                {
                    NullValueHandling = NullValueHandling.Ignore,
                    Error = delegate (object sender, Newtonsoft.Json.Serialization.ErrorEventArgs earg)
                    {
                        if (earg.ErrorContext.Member == null) errors.Add(earg.ErrorContext.ToString());
                        else errors.Add(earg.ErrorContext.Member.ToString());
                        earg.ErrorContext.Handled = true;
                    }

                });

                //Return
                return m;
            }
            catch (WebException ex)
            {
                // ex.Response is null when no HTTP reply arrived, for example on a failed
                // connection, and then the original message is kept. Otherwise the status
                // description, such as "Not Found" for a 404, becomes the message, with the
                // WebException as the inner exception.
                var httpResponse = (HttpWebResponse)ex.Response;
                if (httpResponse == null) throw new Exception(ex.Message, ex);
                throw new Exception(httpResponse.StatusDescription, ex);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }

    //=================================================================
    //Vehicle related classes
    //=================================================================
    public class Defect
    {
        public bool dangerous { get; set; }
        public string text { get; set; }
        public string type { get; set; }
    }

    public class MotTest
    {
        /// <summary>
        /// Typed as object so any JSON value here deserializes without error.
        /// </summary>
        public object registrationAtTimeOfTest { get; set; }
        public string motTestNumber { get; set; }
        public string completedDate { get; set; }
        public string expiryDate { get; set; }
        public string odometerValue { get; set; }
        public string odometerUnit { get; set; }
        public string odometerResultType { get; set; }
        public string testResult { get; set; }
        public string dataSource { get; set; }
        public List<Defect> defects { get; set; }

        /// <summary>
        /// Needs exactly three fractional digits and a trailing Z, or ParseExact throws
        /// FormatException. The Z is matched as a literal, so the result has
        /// DateTimeKind.Unspecified and is not converted from UTC.
        /// </summary>
        public DateTime dateCompletedDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(completedDate)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(completedDate, "yyyy-MM-dd'T'HH:mm:ss.fff'Z'", provider);
                }
                else return new DateTime();
            }
            // Never stores null: assigning DateTime.MinValue writes its formatted text, which
            // parses back as MinValue.
            set { completedDate = value.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", CultureInfo.InvariantCulture); }
        }

        public DateTime dateExpiryDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(expiryDate)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(expiryDate, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { expiryDate = value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
    }

    /// <summary>
    /// Only firstUsedDate and registrationDate get DateTime views. manufactureDate,
    /// hasOutstandingRecall and the rest stay as text.
    /// </summary>
    public class motHistoryResponse
    {
        public string registration { get; set; }
        public string make { get; set; }
        public string model { get; set; }
        public string firstUsedDate { get; set; }
        public string fuelType { get; set; }
        public string primaryColour { get; set; }
        public string registrationDate { get; set; }
        public string manufactureDate { get; set; }
        public string engineSize { get; set; }
        public string hasOutstandingRecall { get; set; }
        public List<MotTest> motTests { get; set; }

        public DateTime dateFirstUsedDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(firstUsedDate)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(firstUsedDate, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { firstUsedDate = value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }

        public DateTime dateofRegistration
        {
            get
            {
                if (!(string.IsNullOrEmpty(registrationDate)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(registrationDate, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { registrationDate = value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
    }
}

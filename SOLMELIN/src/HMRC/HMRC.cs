using System;
using System.Net;
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Windows.Forms;
using System.Linq;
using NorteVo;
using System.Web.Script.Serialization;
using System.ComponentModel.DataAnnotations;
using System.Web.UI.WebControls;
using System.Collections.Concurrent;
using Newtonsoft.Json.Serialization;
using System.Security.Cryptography;

namespace SOLMELIN.HMRC
{
    /// <summary>
    /// Holds the user record returned when a test user is created. Each identifier is null when the
    /// response does not include it.
    /// </summary>
    public class createUserResponse
    {
        public string userId { get; set; }
        public string password { get; set; }
        public string userFullName { get; set; }
        public string emailAddress { get; set; }
        public OrganisationDetails organisationDetails { get; set; }
        public IndividualDetails individualDetails { get; set; }
        public string saUtr { get; set; }
        public string nino { get; set; }
        public string empRef { get; set; }
        public string ctUtr { get; set; }
        public string vrn { get; set; }
        public string mtdItId { get; set; }
        public string lisaManagerReferenceNumber { get; set; }
        public string secureElectronicTransferReferenceNumber { get; set; }
        public string pensionSchemeAdministratorIdentifier { get; set; }
        public string eoriNumber { get; set; }
        public string agentServicesAccountNumber { get; set; }
    }

    /// <summary>
    /// Organisation part of a created user; the name and address are taken as returned.
    /// </summary>
    public class OrganisationDetails
    {
        public string name { get; set; }
        public Address address { get; set; }
    }

    /// <summary>
    /// One entry in the error list of an errorResponse.
    /// </summary>
    public class Error
    {
        public string Code { get; set; }
        public string statusCode { get; set; }
        public string message { get; set; }
        public string path { get; set; }
    }

    /// <summary>
    /// Top-level error body. The errors list is null when the response has no nested errors.
    /// </summary>
    public class errorResponse
    {
        public string Code { get; set; }
        public string statusCode { get; set; }
        public string message { get; set; }
        public List<Error> errors { get; set; }
    }

    public class HMRCFraudHeaders
    {
        /// <summary>
        /// Adds the fraud-prevention headers to the supplied collection and returns that same
        /// collection, so the caller's headers are changed in place. Call it once per request:
        /// WebHeaderCollection.Add appends to an existing name instead of replacing it, so a second
        /// call puts duplicate values on every header. pDeviceGUID, pApplicationName and
        /// pApplicationLicence are passed to Uri.EscapeDataString, which throws on null, so all
        /// three must be set. The screen and window sizes are written exactly as given, with no
        /// range check.
        /// </summary>
        public static WebHeaderCollection Addfraudheaders(WebHeaderCollection headers, string pUser, string pDeviceGUID, string pApplicationName, string pApplicationVersion, string pApplicationLicence, int pScreenWidth, int pScreenHeight, int pFormWidth, int pFormHeight)
        {
            //=========================================================================================================================================
            //ADD HMRC HEADER TO REQUEST
            //Gov-Client-Connection-Method: This identifies only how calls are being made to HMRC. It gives no information about the connection from the users device to your product.
            //Gov-Client-Device-ID: It should not rely on any personal data about the user, such as their email address or MAC Address.
            //Gov-Client-User-IDs: This relates to vendor specific user IDs for the end user. These are not valid personal identifiers such as NI numbers or user email addresses.
            //Gov-Vendor-Version: Version numbers must not include version or build numbers of any underlying software or web browsers.
            //Gov-Client-Public-IP-Timestamp: The time must be sent in absolute universal time (UTC). It must be in RFC 3339 format with millisecond precision.
            //Gov-Client-Local-IPs: All IP addresses should not include port numbers.
            //=========================================================================================================================================
            //GOV-CLIENT-CONNECTION-METHOD
            //-----------------------------------
            //Use values from Table 8 in documentation. We should always use value of DESKTOP_APP_DIRECT

            //GOV-CLIENT-DEVICE-ID
            //--------------------
            //This is a property of the software package such as a device id. The device ID must be a stable and unique identifier for the device that the user is connecting from.
            //The device ID and connection method, along with User IDs should be used to uniquely identify users.
            //The Gov-Client-Device-ID can be a value which is specific to a particular browser or installation of a client. The same Gov-Client-Device-ID should be used for ALL requests from that browser or installation.

            //GOV-CLIENT-USER-IDS
            //-------------------
            //The values passed in this header are specific to the solution owned by the software house company.

            //GOV-CLIENT-TIMESTAMP     -     Set to time when we submit. No longer needed.
            //------------------------

            //GOV-CLIENT-PUBLIC-IP-TIMESTAMP       -        No longer needed
            //-------------------------------

            //GOV-CLIENT-LOCAL-IPS
            //--------------------
            //Desktop - The IP address of the computer running the application

            //GOV-CLIENT-{SCREENS}
            //--------------------
            //Desktop - Applications that run our software

            //GOV-CLIENT-{WINDOW-SIZE}
            //--------------------
            //Desktop - This will be the part of the screen that the application occupies

            //GOV-CLIENT-USER-AGENT
            //-----------------------------------------
            //Desktop - Operating system and device details of the computer running the application

            //=========================================================================================
            //FRAUD PREVENTION LIVE VALIDATION REQUIREMENTS (Required before Production Activation)
            //=========================================================================================
            //When using an agent GREDs you will sometimes have multiple products connecting to your service. 
            //For example you might have a Bookkeeping product that generates transactions that are submitted by your agent services tax returns product.
            //You can send information about all of the concerned products and add information to the request.
            //e.g. if you are like a Bookkeeping product, or in some other way related to the tax return product (such as part of the chain of software that has led to the creation of the authorised tax return), you must add a header like so:
            //  Gov-Vendor-Version	Bookery=1.0.2&TaxReturnVendor=2.28.5 - Note how the local product is acknowledged and shown in the first position within the header.

            string pHMRCIPAddress = Network.GetInternalIP();
            // The external address is looked up here but none of the headers below sends it.
            string pExternalIPAddress = Network.GetExternalIP();
            string pOSVersion = Environment.OSVersion.ToString();
            string pMACAddress = Network.GetMacAddress();

            // When no application user is supplied, the Windows login name becomes the user
            // identifier in Gov-Client-User-IDs, so that header always carries an os= value.
            string pLocalUser = null;
            if (pUser == null) pLocalUser = Environment.UserName;
            else pLocalUser = pUser;

            //Get manufacturer
            string pManufacturer = null;
            // A failed system property lookup must not stop the submission, so any exception is
            // replaced with "Unknown" and the User-Agent header always gets a manufacturer value.
            try
            {
                pManufacturer = Utils.GetWindowsComputerSystemProperty("Manufacturer");
            }
            catch (Exception)
            {
                pManufacturer = "Unknown";
            }

            //Get device model
            string pDeviceModel = null;
            // The model lookup is guarded the same way as the manufacturer, so the User-Agent
            // header always has a device-model part even when the lookup throws.
            try
            {
                pDeviceModel = Utils.GetWindowsComputerSystemProperty("Model");
            }
            catch (Exception)
            {
                pDeviceModel = "Unknown";
            }

            //GOV-CLIENT-CONNECTION-METHOD
            headers.Add("Gov-Client-Connection-Method", "DESKTOP_APP_DIRECT");

            //GOV-CLIENT-DEVICE-ID - MUST be URLEncoded
            headers.Add("Gov-Client-Device-ID", Uri.EscapeDataString(pDeviceGUID));

            //GOV-CLIENT-USER-IDS
            headers.Add("Gov-Client-User-IDs", "os=" + Uri.EscapeDataString(pLocalUser));

            //GOV-CLIENT-TIMESTAMP
            //We no longer need to send this to HMRC

            //GOV-CLIENT-PUBLIC-IP-TIMESTAMP
            //No longer needed

            //GOV-CLIENT-LOCAL-IPS-TIMESTAMP
            headers.Add("Gov-Client-Local-IPs-Timestamp", DateTime.Now.ToUniversalTime().ToString("yyyy'-'MM'-'dd'T'HH':'mm':'ss'.'fff'Z'"));

            //GOV-CLIENT-TIMEZONE
            headers.Add("Gov-Client-Timezone", "UTC+00:00");

            //GOV-CLIENT-LOCAL-IPS - Comma separated, must not include port numbers
            headers.Add("Gov-Client-Local-IPs", pHMRCIPAddress);

            //GOV-CLIENT-SCREENS
            // width=3840&height=2160&scaling-factor=2&colour-depth=30
            headers.Add("Gov-Client-Screens", "width=" + pScreenWidth + "&height=" + pScreenHeight + "&scaling-factor=1&colour-depth=24");

            //GOV-CLIENT-WINDOW-SIZE
            // width=3840&height=2160
            headers.Add("Gov-Client-Window-Size", "width=" + pFormWidth + "&height=" + pFormHeight);

            //GOV-CLIENT-USER-AGENT
            //This value must be URL encoded in USER-AGENT
            headers.Add("Gov-Client-User-Agent", "os-family=Windows&os-version=" + Uri.EscapeDataString(pOSVersion) + "&device-manufacturer=" + Uri.EscapeDataString(pManufacturer) + "&device-model=" + Uri.EscapeDataString(pDeviceModel));

            //Always send Gov-Client-Multi-Factor blank because it was not supported in VAT API.
            headers.Add("Gov-Client-Multi-Factor", "");

            //"GOV-VENDOR-" headers
            headers.Add("Gov-Vendor-Product-Name", Uri.EscapeDataString(pApplicationName));
            // Only the product name is escaped, so the version string must not contain '&' or '='.
            // For example, a product "My App" at version 2.1 is sent as "My%20App=2.1".
            headers.Add("Gov-Vendor-Version", Uri.EscapeDataString(pApplicationName) + "=" + pApplicationVersion);
            // The licence is encrypted first and then escaped, because the encrypted text can
            // contain characters such as '+', '/' or '=' that would otherwise break the name=value
            // format.
            headers.Add("Gov-Vendor-License-IDs", Uri.EscapeDataString(pApplicationName) + "=" + Uri.EscapeDataString(TDES.EncryptString(pApplicationLicence)));

            //Add in MAC Address if not blank - mandatory for multiple MAC addresses
            if (pMACAddress == null || pMACAddress == "") headers.Add("Gov-Client-MAC-Addresses", "");
            else headers.Add("Gov-Client-MAC-Addresses", Uri.EscapeDataString(pMACAddress));

            //Return
            return headers;
        }
    }

    /// <summary>
    /// Exception type that callers can catch on its own to handle authorisation failures separately
    /// from other errors.
    /// </summary>
    public class UnauthorisedException : Exception
    {
        public UnauthorisedException()
        {
        }

        public UnauthorisedException(string message)
            : base(message)
        {
        }

        public UnauthorisedException(string message, Exception inner)
            : base(message, inner)
        {
        }
    }
}

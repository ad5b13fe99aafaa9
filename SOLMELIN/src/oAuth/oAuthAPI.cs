/*
 * Obtains OAuth 2.0 access tokens. The client-credentials, authorization-code and refresh-token
 * methods each fill a tokenRequest with their grant type and fields and pass it to GetTheToken.
 * GetTheToken posts those fields as a form and deserializes the JSON reply into a tokenResponse.
 * GetXeroTokenAsync uses the Xero SDK's client-credentials call instead and keeps its result in
 * the static LastXeroToken. No other token is cached, and refreshing is up to the caller through
 * RefreshToken.
 */
using System;
using System.Threading.Tasks;
using System.Net;
using System.Collections.Specialized;

using NorteVo;
using Xero.NetStandard.OAuth2.Client;
using Xero.NetStandard.OAuth2.Config;

namespace SOLMELIN.oAuth
{
    public class oAuthAPI
    {
        /// <summary>
        /// The token last fetched by GetXeroTokenAsync; XeroAPI's calls that take no token use it.
        /// </summary>
        public static tokenResponse LastXeroToken { get; private set; }

        /// <summary>
        /// scope goes straight into the Xero configuration, so it must cover every later call. If
        /// the request fails, the exception propagates and LastXeroToken keeps the previous token.
        /// </summary>
        public async Task<tokenResponse> GetXeroTokenAsync(string scope, string client_id, string client_secret)
        {
            try
            {
                //Get Xero token
                // Create XeroConfiguration using the supplied settings.
                XeroConfiguration XeroConfig = new XeroConfiguration
                {
                    ClientId = client_id,
                    ClientSecret = client_secret,
                    Scope = scope
                };
                // Create client that we'll use for auth flow later.
                XeroClient client = new XeroClient(XeroConfig);

                var xeroToken = await client.RequestClientCredentialsTokenAsync(true);

                //Populate in response
                tokenResponse resp = new tokenResponse();
                resp.access_token = xeroToken.AccessToken;
                // DateTime.ToString() uses the current culture's format, so anything that parses
                // expires_on must use the same culture.
                resp.expires_on = xeroToken.ExpiresAtUtc.ToString();
                // Static, so every oAuthAPI instance shares it and each successful call replaces
                // it.
                LastXeroToken = resp;

                //Return
                return resp;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Only GetClaimsPortalToken sets this. In every other request software_house_id stays
        /// empty, so GetTheToken leaves it out.
        /// </summary>
        public const string ClaimsPortalSoftwareHouseID = "YOUR_SOFTWARE_HOUSE_ID";

        /// <summary>
        /// Called with four strings, this overload takes the fourth as scope. Called with five, the
        /// authorization-code overload below is chosen, which takes the code first.
        /// </summary>
        public tokenResponse GetToken(string auth_uri, string client_id, string client_secret, string scope = "api")
        {
            try
            {
                tokenRequest TokenRequest = new tokenRequest();

                TokenRequest.auth_uri = auth_uri;
                TokenRequest.client_id = client_id;
                TokenRequest.client_secret = client_secret;
                TokenRequest.grant_type = "client_credentials";
                TokenRequest.scope = scope;

                return GetTheToken(TokenRequest);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public tokenResponse GetClaimsPortalToken(string auth_uri, string client_id, string client_secret, string scope = "api")
        {
            try
            {
                tokenRequest TokenRequest = new tokenRequest();

                TokenRequest.auth_uri = auth_uri;
                TokenRequest.client_id = client_id;
                TokenRequest.client_secret = client_secret;
                TokenRequest.grant_type = "client_credentials";
                TokenRequest.scope = scope;
                TokenRequest.software_house_id = ClaimsPortalSoftwareHouseID;

                return GetTheToken(TokenRequest);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// base_URL is joined directly with "oauth/token", so ".../v1/" becomes
        /// ".../v1/oauth/token". Without the trailing slash the path is wrong.
        /// </summary>
        public tokenResponse GetToken(string authcode, string base_URL, string client_id, string client_secret, string redirect_uri)
        {
            try
            {
                tokenRequest TokenRequest = new tokenRequest();

                TokenRequest.auth_uri = base_URL + @"oauth/token";
                TokenRequest.client_id = client_id;
                TokenRequest.client_secret = client_secret;
                TokenRequest.grant_type = "authorization_code";
                TokenRequest.redirect_uri = redirect_uri;
                TokenRequest.code = authcode;

                return GetTheToken(TokenRequest);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// No scope is sent, so under OAuth 2.0 the refreshed token carries the scope originally
        /// granted.
        /// </summary>
        public tokenResponse RefreshToken(string refreshtoken, string base_URL, string client_id, string client_secret, string redirect_uri)
        {
            try
            {
                tokenRequest TokenRequest = new tokenRequest();

                TokenRequest.auth_uri = base_URL + @"oauth/token";
                TokenRequest.client_id = client_id;
                TokenRequest.client_secret = client_secret;
                TokenRequest.grant_type = "refresh_token";
                TokenRequest.redirect_uri = redirect_uri;
                TokenRequest.refresh_token = refreshtoken;

                return GetTheToken(TokenRequest);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Turning off Expect100Continue on the process-wide ServicePointManager sends the form
        /// body together with the headers. The setting also applies to every later request the
        /// process makes.
        /// </summary>
        private tokenResponse GetTheToken(tokenRequest TokenRequest)
        {
            //Set up web request
            ServicePointManager.Expect100Continue = false;

            using (VELRIDEXWebClient wb = new VELRIDEXWebClient())
            {
                //Reset any proxy URL to null, otherwise WebClient may try to fetch system proxy url and cause a delay on webcalls.
                wb.Proxy = null;

                NameValueCollection data = new NameValueCollection();
                data["client_id"] = TokenRequest.client_id;
                data["client_secret"] = TokenRequest.client_secret;
                data["grant_type"] = TokenRequest.grant_type;
                if (!(string.IsNullOrEmpty(TokenRequest.redirect_uri))) data["redirect_uri"] = TokenRequest.redirect_uri;

                // A refresh token takes precedence: when both a refresh token and a code are set,
                // only refresh_token is sent.
                if (!(string.IsNullOrEmpty(TokenRequest.refresh_token))) data["refresh_token"] = TokenRequest.refresh_token;
                else
                {
                    if (!(string.IsNullOrEmpty(TokenRequest.code))) data["code"] = TokenRequest.code;
                }

                if (!(string.IsNullOrEmpty(TokenRequest.scope))) data["scope"] = TokenRequest.scope;
                if (!(string.IsNullOrEmpty(TokenRequest.software_house_id))) data["software_house_id"] = TokenRequest.software_house_id;

                //Execute WebClient POST request
                var response = wb.UploadValues(TokenRequest.auth_uri, "POST", data);

                //Deserialise webclient response and return
                var serializer = new System.Web.Script.Serialization.JavaScriptSerializer();
                // UploadValues posts the fields form-encoded and throws WebException on a
                // non-success status. The reply bytes are decoded with Encoding.Default, the
                // system ANSI code page on .NET Framework. JavaScriptSerializer then fills
                // tokenResponse, and any field missing from the reply stays null.
                tokenResponse Token = serializer.Deserialize<tokenResponse>(System.Text.Encoding.Default.GetString(response));
                return Token;
            }
        }

        /// <summary>
        /// Client-credentials token for the test authority. Only the secret comes from the caller;
        /// the scope and client id are fixed here, the token endpoint is
        /// the DVSATokenURL setting.
        /// </summary>
        public tokenResponse GetDVSAToken(string client_secret)
        {
            //Always hard coded
            string scope = "https://tapi.dvsa.gov.uk/.default";
            // When the DVSATokenURL setting is absent, the built-in endpoint is used.
            string auth_uri = System.Configuration.ConfigurationManager.AppSettings["DVSATokenURL"] ?? "https://login.microsoftonline.com/a455b827-244f-4c97-b5b4-ce5d13b4d00c/oauth2/v2.0/token";
            string client_id = "YOUR_DVSA_CLIENT_ID";

            try
            {
                tokenRequest TokenRequest = new tokenRequest();

                TokenRequest.auth_uri = auth_uri;
                TokenRequest.client_id = client_id;
                TokenRequest.client_secret = client_secret;
                TokenRequest.grant_type = "client_credentials";
                TokenRequest.scope = scope;

                return GetTheToken(TokenRequest);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}

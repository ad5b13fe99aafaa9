// Stand-in for the Xero SDK (see Config.cs): the token client and the API error.
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json.Linq;
using Xero.NetStandard.OAuth2.Config;
using Xero.NetStandard.OAuth2.Token;

namespace Xero.NetStandard.OAuth2.Client
{
    /// <summary>
    /// A failed call; ErrorCode is the HTTP status (401 bad token, 429 rate limit).
    /// </summary>
    public class ApiException : Exception
    {
        public int ErrorCode { get; }

        public ApiException(int errorCode, string message) : base(message)
        {
            ErrorCode = errorCode;
        }
    }

    public class XeroClient
    {
        internal static readonly HttpClient Http = new HttpClient();
        private readonly XeroConfiguration _config;

        public XeroClient(XeroConfiguration config)
        {
            _config = config;
        }

        /// <summary>
        /// Client-credentials grant. With configureAwaitFalse the awaits inside do not resume on the
        /// caller's context.
        /// </summary>
        public async Task<XeroToken> RequestClientCredentialsTokenAsync(bool configureAwaitFalse)
        {
            var form = new Dictionary<string, string> { { "grant_type", "client_credentials" } };
            if (!string.IsNullOrEmpty(_config.Scope)) form["scope"] = _config.Scope;

            var request = new HttpRequestMessage(HttpMethod.Post, XeroEndpoints.IdentityTokenUrl)
            {
                Content = new FormUrlEncodedContent(form)
            };
            request.Headers.Authorization = new AuthenticationHeaderValue("Basic",
                Convert.ToBase64String(Encoding.UTF8.GetBytes(_config.ClientId + ":" + _config.ClientSecret)));

            using (var response = await Http.SendAsync(request).ConfigureAwait(!configureAwaitFalse))
            {
                string body = await response.Content.ReadAsStringAsync().ConfigureAwait(!configureAwaitFalse);
                if (!response.IsSuccessStatusCode)
                    throw new ApiException((int)response.StatusCode, "Error requesting token: " + body);

                JObject token = JObject.Parse(body);
                return new XeroToken
                {
                    AccessToken = (string)token["access_token"],
                    ExpiresAtUtc = DateTime.UtcNow.AddSeconds((double?)token["expires_in"] ?? 0)
                };
            }
        }
    }
}

namespace Xero.NetStandard.OAuth2.Token
{
    /// <summary>
    /// This token holds only the access token and its expiry. The SDK's token also carries refresh
    /// and ID tokens and the tenant list.
    /// </summary>
    public class XeroToken
    {
        public string AccessToken { get; set; }
        public DateTime ExpiresAtUtc { get; set; }
    }
}

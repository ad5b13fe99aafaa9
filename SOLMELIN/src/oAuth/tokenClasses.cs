namespace SOLMELIN.oAuth
{
    /// <summary>
    /// Fields of an OAuth token request, posted as form fields by oAuthAPI.GetTheToken. Blank
    /// optional fields are not sent.
    /// </summary>
    public class tokenRequest
    {
        public string auth_uri { get; set; }
        public string client_id { get; set; }
        public string client_secret { get; set; }
        public string grant_type { get; set; }
        public string scope { get; set; }
        public string software_house_id { get; set; }
        public string redirect_uri { get; set; }
        public string code { get; set; }
        public string refresh_token { get; set; }
    }

    /// <summary>
    /// The token answer; the names are the JSON keys of the reply.
    /// </summary>
    public class tokenResponse
    {
        public string access_token { get; set; }
        public string expires_on { get; set; }
    }
}

/*
 * Sends one JSON request per call through HttpWebRequest and maps the reply onto the requested
 * type. Get, Post and Delete all go through Send, which joins the base URL and path, adds each
 * credential header that is not empty, writes a UTF-8 JSON body for POST only and reads the reply
 * as UTF-8 text. An error status becomes a BaseAPICallerException built from the reply body, and a
 * blank reply gives default(T) without any parsing.
 */
using System;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;

namespace SOLMELIN.baseAPI
{
    /// <summary>
    /// JSON over HTTP for the REST clients (Claims Portal, OIC, DVLA). Each instance holds the base
    /// URL, the bearer token, the API key (sent as x-api-key), the loginAs user and the proxy
    /// (null: connect directly) it was built with.
    /// </summary>
    public class baseApiCaller
    {
        /// <summary>
        /// Both timeouts are in milliseconds: 100 seconds for ordinary calls and 600 seconds for
        /// file transfers. Send also applies the chosen value to each read and write of the
        /// streams.
        /// </summary>
        private const int DefaultTimeout = 100000;
        // Printable documents and attachments carry whole files.
        private const int FileTransferTimeout = 600000;

        private readonly string baseUrl;
        private readonly string token;
        private readonly string apiKey;
        private readonly string loginAs;
        private readonly IWebProxy proxy;

        public baseApiCaller(string baseUrl, string token, string apiKey, string loginAs, IWebProxy proxy = null)
        {
            this.baseUrl = baseUrl;
            this.token = token;
            this.apiKey = apiKey;
            this.loginAs = loginAs;
            this.proxy = proxy;
        }

        public T Get<T>(string path)
        {
            return Send<T>("GET", path, null, false);
        }

        /// <summary>
        /// fileTransfer: the request or reply carries a file, so the call may take longer.
        /// </summary>
        public T Post<T>(string path, object body = null, bool fileTransfer = false)
        {
            return Send<T>("POST", path, body, fileTransfer);
        }

        public T Delete<T>(string path)
        {
            return Send<T>("DELETE", path, null, false);
        }

        private T Send<T>(string method, string path, object body, bool fileTransfer)
        {
            // Only a trailing slash on the base URL is removed, so path must begin with "/": base
            // "api/v1/" and path "/cases" give "api/v1/cases", while path "cases" would give
            // "api/v1cases".
            var request = (HttpWebRequest)WebRequest.Create(baseUrl.TrimEnd('/') + path);
            request.Method = method;
            request.Proxy = proxy;
            request.Accept = "application/json";
            request.Timeout = fileTransfer ? FileTransferTimeout : DefaultTimeout;
            request.ReadWriteTimeout = request.Timeout;
            if (!string.IsNullOrEmpty(token)) request.Headers["Authorization"] = "Bearer " + token;
            if (!string.IsNullOrEmpty(apiKey)) request.Headers["x-api-key"] = apiKey;
            if (!string.IsNullOrEmpty(loginAs)) request.Headers["loginAs"] = loginAs;

            // Only POST writes a body, and a null body still goes out as zero bytes with
            // Content-Length 0. Get and Delete always pass null.
            if (method == "POST")
            {
                byte[] content = body == null ? new byte[0] : Encoding.UTF8.GetBytes(JsonConvert.SerializeObject(body));
                request.ContentType = "application/json";
                request.ContentLength = content.Length;
                using (var stream = request.GetRequestStream())
                {
                    stream.Write(content, 0, content.Length);
                }
            }

            string text;
            try
            {
                using (var response = (HttpWebResponse)request.GetResponse())
                {
                    text = ReadBody(response);
                }
            }
            catch (WebException ex) when (ex.Response is HttpWebResponse)
            {
                // Only failures that carry an HTTP reply become BaseAPICallerException. Timeouts
                // and connection errors have no response, so they leave this method as
                // WebException.
                using (var response = (HttpWebResponse)ex.Response)
                {
                    throw new BaseAPICallerException(response.StatusCode, ReadBody(response));
                }
            }

            // A blank reply, such as a 204 answer, gives null for reference types and the zero
            // value for value types.
            if (string.IsNullOrWhiteSpace(text)) return default(T);
            return JsonConvert.DeserializeObject<T>(text);
        }

        private static string ReadBody(HttpWebResponse response)
        {
            using (var reader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
            {
                return reader.ReadToEnd();
            }
        }
    }
}

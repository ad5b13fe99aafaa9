using System;
using System.Net;

namespace SOLMELIN.baseAPI
{
    /// <summary>
    /// Thrown by baseApiCaller when the service answers with an error status; carries the status
    /// code and the response body the service sent.
    /// </summary>
    public class BaseAPICallerException : Exception
    {
        public HttpStatusCode StatusCode { get; private set; }
        public string ResponseBody { get; private set; }

        public BaseAPICallerException(HttpStatusCode statusCode, string responseBody)
            : base((int)statusCode + " " + statusCode + ": " + responseBody)
        {
            StatusCode = statusCode;
            ResponseBody = responseBody;
        }
    }
}

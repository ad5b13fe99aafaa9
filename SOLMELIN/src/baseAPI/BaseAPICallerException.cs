using System;
using System.Net;

namespace SOLMELIN.baseAPI
{
    /// <summary>
    /// Thrown by baseApiCaller when the service answers with an error status; carries the status
    /// code. The message is "(status)description", the form the batch compares (e.g. "(404)Case
    /// not found for the given parameter ID - "), with the whole body where it has no description.
    /// </summary>
    public class BaseAPICallerException : Exception
    {
        public HttpStatusCode StatusCode { get; private set; }

        public BaseAPICallerException(HttpStatusCode statusCode, string responseBody)
            : base("(" + (int)statusCode + ")" + Description(responseBody))
        {
            StatusCode = statusCode;
        }

        private static string Description(string responseBody)
        {
            try { return (string)Newtonsoft.Json.Linq.JObject.Parse(responseBody)["description"] ?? responseBody; }
            catch (Exception) { return responseBody; }
        }
    }
}

/*
 * Sends one form-encoded request through a RestSharp client that the caller supplies. The JSON
 * payload goes in a single form parameter and the ident value in a header. An HTTP 200 body is
 * turned into T with Json.NET, and any other status becomes an exception.
 */
using System;
using System.Linq;
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using Newtonsoft.Json;
using RestSharp;
using NorteVo;
using SOLMELIN.baseAPI;

namespace SOLMELIN.beAAPI
{
    public class beAClient
    {
        public T APIExecute<T>(RestClient client, Method method, string endpoint, string bexIdent, string json)
        {
            RestRequest request = null;
            // Stays default(T) unless the 200 branch assigns it, because every other path ends in
            // a throw.
            T response = default(T);
            try
            {
                request = new RestRequest(endpoint, method);
                request.AddHeader("content-type", "application/x-www-form-urlencoded"); 
                request.AddHeader("bex-ident", bexIdent);

                // The JSON string is passed through CryptoUtil.ByteToAsciiUTF8 first, and the
                // result is sent as form field "j".
                string encodedData = CryptoUtil.ByteToAsciiUTF8(json);
                request.AddParameter("j", encodedData, true);

                RestResponse restClientResponse = client.Execute(request);

                // Only an exact 200 counts as success, so 201 or 204 from the server also go to
                // the error branch.
                if (restClientResponse.StatusCode == HttpStatusCode.OK)       // 200 is OK from beA.   
                {
                    response = JsonConvert.DeserializeObject<T>(restClientResponse.Content);
                }
                else
                {

                    // The exception carries only RestSharp's ErrorMessage, which can be null when
                    // the server answered with an error status.
                    throw new Exception(restClientResponse.ErrorMessage, restClientResponse.ErrorException);
                        
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }

            return response;
        }


    }
}

/*
 * Wraps several SMS providers behind methods that either send a message and return the provider's
 * message id, or report the remaining credit or balance. Each provider is reached its own way: the
 * Clockwork client library, a SOAP proxy, and RestSharp JSON calls for two REST services. The send
 * methods signal failure by throwing, while the older credit checks can return 0 instead when told
 * to ignore errors. The REST methods set the process-wide TLS protocol before each call and wrap
 * any failure in a new Exception whose message starts with "An error occurred.".
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using NorteVo.SMS;
using System.Net;
using NorteVo.MessagingServicesProxy;
using RestSharp;
using Clockwork;
using System.Web.Services.Protocols;

namespace NorteVo
{
    /// <summary>
    /// Holds no state; every call receives its own credentials or token, so one instance can serve
    /// any number of calls.
    /// </summary>
    public class SMSUtils
    {
        #region messaging systems
        /// <summary>
        /// The sender is set only when pFrom is non-empty; otherwise the API object's own From is
        /// left unchanged.
        /// </summary>
        public String SendSMS(String pAPIKey, String pPhoneNumber, String pMessage, String pFrom)
        {
            API lAPI = new API(pAPIKey);
            if (!String.IsNullOrEmpty(pFrom)) lAPI.From = pFrom;

            //Initialise the message
            Clockwork.SMS message = new Clockwork.SMS()
            {
                To = pPhoneNumber,
                Message = pMessage
            };

            // Actually send the message
            SMSResult result = lAPI.Send(message);

            // Check the result
            if (result.Success)
                // Say that everything is OK
                return result.ID;
            else
            {
                // Failure is thrown with the provider's error code and message joined into the
                // text; on success the provider's message id is returned.
                throw new Exception("ErrorCode: " + result.ErrorCode + " Error Message: " + result.ErrorMessage);
            }
        }

        public decimal CheckBalance(String pAPIKey, Boolean pIgnoreException)
        {
            decimal lAmount = 0;
            try
            {
                API lAPI = new API(pAPIKey);
                Balance lBalance = lAPI.GetBalance();
                lAmount = lBalance.Amount;
            }
            catch
            {
                // With pIgnoreException true, any failure, including a bad key, returns 0, which
                // looks the same as an empty balance.
                if (!pIgnoreException)
                    throw;
            }

            return lAmount;
        }

        /// <summary>
        /// Sends an SMS message using the dynmark messaging services
        /// </summary>
        /// <param name="pUserName"></param>
        /// <param name="pPassword"></param>
        /// <param name="pPhoneNumber"></param>
        /// <param name="pMessage"></param>
        /// <param name="pFrom"></param>
        /// <returns></returns>
        public String SendSMSDynMark(String pUserName, String pPassword, String pPhoneNumber, String pMessage, String pFrom)
        {
            try
            {
                MessagingServicesWS service = new MessagingServicesWS();
                // Timeout is in milliseconds, so the send waits up to 13 seconds.
                service.Timeout = 13000;
                int messageID = service.SendMessage(pUserName, pPassword, pFrom, pMessage, pPhoneNumber);
                return messageID.ToString(); //Good. Message sent.
            }
            catch (SoapException ex)
            {
                // SOAP faults are matched by text in their message and replaced with short
                // messages; other exception types, such as a network failure, propagate unchanged.
                if (ex.Message.Contains("Unable to logon with credentials"))
                {
                    throw new Exception("Incorrect credentials.");
                }
                else if (ex.Message.Contains("ApiArgumentException"))
                {
                    throw new Exception("An invalid parameter was supplied.");
                }
                else if (ex.Message.Contains("UserCreditsInsufficientException"))
                {
                    throw new Exception("You do not have enough credits.");
                }
                else
                {
                    // No space separates the prefix from the original message.
                    throw new Exception("An error occurred." + ex.Message);
                }
            }
        }

        /// <summary>
        /// Gets the remaining number of credits on your account
        /// </summary>
        /// <param name="pUserName"></param>
        /// <param name="pPassword"></param>
        /// <param name="pIgnoreException"></param>
        /// <returns></returns>
        public decimal CheckCreditDynMark(String pUserName, String pPassword, Boolean pIgnoreException)
        {
            int lCredit = 0;
            try
            {
                MessagingServicesWS service = new MessagingServicesWS();
                // Allows 5 seconds, less than the send; the int credit count is widened to decimal
                // on return.
                service.Timeout = 5000;
                lCredit = service.GetAvailableCredits(pUserName, pPassword);
            }
            catch
            {
                // With pIgnoreException true, a failed lookup returns 0 credits.
                if (!pIgnoreException)
                    throw;
            }

            return lCredit;
        }

        /// <summary>
        /// Gets the remaining number of credits on your account
        /// </summary>
        /// <param name="pUserName"></param>
        /// <param name="pPassword"></param>
        /// <param name="pIgnoreException"></param>
        /// <returns></returns>
        public decimal CheckCreditSdotdigital(String pUserName, String pPassword, Boolean pIgnoreException)
        {
            int lCredit = 0;
            try
            {
                // Same service and call as CheckCreditDynMark, only with the 13-second timeout.
                MessagingServicesWS service = new MessagingServicesWS();
                service.Timeout = 13000;
                lCredit = service.GetAvailableCredits(pUserName, pPassword);
            }
            catch
            {
                if (!pIgnoreException)
                    throw;
            }

            return lCredit;
        }
        #endregion

        #region sdotdigital
        public String SendSMSdotdigital(String pAPISpace, String pToken, String pPhoneNumber, String pMessage, String pFrom)
        {
            try
            {
                // Sets the protocol for the whole process, so it also applies to every connection
                // opened afterwards.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 | SecurityProtocolType.Tls11;
                OneAPIRequest payload = null;

                // Unicode is turned off for the SMS channel options.
                OneAPIRequest.channelOptionsStruct channelOptions = new OneAPIRequest.channelOptionsStruct()
                {
                    sms = new OneAPIRequest.smsChannelOptions() { from = pFrom, allowUnicode = false }
                };


                // Build our payload
                payload = new OneAPIRequest();
                payload.to = new OneAPIRequest.toStruct(pPhoneNumber);
                payload.body = pMessage;
                payload.channelOptions = channelOptions;


                // Send the request to the SMS provider API.
                var client = new RestClient(System.Configuration.ConfigurationManager.AppSettings["ComapiBaseURL"] ?? "https://api.comapi.com/apispaces/");
                // The client above uses the ComapiBaseURL app setting when present, otherwise a
                // fixed default; the API space becomes the first path segment.
                var request = new RestRequest(string.Format("{0}/messages", pAPISpace), RestSharp.Method.Post);
                request.AddHeader("cache-control", "no-cache");
                request.AddHeader("content-type", "application/json");
                request.AddHeader("accept", "application/json");
                // Bearer authentication; the theSMSWorks calls below send the token as given, with
                // no scheme prefix.
                request.AddHeader("authorization", "Bearer " + pToken);

                // serialise the payload for transport (skipping any null fields)
                string requestJSON = JsonConvert.SerializeObject(payload, Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });

                // The body is the JSON text with null fields left out.
                request.AddParameter("application/json", requestJSON, ParameterType.RequestBody);
                var response = client.Execute(request);
                // Only 201 Created counts as success; any other status, even 200, throws with the
                // response body in the message.
                if (response.StatusCode != System.Net.HttpStatusCode.Created)
                {
                    // catch any failure methods from the API and report back
                    throw new InvalidOperationException(string.Format("Call to Comapi failed with status code ({0}), and body: {1}", response.StatusCode, response.Content));
                }
                else
                {
                    // Process the JSON response
                    var errors = new List<string>();
                    // Deserialization errors are recorded and marked handled, so a malformed field
                    // leaves its member unset instead of aborting the whole response.
                    var settings = new JsonSerializerSettings
                    {
                        NullValueHandling = NullValueHandling.Ignore,
                        Error = delegate (object sender, Newtonsoft.Json.Serialization.ErrorEventArgs earg) { errors.Add(earg.ErrorContext.Member.ToString()); earg.ErrorContext.Handled = true; }
                    };

                    OneAPIResponse responseData = JsonConvert.DeserializeObject<OneAPIResponse>(response.Content, settings);
                    client = null;
                    request = null;

                    // An empty body makes responseData null, and the resulting exception is
                    // wrapped by the catch below.
                    return responseData.messageId;
                }
            }
            catch (Exception ex)
            {
                // Wraps everything, including the status failure above, so callers get only the
                // combined message text.
                throw new Exception("An error occurred." + ex.Message);
            }
        }
        #endregion

        #region theSMSWorks
        public Decimal CheckCredittheSMSWorks(String pBaseURL, String pToken)
        {
            decimal lCredit = 0;

            try
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 | SecurityProtocolType.Tls11;
                // Send the request to the SMS provider API.
                var client = new RestClient();
                var request = new RestRequest(string.Format("{0}/credits/balance", pBaseURL), RestSharp.Method.Get);
                request.Method = RestSharp.Method.Get;
                request.AddHeader("cache-control", "no-cache");
                // The token goes into the authorization header as given.
                request.AddHeader("authorization", pToken);
                var response = client.Execute(request);
                // The balance call expects 200 OK; the message carries RestSharp's transport error
                // text, not the response body.
                if (response.StatusCode != System.Net.HttpStatusCode.OK)
                {
                    // catch any failure methods from the API and report back
                    throw new InvalidOperationException(string.Format("Call to API failed with status code ({0}), and body: {1}", response.StatusCode, response.ErrorMessage));
                }
                else
                {
                    // Process the JSON response
                    var errors = new List<string>();
                    var settings = new JsonSerializerSettings
                    {
                        NullValueHandling = NullValueHandling.Ignore,
                        Error = delegate (object sender, Newtonsoft.Json.Serialization.ErrorEventArgs earg) { errors.Add(earg.ErrorContext.Member.ToString()); earg.ErrorContext.Handled = true; }
                    };

                    var responseData = JsonConvert.DeserializeObject<theSMSWorksAPICreditResponse>(response.Content, settings);
                    client = null;
                    request = null;

                    // Returned as read from the JSON; unlike the credit checks above, this method
                    // has no option to return 0 on failure and always throws instead.
                    lCredit = responseData.credits;
                }
            }
            catch (Exception ex)
            {
                throw new Exception("An error occurred." + ex.Message);
            }

            return lCredit;
        }

        public String SendSMStheSMSWorks(String pBaseURL, String pToken, String pPhoneNumber, String pMessage, String pFrom)
        {
            try
            {
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 | SecurityProtocolType.Tls11;
                theSMSWorksAPISendRequest lPayload = null;

                // Build our payload
                lPayload = new theSMSWorksAPISendRequest();
                lPayload.destination = pPhoneNumber;
                lPayload.sender = pFrom;
                lPayload.content = pMessage;


                // Send the request to the SMS provider API.
                var client = new RestClient();
                var request = new RestRequest(string.Format("{0}/message/send", pBaseURL), RestSharp.Method.Get);
                // The request is created as GET and switched to POST before it is sent.
                request.Method = RestSharp.Method.Post;
                request.AddHeader("cache-control", "no-cache");
                request.AddHeader("content-type", "application/json");
                request.AddHeader("accept", "application/json");
                request.AddHeader("authorization", pToken);

                string lMessageJSON = JsonConvert.SerializeObject(lPayload, Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
                // The length counts the UTF-8 bytes of the JSON, not its characters, so text with
                // multi-byte characters is measured correctly.
                request.AddHeader("content-length", System.Text.Encoding.UTF8.GetByteCount(lMessageJSON));
                request.AddParameter("application/json", lMessageJSON, ParameterType.RequestBody);
                var response = client.Execute(request);
                // As with the other REST send, only 201 Created is success.
                if (response.StatusCode != System.Net.HttpStatusCode.Created)
                {
                    // catch any failure methods from the API and report back
                    throw new InvalidOperationException(string.Format("Call to API failed with status code ({0}), and body: {1}", response.StatusCode, response.ErrorMessage));
                }
                else
                {
                    // Process the JSON response
                    var errors = new List<string>();
                    var settings = new JsonSerializerSettings
                    {
                        NullValueHandling = NullValueHandling.Ignore,
                        Error = delegate (object sender, Newtonsoft.Json.Serialization.ErrorEventArgs earg) { errors.Add(earg.ErrorContext.Member.ToString()); earg.ErrorContext.Handled = true; }
                    };

                    var responseData = JsonConvert.DeserializeObject<theSMSWorksAPISendResponse>(response.Content, settings);
                    client = null;
                    request = null;

                    // Returns messageid from the provider's response; an empty body leads to the
                    // wrapped exception below.
                    return responseData.messageid;
                }
            }
            catch (Exception ex)
            {
                throw new Exception("An error occurred." + ex.Message);
            }

        }
        #endregion
    }
}

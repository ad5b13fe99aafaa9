/*
 * Exposes two SOAP operations as typed methods over SoapHttpClientProtocol. Each method packs its
 * arguments, in order, into Invoke and casts the first result to int.
 */
using System.Configuration;
using System.Web.Services;
using System.Web.Services.Protocols;

namespace NorteVo.MessagingServicesProxy
{
    /// <summary>
    /// SOAP client of the DynMark messaging web service. Its address is the appSettings key
    /// MessagingServicesURL.
    /// </summary>
    [WebServiceBinding(Name = "MessagingServicesWSSoap", Namespace = "http://tempuri.org/")]
    public class MessagingServicesWS : SoapHttpClientProtocol
    {
        public MessagingServicesWS()
        {
            // The URL is read once, in the constructor, so a changed setting reaches only
            // instances created afterwards.
            Url = ConfigurationManager.AppSettings["MessagingServicesURL"];
        }

        [SoapDocumentMethod("http://tempuri.org/SendMessage", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public int SendMessage(string userName, string password, string from, string message, string to)
        {
            // The array is sent in this order, so it must match the parameter order of the
            // SendMessage operation.
            object[] results = Invoke("SendMessage", new object[] { userName, password, from, message, to });
            // results[0] is the operation's return value, cast directly to int.
            return (int)results[0];
        }

        [SoapDocumentMethod("http://tempuri.org/GetAvailableCredits", RequestNamespace = "http://tempuri.org/", ResponseNamespace = "http://tempuri.org/", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = SoapParameterStyle.Wrapped)]
        public int GetAvailableCredits(string userName, string password)
        {
            object[] results = Invoke("GetAvailableCredits", new object[] { userName, password });
            return (int)results[0];
        }
    }
}

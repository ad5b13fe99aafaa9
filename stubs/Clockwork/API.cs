// Stand-in for the Clockwork SMS client library (not served by NuGet), written from its callers
// in NorteVo SMSUtils: API(key){From}, Send(SMS) -> SMSResult, GetBalance() -> Balance.
// It posts XML to the base URL of the appSettings key ClockworkBaseURL (default
// http://127.0.0.1:8095/clockwork):
//   POST {base}/xml/send     <Message><Key/><SMS><To/><From/><Content/></SMS></Message>
//                            -> <Message_Resp><SMS_Resp><To/><MessageID/> or <ErrNo/><ErrDesc/></SMS_Resp></Message_Resp>
//   POST {base}/xml/balance  <Balance><Key/></Balance>
//                            -> <Balance_Resp><Balance/> or <ErrNo/><ErrDesc/></Balance_Resp>
using System;
using System.Configuration;
using System.Globalization;
using System.Net;
using System.Text;
using System.Xml.Linq;

namespace Clockwork
{
    public class API
    {
        private readonly string _key;

        public API(string key)
        {
            _key = key;
        }

        public string From { get; set; }

        public SMSResult Send(SMS sms)
        {
            var sent = new XElement("SMS", new XElement("To", sms.To), new XElement("Content", sms.Message));
            if (!string.IsNullOrEmpty(From)) sent.Add(new XElement("From", From));
            XElement resp = Post("xml/send", new XElement("Message", new XElement("Key", _key), sent)).Element("SMS_Resp");
            var result = new SMSResult();
            string errNo = (string)resp.Element("ErrNo");
            if (string.IsNullOrEmpty(errNo))
            {
                result.Success = true;
                result.ID = (string)resp.Element("MessageID");
            }
            else
            {
                result.ErrorCode = int.Parse(errNo, CultureInfo.InvariantCulture);
                result.ErrorMessage = (string)resp.Element("ErrDesc");
            }
            return result;
        }

        public Balance GetBalance()
        {
            XElement resp = Post("xml/balance", new XElement("Balance", new XElement("Key", _key)));
            string errNo = (string)resp.Element("ErrNo");
            if (!string.IsNullOrEmpty(errNo)) throw new Exception("ErrorCode: " + errNo + " Error Message: " + (string)resp.Element("ErrDesc"));
            return new Balance { Amount = decimal.Parse((string)resp.Element("Balance"), CultureInfo.InvariantCulture) };
        }

        private static XElement Post(string path, XElement body)
        {
            // In this stub the target address is read from app settings on every call, falling
            // back to a local address. The Clockwork client sends to Clockwork's own service
            // instead.
            string baseUrl = ConfigurationManager.AppSettings["ClockworkBaseURL"] ?? "http://127.0.0.1:8095/clockwork";
            using (var wc = new WebClient())
            {
                wc.Encoding = Encoding.UTF8;
                wc.Headers[HttpRequestHeader.ContentType] = "text/xml";
                return XElement.Parse(wc.UploadString(baseUrl.TrimEnd('/') + "/" + path, body.ToString(SaveOptions.DisableFormatting)));
            }
        }
    }

    public class SMS
    {
        public string To { get; set; }
        public string Message { get; set; }
    }

    public class SMSResult
    {
        public bool Success { get; set; }
        public string ID { get; set; }
        public int ErrorCode { get; set; }
        public string ErrorMessage { get; set; }
    }

    public class Balance
    {
        public decimal Amount { get; set; }
    }
}

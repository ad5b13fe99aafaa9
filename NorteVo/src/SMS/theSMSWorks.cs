/*
 * Data classes of another SMS service: a credit balance reply, a send request and the send reply
 * with its message ID.
 */
namespace NorteVo.SMS
{
    public class theSMSWorksAPICreditResponse
    {
        public decimal credits { get; set; }
    }

    public class theSMSWorksAPISendRequest
    {
        public string destination { get; set; }
        public string sender { get; set; }
        public string content { get; set; }
    }

    public class theSMSWorksAPISendResponse
    {
        public string messageid { get; set; }
    }
}

/*
 * Data classes for an SMS send call. The request nests the recipient number under to, and the
 * sender and Unicode choice under channelOptions.sms; the reply carries only a message ID.
 */
namespace NorteVo.SMS
{
    /// <summary>
    /// Message request of the dotdigital (Comapi) "One" API.
    /// </summary>
    public class OneAPIRequest
    {
        public toStruct to { get; set; }
        public string body { get; set; }
        public channelOptionsStruct channelOptions { get; set; }

        public class toStruct
        {
            /// <summary>
            /// toStruct has no parameterless constructor, so each recipient is created with its
            /// number.
            /// </summary>
            public toStruct(string pPhoneNumber)
            {
                phoneNumber = pPhoneNumber;
            }

            public string phoneNumber { get; set; }
        }

        public class channelOptionsStruct
        {
            public smsChannelOptions sms { get; set; }
        }

        public class smsChannelOptions
        {
            public string from { get; set; }
            public bool allowUnicode { get; set; }
        }
    }

    public class OneAPIResponse
    {
        public string messageId { get; set; }
    }
}

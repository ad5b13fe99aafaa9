// Example: NorteVo's TDES and SMS calls as a caller makes them. The SMS goes through the Clockwork
// client to the appSetting ClockworkBaseURL (App.config: the web-services stand-in, stubs/WebServices).
// Argument: the Clockwork API key (default: the stand-in's test account, stubs/WebServices/sms.json).
using System;
using NorteVo;

namespace NorteVo.Example
{
    class Program
    {
        static void Main(string[] args)
        {
            string cipher = TDES.EncryptString("smtp.example.test");
            Console.WriteLine("TDES.EncryptString: " + cipher);
            Console.WriteLine("TDES.DecryptString: " + TDES.DecryptString(cipher));

            string key = args.Length > 0 ? args[0] : "CLOCKWORK-TEST-KEY";
            SMSUtils sms = new SMSUtils();
            Console.WriteLine("SMSUtils.SendSMS message ID: " + sms.SendSMS(key, "447700900123", "Your case has been updated", "cManager"));
            Console.WriteLine("SMSUtils.CheckBalance: " + sms.CheckBalance(key, false));
        }
    }
}

using System;
using System.IO;
using System.Net;
using System.Text;
using System.Threading.Tasks;
using NorteVo;
using Xunit;

namespace NorteVo.Tests
{
    public class LicenceTests
    {
        const string Serial = "1234567890123456";
        const string Installed = "2024010112000000";

        static string Ticks9(DateTime d) => d.Ticks.ToString().Substring(0, 9);

        [Fact]
        public void CheckLicenceValid_RefusesExpiredAndForeignCodes()
        {
            string expired = RegistrationInformation.GetActivationCode("Client", "cManager", "5.4", Serial,
                Environment.MachineName, Installed, false, Ticks9(DateTime.Today.AddDays(-2)));
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", expired, Serial, Installed));

            string foreign = RegistrationInformation.GetActivationCode("Client", "cManager", "5.4", Serial,
                "OTHERCOMPUTER", Installed, false, Ticks9(DateTime.Today.AddYears(1)));
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", foreign, Serial, Installed));
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", "garbage", Serial, Installed));
        }

        [Fact]
        public void Activation_FailsWithoutTheLicenceServer()
        {
            var reg = new RegistrationInformation { ClientName = "Client", AppName = "cManager", Version = "5.4", SerialNumber = Serial, InstallDateTime = Installed, ComputerName = "PC1" };
            Assert.False(reg.Activate().RegistrationSuccessful);
            Assert.False(reg.CheckAllStillOK());
        }
    }

    public class TDESTests
    {
        [Fact]
        public void EncryptString_RoundTripsThroughDecryptString()
        {
            string enc = TDES.EncryptString("smtp.example.test");
            Assert.NotEqual("smtp.example.test", enc);
            Assert.Equal("smtp.example.test", TDES.DecryptString(enc));
        }

        [Theory]
        [InlineData(null)]
        [InlineData("")]
        [InlineData("not ciphertext")]
        [InlineData("QUJDRA==")]
        public void DecryptString_GivesEmptyForUnsetOrForeignText(string text)
        {
            Assert.Equal("", TDES.DecryptString(text));
        }
    }

    public class ErrorHandlerTests
    {
        [Fact]
        public void UnhandledExceptionHandler_DoesNotThrowWhenSmtpIsUnreachable()
        {
            ErrorHandler.UnhandledExceptionHandler(new Exception("test"), "info", false, false, "BATCH", "cManager", "5.4", "Company",
                null, "127.0.0.1", 1, false, "batch@example.test", "pw");
        }
    }

    public class HostTests
    {
        [Fact]
        public void HostLookups_AnswerWithoutWmiOrAnOutsideHost()
        {
            Assert.NotNull(Utils.GetWindowsComputerSystemProperty("Manufacturer"));
            Assert.Equal("", Network.GetExternalIP());
            Assert.NotNull(Network.GetInternalIP());
        }
    }

    public class CryptoUtilTests
    {
        [Fact]
        public void Gcm_RoundTripsAndRejectsAWrongTag()
        {
            byte[] key = new byte[32];
            new Random(1).NextBytes(key);
            var (cipher, nonce, tag) = CryptoUtil.EncryptWithBouncyCastle("Betreff äöü", key);
            Assert.Equal("Betreff äöü", CryptoUtil.DecryptWithBouncyCastle(cipher, nonce, tag, key).Item1);
            tag[0] ^= 1;
            Assert.ThrowsAny<Exception>(() => CryptoUtil.DecryptWithBouncyCastle(cipher, nonce, tag, key));
        }
    }

    public class SMSTests
    {
        // Answers one request on a loopback listener with the given status and body; returns the request body.
        static Task<string> ServeOnce(string prefix, int status, string reply)
        {
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            return Task.Run(() =>
            {
                try
                {
                    HttpListenerContext ctx = listener.GetContext();
                    string body = new StreamReader(ctx.Request.InputStream).ReadToEnd();
                    byte[] data = Encoding.UTF8.GetBytes(reply);
                    ctx.Response.StatusCode = status;
                    ctx.Response.ContentLength64 = data.Length;
                    ctx.Response.KeepAlive = false;
                    ctx.Response.OutputStream.Write(data, 0, data.Length);
                    ctx.Response.Close();
                    return ctx.Request.Url.AbsolutePath + " " + body;
                }
                finally { listener.Stop(); }
            });
        }

        [Fact]
        public async Task SendSMS_Clockwork_ReturnsTheMessageIdOrThrowsTheError()
        {
            var request = ServeOnce("http://127.0.0.1:18095/clockwork/", 200, "<Message_Resp><SMS_Resp><To>447700900000</To><MessageID>MSG42</MessageID></SMS_Resp></Message_Resp>");
            Assert.Equal("MSG42", new SMSUtils().SendSMS("KEY", "447700900000", "Hello", "cManager"));
            Assert.Contains("<To>447700900000</To>", await request);

            var failed = ServeOnce("http://127.0.0.1:18095/clockwork/", 200, "<Message_Resp><SMS_Resp><ErrNo>10</ErrNo><ErrDesc>Invalid key</ErrDesc></SMS_Resp></Message_Resp>");
            var ex = Assert.Throws<Exception>(() => new SMSUtils().SendSMS("BAD", "447700900000", "Hello", null));
            Assert.Contains("Invalid key", ex.Message);
            await failed;
        }

        [Fact]
        public async Task SendSMStheSMSWorks_ReturnsTheMessageId()
        {
            var request = ServeOnce("http://127.0.0.1:18096/", 201, "{\"messageid\":\"W1\"}");
            Assert.Equal("W1", new SMSUtils().SendSMStheSMSWorks("http://127.0.0.1:18096", "JWT", "447700900000", "Hello", "cManager"));
            Assert.StartsWith("/message/send ", await request);
        }

        [Fact]
        public void CheckBalance_IgnoresAnUnreachableProviderWhenAsked()
        {
            Assert.Equal(0m, new SMSUtils().CheckBalance("KEY", true));
        }
    }
}

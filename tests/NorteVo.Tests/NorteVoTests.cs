using System;
using NorteVo;
using Xunit;

namespace NorteVo.Tests
{
    public class LicenceTests
    {
        /// <summary>
        /// Passed unchanged to every licence call, so that the expiry date or the computer name is
        /// the only argument that makes a code invalid.
        /// </summary>
        const string Serial = "1234567890123456";
        const string Installed = "2024010112000000";

        /// <summary>
        /// Keeps the first nine digits of the date's tick count, which GetActivationCode takes as
        /// the expiry; for instance, 638400000000000000 ticks gives "638400000", so anything under
        /// 10^9 ticks (100 seconds) is dropped.
        /// </summary>
        static string Ticks9(DateTime d) => d.Ticks.ToString().Substring(0, 9);

        [Fact]
        public void CheckLicenceValid_RefusesExpiredAndForeignCodes()
        {
            // Built for this machine, but with an expiry two days back, so only the date can make
            // CheckLicenceValid refuse it.
            string expired = RegistrationInformation.GetActivationCode("Client", "cManager", "5.4", Serial,
                Environment.MachineName, Installed, false, Ticks9(DateTime.Today.AddDays(-2)));
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", expired, Serial, Installed));

            // The expiry is a year ahead, but the code names another computer, so only the machine
            // name differs from the check's own.
            string foreign = RegistrationInformation.GetActivationCode("Client", "cManager", "5.4", Serial,
                "OTHERCOMPUTER", Installed, false, Ticks9(DateTime.Today.AddYears(1)));
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", foreign, Serial, Installed));
            // Text that is no activation code at all gives false rather than an exception.
            Assert.False(RegistrationInformation.CheckLicenceValid("Client", "cManager", "5.4", "garbage", Serial, Installed));
        }

        [Fact]
        public void Activate_IsRefusedByTheLicenceDatabase()
        {
            StandIns.AppSettings("DBConnectionString", "Server=127.0.0.1," + StandIns.TdsPort + ";database="
                + (Environment.GetEnvironmentVariable("LICENCE_DB") ?? "licence") + ";uid=cmanager;pwd=cmanager");
            // The real machine name and MAC address are used, so the refusal can come only from
            // the licence database and not from a host mismatch.
            var reg = new RegistrationInformation { ClientName = "Client", AppName = "cManager", Version = "5.4", SerialNumber = Serial, InstallDateTime = Installed,
                ComputerName = Environment.MachineName, MACAddress = RegistrationInformation.GetMACAddress() };

            Assert.False(reg.Activate().RegistrationSuccessful);
            // No licence row: GetActivationCode's check of the remaining licences throws its ApplicationException.
            Assert.Equal(new ApplicationException().Message, reg.RegistrationMessage);
            // After a refused activation, the later check also reports the licence as not in
            // order.
            Assert.False(reg.CheckAllStillOK());
        }
    }

    public class TDESTests
    {
        [Fact]
        public void EncryptString_RoundTripsThroughDecryptString()
        {
            // The ciphertext must differ from the input, and decrypting it must give the input
            // back exactly.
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
            // Null, empty text, text that is not Base64 and Base64 text that is not this cipher's
            // output all decrypt to "" instead of throwing.
            Assert.Equal("", TDES.DecryptString(text));
        }
    }

    public class ErrorHandlerTests
    {
        [Fact]
        public void UnhandledExceptionHandler_DoesNotThrowWhenSmtpIsUnreachable()
        {
            // Port 1 on the local host is expected to have no SMTP listener, so sending the report
            // fails; the test passes only if the handler returns without throwing.
            ErrorHandler.UnhandledExceptionHandler(new Exception("test"), "info", false, false, "BATCH", "cManager", "5.4", "Company",
                null, "127.0.0.1", 1, false, "batch@example.test", "pw");
        }
    }

    public class HostTests
    {
        [Fact]
        public void HostLookups_AnswerWithoutWmiOrAnOutsideHost()
        {
            // Each lookup must give an answer on a host without WMI; the external address comes
            // back as "" when no outside host can be reached.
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
            // Seed 1 makes the 32-byte key the same on every run.
            byte[] key = new byte[32];
            new Random(1).NextBytes(key);
            // The umlauts check that text outside ASCII survives the round trip; the tuple's first
            // item is the decrypted text.
            var (cipher, nonce, tag) = CryptoUtil.EncryptWithBouncyCastle("Betreff äöü", key);
            Assert.Equal("Betreff äöü", CryptoUtil.DecryptWithBouncyCastle(cipher, nonce, tag, key).Item1);
            // Flipping one bit of the authentication tag must make decryption throw; any exception
            // type is accepted.
            tag[0] ^= 1;
            Assert.ThrowsAny<Exception>(() => CryptoUtil.DecryptWithBouncyCastle(cipher, nonce, tag, key));
        }
    }

    /// <summary>Each provider as SMSUtils calls it, against the stand-in (stubs/WebServices/Sms.cs, sms.json).</summary>
    public class SMSTests
    {
        const string To = "447700900123";
        /// <summary>
        /// TheSMSWorks takes its base URL as an argument on each call, so it is not put into
        /// AppSettings like the other providers.
        /// </summary>
        static readonly string TheSMSWorks = StandIns.WS + "/thesmsworks/v1";

        static SMSTests()
        {
            StandIns.AppSettings("ClockworkBaseURL", StandIns.WS + "/clockwork", "MessagingServicesURL", StandIns.WS + "/dynmark/messaging",
                "ComapiBaseURL", StandIns.WS + "/comapi/apispaces/");
        }

        [Fact]
        public void Clockwork_SendLowersTheBalanceAndAWrongKeyIsRefused()
        {
            var sms = new SMSUtils();
            decimal before = sms.CheckBalance("CLOCKWORK-TEST-KEY", false);
            Assert.False(string.IsNullOrEmpty(sms.SendSMS("CLOCKWORK-TEST-KEY", To, "Your appointment is at 10:00", "cManager")));
            // Per the assertion, one message costs 0.05 of the Clockwork balance.
            Assert.Equal(before - 0.05m, sms.CheckBalance("CLOCKWORK-TEST-KEY", false));

            // A refused key makes SendSMS throw a plain Exception whose message carries the
            // provider's error code 2.
            Assert.Contains("ErrorCode: 2", Assert.Throws<Exception>(() => sms.SendSMS("WRONG-KEY", To, "Hello", null)).Message);
            Assert.ThrowsAny<Exception>(() => sms.CheckBalance("WRONG-KEY", false));
            // With true as the second argument a refused key reads as a balance of 0; with false
            // it throws.
            Assert.Equal(0m, sms.CheckBalance("WRONG-KEY", true));
        }

        [Fact]
        public void DynMark_SendLowersTheCreditsAndFaultsAreReported()
        {
            var sms = new SMSUtils();
            decimal before = sms.CheckCreditDynMark("dynmark-test", "dynmark-test-secret", false);
            Assert.False(string.IsNullOrEmpty(sms.SendSMSDynMark("dynmark-test", "dynmark-test-secret", To, "Hello", "cManager")));
            // The credit is read before the send through CheckCreditDynMark and after it through
            // CheckCreditSdotdigital with the same credentials, and it must drop by exactly one
            // message.
            Assert.Equal(before - 1, sms.CheckCreditSdotdigital("dynmark-test", "dynmark-test-secret", false));

            Assert.Equal("Incorrect credentials.", Assert.Throws<Exception>(() => sms.SendSMSDynMark("dynmark-test", "wrong", To, "Hello", "cManager")).Message);
            // An empty recipient is turned down by the provider, and its fault text becomes the
            // exception message.
            Assert.Equal("An invalid parameter was supplied.", Assert.Throws<Exception>(() => sms.SendSMSDynMark("dynmark-test", "dynmark-test-secret", "", "Hello", "cManager")).Message);
        }

        [Fact]
        public void Dotdigital_SendsThroughComapi()
        {
            var sms = new SMSUtils();
            Assert.False(string.IsNullOrEmpty(sms.SendSMSdotdigital("comapi-test-space", "comapi-test-token", To, "Hello", "cManager")));
            // A wrong token comes back as an exception whose message names the HTTP refusal.
            Assert.Contains("Unauthorized", Assert.Throws<Exception>(() => sms.SendSMSdotdigital("comapi-test-space", "wrong", To, "Hello", "cManager")).Message);
        }

        [Fact]
        public void TheSMSWorks_SendLowersTheCredits()
        {
            var sms = new SMSUtils();
            decimal before = sms.CheckCredittheSMSWorks(TheSMSWorks, "JWT thesmsworks-test-token");
            Assert.False(string.IsNullOrEmpty(sms.SendSMStheSMSWorks(TheSMSWorks, "JWT thesmsworks-test-token", To, "Hello", "cManager")));
            // One message takes one credit.
            Assert.Equal(before - 1, sms.CheckCredittheSMSWorks(TheSMSWorks, "JWT thesmsworks-test-token"));
            // Accented letters take two bytes each in the UTF-8 body.
            Assert.False(string.IsNullOrEmpty(sms.SendSMStheSMSWorks(TheSMSWorks, "JWT thesmsworks-test-token", To, "Grüße, Ihr Termin ist um 10:00", "cManager")));
            Assert.Contains("Unauthorized", Assert.Throws<Exception>(() => sms.SendSMStheSMSWorks(TheSMSWorks, "JWT wrong", To, "Hello", "cManager")).Message);
        }
    }
}

using System;
using System.Collections.Specialized;
using System.Configuration;
using System.Reflection;
using System.Web.Services.Configuration;
using Xunit;

// The settings below go into a collection that the runtime's readers share without a lock: one test at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace NorteVo.Tests
{
    /// <summary>
    /// The project's stand-ins as test.sh starts them: the web services on WS_PORT, the SQL Server stand-in on
    /// TDS_PORT, known at run time only. Under Mono, in the test runner's application domain, once System.Web.Services
    /// has read its configuration (the first SOAP client does), ConfigurationManager.AppSettings is one cached
    /// collection without the test's config file: that configuration is read first, and the settings the libraries
    /// read are put into that collection.
    /// Also built into SOLMELIN.Tests.
    /// </summary>
    public static class StandIns
    {
        public static readonly string WS = "http://127.0.0.1:" + (Environment.GetEnvironmentVariable("WS_PORT") ?? "18480");
        public static readonly string TdsPort = Environment.GetEnvironmentVariable("TDS_PORT") ?? "14330";

        public static void AppSettings(params string[] keysAndValues)
        {
            _ = WebServicesSection.Current;
            NameValueCollection settings = ConfigurationManager.AppSettings;
            typeof(NameObjectCollectionBase).GetProperty("IsReadOnly", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(settings, false);
            for (int i = 0; i < keysAndValues.Length; i += 2) settings[keysAndValues[i]] = keysAndValues[i + 1];
        }
    }
}

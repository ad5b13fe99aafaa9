using System;
using System.Configuration;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;

namespace NorteVo
{
    /// <summary>
    /// Addresses of this machine.
    /// </summary>
    public static class Network
    {
        /// <summary>
        /// The first IPv4 address of an active interface other than loopback, else "".
        /// </summary>
        public static string GetInternalIP()
        {
            foreach (NetworkInterface ni in ActiveInterfaces())
                foreach (UnicastIPAddressInformation ua in ni.GetIPProperties().UnicastAddresses)
                    if (ua.Address.AddressFamily == AddressFamily.InterNetwork) return ua.Address.ToString();
            return "";
        }

        /// <summary>
        /// The public address, as the text returned by the lookup URL of the appSettings key
        /// ExternalIPLookupURL. Without that setting, or when the lookup fails, "".
        /// </summary>
        public static string GetExternalIP()
        {
            string url = ConfigurationManager.AppSettings["ExternalIPLookupURL"];
            if (string.IsNullOrWhiteSpace(url)) return "";
            try
            {
                using (var wc = new WebClient())
                    return wc.DownloadString(url).Trim();
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// The physical address of the first active interface other than loopback, its bytes separated by '-'
        /// (17 characters, e.g. 00-15-5D-01-2A-0B, as the licence code reads it), else "".
        /// </summary>
        public static string GetMacAddress()
        {
            NetworkInterface ni = ActiveInterfaces().FirstOrDefault(n => n.GetPhysicalAddress().GetAddressBytes().Length > 0);
            return ni == null ? "" : BitConverter.ToString(ni.GetPhysicalAddress().GetAddressBytes());
        }

        private static NetworkInterface[] ActiveInterfaces()
        {
            return NetworkInterface.GetAllNetworkInterfaces()
                .Where(n => n.OperationalStatus == OperationalStatus.Up && n.NetworkInterfaceType != NetworkInterfaceType.Loopback)
                .ToArray();
        }
    }
}

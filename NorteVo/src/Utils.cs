using System;
using System.Data.SqlClient;
using System.Management;

namespace NorteVo
{
    public static class Utils
    {
        /// <summary>
        /// The bytes of a binary column.
        /// </summary>
        public static byte[] GetBytesFromSQLReader(SqlDataReader pReader, int pColumn)
        {
            return pReader.GetSqlBinary(pColumn).Value;
        }

        /// <summary>
        /// Returns a property of the WMI class Win32_ComputerSystem (e.g. Manufacturer, Model),
        /// or "" where it can't be read (no WMI, as under Mono).
        /// </summary>
        public static string GetWindowsComputerSystemProperty(string pProperty)
        {
            try
            {
                return ReadComputerSystemProperty(pProperty);
            }
            catch (Exception)
            {
            }
            return "";
        }

        // Apart, so that a missing System.Management (Mono) fails inside the caller's try.
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private static string ReadComputerSystemProperty(string pProperty)
        {
            using (var searcher = new ManagementObjectSearcher("SELECT " + pProperty + " FROM Win32_ComputerSystem"))
            {
                foreach (ManagementObject mo in searcher.Get())
                {
                    object value = mo[pProperty];
                    if (value != null) return value.ToString();
                }
            }
            return "";
        }
    }
}

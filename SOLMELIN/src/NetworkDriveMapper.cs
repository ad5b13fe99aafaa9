using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Security.Principal;
using System.Text;

namespace SOLMELIN
{
    /// <summary>
    /// Maps, unmaps and queries drive letters through mpr.dll, or through net.exe when asked.
    /// </summary>
    public class NetworkDriveMapper
    {
        // Win32 API constants and structures for WNetAddConnection2/3
        private const int RESOURCETYPE_DISK = 0x00000001;
        /// <summary>
        /// With this flag the mapping is written to the user profile and restored at the next
        /// logon; 0 maps for this session only.
        /// </summary>
        private const int CONNECT_UPDATE_PROFILE = 0x00000001;
        private const int ERROR_MORE_DATA = 234;          // buffer too small for WNetGetConnection

        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private struct NETRESOURCE
        {
            public int dwScope;
            public int dwType;
            public int dwDisplayType;
            public int dwUsage;
            public string lpLocalName;
            public string lpRemoteName;
            public string lpComment;
            public string lpProvider;
        }

        // Low-level Win32 imports from mpr.dll
        [DllImport("mpr.dll", CharSet = CharSet.Unicode)]
        private static extern int WNetAddConnection2(ref NETRESOURCE lpNetResource, string lpPassword, string lpUsername, int dwFlags);

        [DllImport("mpr.dll", CharSet = CharSet.Unicode)]
        private static extern int WNetCancelConnection2(string lpName, int dwFlags, bool fForce);

        [DllImport("mpr.dll", CharSet = CharSet.Unicode)]
        private static extern int WNetGetConnection(string lpLocalName, StringBuilder lpRemoteName, ref int lpnLength);

        // Used by NetUse = false (Win32 API path)
        [DllImport("mpr.dll", CharSet = CharSet.Unicode)]
        private static extern int WNetAddConnection3(IntPtr hwndOwner, ref NETRESOURCE lpNetResource, string lpPassword, string lpUsername, int dwFlags);

        // ---------------------------------------------------------------
        // Map using either net.exe (NetUse=true) or the Win32 API (NetUse=false).
        // ---------------------------------------------------------------
        public bool MapNetworkDriveNetUse(bool useNetUse, string Drive, string UNC, string User, string Password, bool persistent = false)
        {
            // Accepts only a bare letter such as "x"; "X:" or a longer string is rejected here,
            // while GetMappedUNC and UnmapNetworkDrive accept other forms.
            if (Drive.Length != 1 || !char.IsLetter(Drive[0]))
                throw new ArgumentException("Drive must be a single drive letter.", nameof(Drive));

            // Normalise "x" -> "X:"
            string driveLetter = $"{char.ToUpper(Drive[0])}:";
            string persistentFlag = persistent ? "/PERSISTENT:YES" : "/PERSISTENT:NO";

            // Fast path: already mapped to the right UNC, nothing to do.
            string existingUNC = GetMappedUNC(driveLetter);
            // The comparison ignores case, so "\\srv\share" and "\\SRV\Share" count as the same
            // mapping and no remap happens.
            if (string.Equals(existingUNC, UNC, StringComparison.OrdinalIgnoreCase))
                return true;

            // If the drive letter is already occupied, force-disconnect first.
            // This is what avoids error 85 ("Drive x: is already in use").
            if (existingUNC != null)
            {
                // Force-disconnects even when files are open on the old share, and flag 0 leaves
                // the profile entry alone; RemoveStaleRegistryMapping deals with that next.
                int discRet = WNetCancelConnection2(driveLetter, 0, true);
                if (discRet != 0)
                    throw new System.ComponentModel.Win32Exception(discRet,
                        $"Drive {driveLetter} is already mapped to '{existingUNC}' and could not be disconnected. " +
                        $"Win32 error {discRet}: {new System.ComponentModel.Win32Exception(discRet).Message}");
            }

            // Clear any stale persistent registry mapping for this drive letter.
            RemoveStaleRegistryMapping(driveLetter);

            // Both paths run only after the letter has been freed, so a failure leaves the letter
            // unmapped rather than still on its old share.
            if (useNetUse)
            {
                // net.exe handles credentials and persistence itself.
                using (var p = new Process())
                {
                    // Password and user are placed on the command line and quoted so that spaces
                    // or quotes in them stay within one argument.
                    p.StartInfo = new ProcessStartInfo
                    {
                        FileName = "net.exe",
                        Arguments = $"use {driveLetter} {QuoteArgument(UNC)} {QuoteArgument(Password)} /USER:{QuoteArgument(User)} {persistentFlag}",
                        CreateNoWindow = true,
                        UseShellExecute = false,
                        RedirectStandardOutput = true,
                        RedirectStandardError = true
                    };
                    // Standard output is read fully before standard error; a large amount on
                    // stderr can block the child while the parent is still waiting on stdout.
                    p.Start();
                    string output = p.StandardOutput.ReadToEnd();
                    string error = p.StandardError.ReadToEnd();
                    p.WaitForExit();
                    if (p.ExitCode == 0)
                        return true;

                    throw new Exception($"net use failed with exit code {p.ExitCode}.\n" +
                                        $"Output: {output}\nError:  {error}");
                }
            }
            else
            {
                var nr = new NETRESOURCE
                {
                    dwType = RESOURCETYPE_DISK,
                    lpLocalName = driveLetter,
                    lpRemoteName = UNC,
                    lpProvider = null
                };
                int flags = persistent ? CONNECT_UPDATE_PROFILE : 0;
                // IntPtr.Zero gives no owner window for any prompt. A null User or Password lets
                // the system use the current logon's credentials.
                int result = WNetAddConnection3(IntPtr.Zero, ref nr, Password, User, flags);
                if (result == 0)
                    return true;
                throw new Win32Exception(result,
                    $"Failed to map {driveLetter} to {UNC}. Win32 error {result}: {new Win32Exception(result).Message}");
            }
        }

        // Wraps a value in quotes so that quotes and backslashes inside it cannot
        // break out of the command-line argument.
        private static string QuoteArgument(string value)
        {
            // Escapes by the usual Windows command-line parsing rules. Backslashes are counted and
            // only doubled when a quote or the closing quote follows; for example a\"b becomes
            // "a\\\"b". A null value gives "".
            var sb = new StringBuilder("\"");
            if (value != null)
            {
                int backslashes = 0;
                foreach (char ch in value)
                {
                    if (ch == '\\')
                    {
                        backslashes++;
                        continue;
                    }

                    if (ch == '"')
                        sb.Append('\\', backslashes * 2 + 1);
                    else
                        sb.Append('\\', backslashes);

                    sb.Append(ch);
                    backslashes = 0;
                }
                // Trailing backslashes are doubled so the closing quote is not escaped: C:\dir\
                // becomes "C:\dir\\".
                sb.Append('\\', backslashes * 2);
            }
            sb.Append('"');
            return sb.ToString();
        }

        // Disconnect a mapped drive letter (e.g. "V:").
        public bool UnmapNetworkDrive(string pDrive, bool force = false)
        {
            // Takes only the first character, so "v", "V:" and "v:\" all address V:. An empty
            // string throws.
            string driveLetter = $"{char.ToUpper(pDrive[0])}:";
            // Flag 0 leaves any persistent profile entry in place, so the letter can be restored
            // at the next logon.
            int result = WNetCancelConnection2(driveLetter, 0, force);
            return result == 0;
        }

        // Return the UNC path a letter is currently mapped to, or null if unmapped.
        public string GetMappedUNC(string pDrive)
        {
            // Strips trailing backslashes and colons and appends one colon, so "z", "Z:" and "z:\"
            // all become "Z:".
            string driveLetter = pDrive.ToUpper().TrimEnd('\\', ':');
            if (!driveLetter.EndsWith(":")) driveLetter += ":";

            // bufSize is in characters and is updated by the call; on ERROR_MORE_DATA it holds the
            // size needed, which the retry then uses.
            int bufSize = 260;
            var sb = new StringBuilder(bufSize);
            int ret = WNetGetConnection(driveLetter, sb, ref bufSize);

            if (ret == ERROR_MORE_DATA)
            {
                sb = new StringBuilder(bufSize);
                ret = WNetGetConnection(driveLetter, sb, ref bufSize);
            }

            switch (ret)
            {
                case 0: return sb.ToString();        // mapped
                // Only out-of-memory is raised; every other failure, such as a local or unknown
                // drive, is reported as null.
                case 8: throw new Win32Exception(ret, "Insufficient memory to retrieve UNC path.");
                default: return null;                 // ERROR_NOT_CONNECTED etc = unmapped
            }
        }

        // Does <Drive> currently point at <UNC>?
        public bool IsMappedTo(string pDrive, string pUNC)
        {
            string existingUNC = GetMappedUNC(pDrive);
            return string.Equals(existingUNC, pUNC, StringComparison.OrdinalIgnoreCase);
        }

        // Removes a stale persistent registry mapping for a drive letter
        // stored under HKCU\Network.
        private void RemoveStaleRegistryMapping(string driveLetter)
        {
            // Mapped drives are stored under HKCU\Network\<DriveLetter>
            // e.g. HKCU\Network\Z
            string subKey = driveLetter.ToUpper().TrimEnd(':', '\\');
            try
            {
                // Missing keys are ignored so this can run for letters that were never mapped.
                Microsoft.Win32.Registry.CurrentUser.DeleteSubKey($@"Network\{subKey}", throwOnMissingSubKey: false);
            }
            catch (Exception ex)
            {
                // Non-fatal – log and continue; the mapping attempt will surface
                // any remaining problem with its own error message.
                System.Diagnostics.Debug.WriteLine($"Failed to remove stale registry mapping for {subKey}: {ex.Message}");
            }
        }
    }
}

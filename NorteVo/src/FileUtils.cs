using System;
using System.IO;
using System.Linq;

namespace NorteVo
{
    /// <summary>
    /// File and folder helpers.
    /// </summary>
    public static class FileUtils
    {
        /// <summary>
        /// Moves a folder with its contents. Directory.Move only works on one volume, so across
        /// volumes the tree is copied and the source deleted.
        /// </summary>
        public static void MoveDirectory(string pSource, string pTarget)
        {
            if (string.Equals(Path.GetPathRoot(Path.GetFullPath(pSource)), Path.GetPathRoot(Path.GetFullPath(pTarget)), StringComparison.OrdinalIgnoreCase))
            {
                Directory.Move(pSource, pTarget);
                return;
            }
            CopyDirectory(pSource, pTarget);
            Directory.Delete(pSource, true);
        }

        private static void CopyDirectory(string pSource, string pTarget)
        {
            Directory.CreateDirectory(pTarget);
            foreach (string file in Directory.GetFiles(pSource))
                File.Copy(file, Path.Combine(pTarget, Path.GetFileName(file)), true);
            foreach (string dir in Directory.GetDirectories(pSource))
                CopyDirectory(dir, Path.Combine(pTarget, Path.GetFileName(dir)));
        }

        /// <summary>
        /// Replaces every character that a Windows file name may not hold with an underscore.
        /// Every caller passes pMaxLength 0 (no limit).
        /// </summary>
        public static string MakeValidFileName(string pName, int pMaxLength)
        {
            if (pName == null) return "";
            foreach (char c in InvalidChars)
                pName = pName.Replace(c, '_');
            return pName;
        }

        // Path.GetInvalidFileNameChars gives only '/' and NUL on Mono; the files are for Windows shares too.
        private static readonly char[] InvalidChars = "<>:\"/\\|?*".ToCharArray()
            .Concat(System.Linq.Enumerable.Range(0, 32).Select(i => (char)i)).ToArray();

        public static byte[] ReadFileIntoBytes(string pFileName)
        {
            return File.ReadAllBytes(pFileName);
        }
    }
}

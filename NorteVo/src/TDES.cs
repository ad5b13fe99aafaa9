using System;
using System.Security.Cryptography;
using System.Text;

namespace NorteVo
{
    /// <summary>
    /// Triple DES encryption of settings and stored values, and the SHA-512 password hashes.
    /// Encrypted text is Base64. DecryptString returns "" for null, empty or text that is not
    /// ciphertext of this key, so callers may decrypt unset fields.
    /// </summary>
    public static class TDES
    {
        private const string KeyPhrase = "NorteVo.TDES";

        private static TripleDESCryptoServiceProvider CreateProvider()
        {
            var tdes = new TripleDESCryptoServiceProvider();
            using (var md5 = new MD5CryptoServiceProvider())
                tdes.Key = md5.ComputeHash(Encoding.UTF8.GetBytes(KeyPhrase));
            tdes.Mode = CipherMode.ECB;
            tdes.Padding = PaddingMode.PKCS7;
            return tdes;
        }

        public static string EncryptString(string pText)
        {
            if (pText == null) pText = "";
            using (var tdes = CreateProvider())
            using (var enc = tdes.CreateEncryptor())
            {
                byte[] data = Encoding.UTF8.GetBytes(pText);
                return Convert.ToBase64String(enc.TransformFinalBlock(data, 0, data.Length));
            }
        }

        public static string DecryptString(string pText)
        {
            if (string.IsNullOrEmpty(pText)) return "";
            try
            {
                byte[] data = Convert.FromBase64String(pText);
                using (var tdes = CreateProvider())
                using (var dec = tdes.CreateDecryptor())
                    return Encoding.UTF8.GetString(dec.TransformFinalBlock(data, 0, data.Length));
            }
            catch (Exception)
            {
                // Not Base64, or not encrypted with this key.
                return "";
            }
        }

        public static string SHA512_Unicode(string pText)
        {
            return SHA512Hash(Encoding.Unicode.GetBytes(pText ?? ""));
        }

        public static string SHA512_Encoding1252(string pText)
        {
            return SHA512Hash(Encoding.GetEncoding(1252).GetBytes(pText ?? ""));
        }

        private static string SHA512Hash(byte[] pData)
        {
            using (var sha = SHA512.Create())
                return Convert.ToBase64String(sha.ComputeHash(pData));
        }
    }
}

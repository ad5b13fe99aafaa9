using System;
using System.Linq;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Modes;
using Org.BouncyCastle.Crypto.Paddings;
using Org.BouncyCastle.Crypto.Parameters;
using Org.BouncyCastle.Security;

namespace NorteVo
{
    /// <summary>
    /// Encoding and encryption helpers of the beA gateway: Base64 text conversions, AES-256-GCM
    /// (12-byte nonce, 16-byte tag, kept apart from the ciphertext), AES-CBC, SHA-256 and RSA.
    /// "Ascii" is Base64 text; "Byte" is a string holding one char per byte (ISO-8859-1),
    /// or the UTF-8 text in the UTF8 forms.
    /// </summary>
    public static class CryptoUtil
    {
        private static readonly Encoding Latin1 = Encoding.GetEncoding(28591);
        private static readonly SecureRandom Random = new SecureRandom();

        public static string ByteToAscii(string pBytes)
        {
            return Convert.ToBase64String(Latin1.GetBytes(pBytes));
        }

        public static string AsciiToByte(string pBase64)
        {
            return Latin1.GetString(Convert.FromBase64String(pBase64));
        }

        public static string ByteToAsciiUTF8(string pText)
        {
            return Convert.ToBase64String(Encoding.UTF8.GetBytes(pText));
        }

        public static string AsciiToByteUTF8(string pBase64)
        {
            return Encoding.UTF8.GetString(Convert.FromBase64String(pBase64));
        }

        /// <summary>AES-GCM encryption of the UTF-8 bytes of a text.</summary>
        public static (byte[], byte[], byte[]) EncryptWithBouncyCastle(string pText, byte[] pKey)
        {
            return encrypt_gcm_bytes(Encoding.UTF8.GetBytes(pText), pKey);
        }

        /// <summary>AES-GCM encryption with a new random nonce: (ciphertext, nonce, tag).</summary>
        public static (byte[], byte[], byte[]) encrypt_gcm_bytes(byte[] pData, byte[] pKey)
        {
            byte[] nonce = new byte[12];
            Random.NextBytes(nonce);
            var cipher = new GcmBlockCipher(new AesEngine());
            cipher.Init(true, new AeadParameters(new KeyParameter(pKey), 128, nonce));
            byte[] output = new byte[cipher.GetOutputSize(pData.Length)];
            int len = cipher.ProcessBytes(pData, 0, pData.Length, output, 0);
            cipher.DoFinal(output, len);
            // BouncyCastle appends the tag to the ciphertext.
            byte[] cipherBytes = output.Take(pData.Length).ToArray();
            byte[] tag = output.Skip(pData.Length).ToArray();
            return (cipherBytes, nonce, tag);
        }

        /// <summary>AES-GCM decryption: (plaintext as UTF-8 text, plaintext bytes). Throws when the tag does not match.</summary>
        public static (string, byte[]) DecryptWithBouncyCastle(byte[] pCipher, byte[] pNonce, byte[] pTag, byte[] pKey)
        {
            var cipher = new GcmBlockCipher(new AesEngine());
            cipher.Init(false, new AeadParameters(new KeyParameter(pKey), pTag.Length * 8, pNonce));
            byte[] input = pCipher.Concat(pTag).ToArray();
            byte[] result = new byte[pCipher.Length];
            int len = cipher.ProcessBytes(input, 0, input.Length, result, 0);
            cipher.DoFinal(result, len);
            return (Encoding.UTF8.GetString(result), result);
        }

        /// <summary>AES-CBC decryption with PKCS7 padding: (plaintext as UTF-8 text, plaintext bytes).</summary>
        public static (string, byte[]) DecryptCBC(byte[] pKey, byte[] pIV, byte[] pCipher)
        {
            var cipher = new PaddedBufferedBlockCipher(new CbcBlockCipher(new AesEngine()), new Pkcs7Padding());
            cipher.Init(false, new ParametersWithIV(new KeyParameter(pKey), pIV));
            byte[] output = new byte[cipher.GetOutputSize(pCipher.Length)];
            int len = cipher.ProcessBytes(pCipher, 0, pCipher.Length, output, 0);
            len += cipher.DoFinal(output, len);
            byte[] result = output.Take(len).ToArray();
            return (Encoding.UTF8.GetString(result), result);
        }

        public static byte[] sha256_hash_bytes(byte[] pData)
        {
            using (var sha = SHA256.Create())
                return sha.ComputeHash(pData);
        }

        /// <summary>SHA-256 of the UTF-8 bytes of a text, as lower-case hex.</summary>
        public static string getHashSha256(string pText)
        {
            return string.Concat(sha256_hash_bytes(Encoding.UTF8.GetBytes(pText)).Select(b => b.ToString("x2")));
        }

        /// <summary>
        /// RSA-OAEP decryption with the certificate's private key of ciphertext given as one char
        /// per byte (see AsciiToByte); returns the plaintext as Base64.
        /// </summary>
        public static string RSADecryptString(X509Certificate2 pCert, string pCipher)
        {
            using (RSA rsa = pCert.GetRSAPrivateKey())
                return Convert.ToBase64String(rsa.Decrypt(Latin1.GetBytes(pCipher), RSAEncryptionPadding.OaepSHA1));
        }
    }
}

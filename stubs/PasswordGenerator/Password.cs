// Stand-in for the PasswordGenerator package (not served): the fluent members that RapidClass
// calls, New Password().IncludeLowercase()...LengthRequired(n).Next(). Characters are drawn with
// RNGCryptoServiceProvider; every included set contributes at least one character.
using System;
using System.Collections.Generic;
using System.Security.Cryptography;

namespace PasswordGenerator
{
    public class Password
    {
        private readonly List<string> _sets = new List<string>();
        private int _length;

        public Password IncludeLowercase() { _sets.Add("abcdefghijklmnopqrstuvwxyz"); return this; }

        public Password IncludeUppercase() { _sets.Add("ABCDEFGHIJKLMNOPQRSTUVWXYZ"); return this; }

        public Password IncludeNumeric() { _sets.Add("0123456789"); return this; }

        public Password IncludeSpecial(string specialCharacters) { _sets.Add(specialCharacters); return this; }

        public Password LengthRequired(int length) { _length = length; return this; }

        public string Next()
        {
            string all = string.Concat(_sets);
            var chars = new List<char>();
            using (var rng = new RNGCryptoServiceProvider())
            {
                foreach (string set in _sets) chars.Add(set[Pick(rng, set.Length)]);
                while (chars.Count < _length) chars.Add(all[Pick(rng, all.Length)]);
                for (int i = chars.Count - 1; i > 0; i--)
                {
                    int j = Pick(rng, i + 1);
                    char t = chars[i]; chars[i] = chars[j]; chars[j] = t;
                }
            }
            return new string(chars.ToArray());
        }

        // Uniform in [0, max): rejects the top remainder of the 32-bit range.
        private static int Pick(RNGCryptoServiceProvider rng, int max)
        {
            var buf = new byte[4];
            uint limit = uint.MaxValue - (uint.MaxValue % (uint)max);
            uint v;
            do { rng.GetBytes(buf); v = BitConverter.ToUInt32(buf, 0); } while (v >= limit);
            return (int)(v % (uint)max);
        }
    }
}

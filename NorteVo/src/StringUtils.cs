using System.Text;

namespace NorteVo
{
    public class StringUtils
    {
        /// <summary>
        /// Replaces each character outside the Latin script blocks (U+0000 to U+024F) with pReplacement.
        /// </summary>
        public string ReplaceNonLatinCharacters(string pText, string pReplacement)
        {
            if (string.IsNullOrEmpty(pText)) return pText;
            var sb = new StringBuilder(pText.Length);
            foreach (char c in pText)
            {
                if (c <= '\u024F') sb.Append(c);
                else sb.Append(pReplacement);
            }
            return sb.ToString();
        }
    }
}

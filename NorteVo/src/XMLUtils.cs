using System;
using System.Linq;
using System.Text;
using System.Xml;
using System.Xml.Schema;

namespace NorteVo
{
    public class XMLUtils
    {
        /// <summary>
        /// The UTF-8 bytes of a text, without the characters that XML 1.0 does not allow.
        /// </summary>
        public byte[] StringToByteArray(string pText)
        {
            if (pText == null) return new byte[0];
            var sb = new StringBuilder(pText.Length);
            for (int i = 0; i < pText.Length; i++)
            {
                char c = pText[i];
                if (char.IsHighSurrogate(c) && i + 1 < pText.Length && char.IsLowSurrogate(pText[i + 1]))
                {
                    sb.Append(c).Append(pText[++i]);
                }
                else if (XmlConvert.IsXmlChar(c))
                {
                    sb.Append(c);
                }
            }
            return Encoding.UTF8.GetBytes(sb.ToString());
        }

        /// <summary>
        /// Validates an XML file against an XSD file; returns the validation messages, one a line,
        /// or "" when the file is valid.
        /// </summary>
        public string ValidateXML(string pXMLFileName, string pXSDFileName)
        {
            var result = new StringBuilder();
            try
            {
                var settings = new XmlReaderSettings { ValidationType = ValidationType.Schema };
                settings.Schemas.Add(null, pXSDFileName);
                settings.ValidationEventHandler += (sender, e) =>
                    result.AppendLine(string.Format("Line {0}, position {1}: {2}", e.Exception.LineNumber, e.Exception.LinePosition, e.Message));
                using (XmlReader reader = XmlReader.Create(pXMLFileName, settings))
                {
                    while (reader.Read()) { }
                }
            }
            catch (Exception ex)
            {
                result.AppendLine(ex.Message);
            }
            return result.ToString();
        }
    }
}

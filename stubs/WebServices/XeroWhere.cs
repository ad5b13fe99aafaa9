// Part of the Xero stand-in (Xero.cs): the "where" filter of the Xero accounting API list calls, evaluated
// on the held JSON records, in the form SOLMELIN XeroAPI.Invoices_GetFiltered sends it:
//   Contact.Name.StartsWith("10452") && Date >= DateTime(2025,01,01) && Date <= DateTime(2025,02,01)
// Terms: Path.StartsWith("text") (ignoring case) and Path >= or <= DateTime(y,m,d), joined by &&.
using System.Globalization;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;

namespace WebServicesStandIn;

static class XeroWhere
{
    static readonly Regex Term = new(@"\G\s*(?<path>[\w.]+?)(?:\.StartsWith\(""(?<text>[^""]*)""\)|\s*(?<op>>=|<=)\s*DateTime\((?<y>\d+),\s*(?<m>\d+),\s*(?<d>\d+)\))\s*(?:&&|$)");

    public static Func<JsonNode, bool> Parse(string text)
    {
        var tests = new List<Func<JsonNode, bool>>();
        for (int at = 0; at < text.Length;)
        {
            var m = Term.Match(text, at);
            if (!m.Success) throw new FormatException("unsupported where at " + at + ": " + text.Substring(at));
            at += m.Length;
            string path = m.Groups["path"].Value;
            if (m.Groups["text"].Success)
            {
                string start = m.Groups["text"].Value;
                tests.Add(n => Text(Get(n, path))?.StartsWith(start, StringComparison.OrdinalIgnoreCase) == true);
            }
            else
            {
                var date = new DateTime(int.Parse(m.Groups["y"].Value), int.Parse(m.Groups["m"].Value), int.Parse(m.Groups["d"].Value));
                bool atLeast = m.Groups["op"].Value == ">=";
                tests.Add(n => Date(Get(n, path)) is DateTime d && (atLeast ? d >= date : d <= date));
            }
        }
        return n => tests.All(t => t(n));
    }

    /// <summary>The node at a dotted path, property names ignoring case.</summary>
    static JsonNode Get(JsonNode node, string path)
    {
        foreach (string part in path.Split('.'))
        {
            if (node is not JsonObject o) return null;
            node = o.FirstOrDefault(kv => kv.Key.Equals(part, StringComparison.OrdinalIgnoreCase)).Value;
        }
        return node;
    }

    static string Text(JsonNode n) => n is JsonValue v && v.GetValueKind() == JsonValueKind.String ? v.GetValue<string>() : null;

    /// <summary>A date held as ISO text, in UTC when it names a zone.</summary>
    public static DateTime? Date(JsonNode n) =>
        DateTime.TryParse(Text(n), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, out DateTime d) ? d : null;
}

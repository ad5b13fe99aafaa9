// Part of the Xero stand-in (Xero.cs): the "where" filter and "order" of the Xero accounting API list
// calls, evaluated on the held JSON records. Filter syntax as the callers send it:
//   Contact.Name.StartsWith("10452") && Date >= DateTime(2025,01,01) && Date <= DateTime(2025,02,01)
// Terms: Path op Value (==, !=, >=, <=, >, <), Path.StartsWith/EndsWith/Contains("text"), a bare
// boolean Path, !Term, (Expr); joined by && / AND and || / OR. Values: "text", DateTime(y,m,d[,h,m,s]),
// Guid("..."), numbers, true, false, null. Text compares ignore case.
using System.Globalization;
using System.Text.Json;
using System.Text.Json.Nodes;
using System.Text.RegularExpressions;

namespace WebServicesStandIn;

sealed class XeroWhere
{
    readonly string s;
    int p;

    XeroWhere(string text) { s = text; }

    public static Func<JsonNode, bool> Parse(string text)
    {
        var w = new XeroWhere(text);
        var f = w.Or();
        w.Ws();
        if (w.p < w.s.Length) throw new FormatException("unexpected text in where at " + w.p + ": " + w.s.Substring(w.p));
        return f;
    }

    Func<JsonNode, bool> Or()
    {
        var l = And();
        while (Accept("||") || AcceptWord("OR")) { var a = l; var r = And(); l = n => a(n) || r(n); }
        return l;
    }

    Func<JsonNode, bool> And()
    {
        var l = Term();
        while (Accept("&&") || AcceptWord("AND")) { var a = l; var r = Term(); l = n => a(n) && r(n); }
        return l;
    }

    Func<JsonNode, bool> Term()
    {
        if (Accept("!")) { var t = Term(); return n => !t(n); }
        if (Accept("(")) { var e = Or(); Expect(")"); return e; }
        string path = Ident();
        if (path.Length == 0) throw new FormatException("field expected in where at " + p);
        int dot = path.LastIndexOf('.');
        if (dot > 0 && Accept("("))
        {
            string method = path.Substring(dot + 1), field = path.Substring(0, dot);
            string arg = Value() as string;
            Expect(")");
            return method.ToLowerInvariant() switch
            {
                "startswith" => n => Text(Get(n, field))?.StartsWith(arg, StringComparison.OrdinalIgnoreCase) == true,
                "endswith" => n => Text(Get(n, field))?.EndsWith(arg, StringComparison.OrdinalIgnoreCase) == true,
                "contains" => n => Text(Get(n, field))?.Contains(arg, StringComparison.OrdinalIgnoreCase) == true,
                _ => throw new FormatException("unknown method in where: " + method)
            };
        }
        foreach (string op in new[] { "==", "!=", ">=", "<=", ">", "<" })
        {
            if (!Accept(op)) continue;
            object v = Value();
            return n => Test(Get(n, path), op, v);
        }
        return n => Get(n, path) is JsonValue jv && jv.TryGetValue(out bool b) && b;
    }

    object Value()
    {
        Ws();
        if (p < s.Length && s[p] == '"')
        {
            var sb = new System.Text.StringBuilder();
            for (p++; p < s.Length && s[p] != '"'; p++) sb.Append(s[p] == '\\' && p + 1 < s.Length ? s[++p] : s[p]);
            Expect("\"");
            return sb.ToString();
        }
        string word = Ident();
        if (word.Equals("DateTime", StringComparison.OrdinalIgnoreCase))
        {
            Expect("(");
            var parts = new List<int>();
            do { Ws(); int start = p; while (p < s.Length && char.IsDigit(s[p])) p++; parts.Add(int.Parse(s.AsSpan(start, p - start))); } while (Accept(","));
            Expect(")");
            while (parts.Count < 6) parts.Add(0);
            return new DateTime(parts[0], parts[1], parts[2], parts[3], parts[4], parts[5]);
        }
        if (word.Equals("Guid", StringComparison.OrdinalIgnoreCase)) { Expect("("); object g = Value(); Expect(")"); return g; }
        if (word.Equals("true", StringComparison.OrdinalIgnoreCase)) return true;
        if (word.Equals("false", StringComparison.OrdinalIgnoreCase)) return false;
        if (word.Equals("null", StringComparison.OrdinalIgnoreCase)) return null;
        if (decimal.TryParse(word, NumberStyles.Number, CultureInfo.InvariantCulture, out decimal d)) return d;
        throw new FormatException("value expected in where at " + p);
    }

    static bool Test(JsonNode node, string op, object v)
    {
        if (v == null || node == null) return op == "==" ? node == null && v == null : op == "!=" && (node == null) != (v == null);
        int c;
        switch (v)
        {
            case DateTime dt: if (Date(node) is not DateTime nd) return op == "!="; c = nd.CompareTo(dt); break;
            case decimal dec: if (node is not JsonValue jv || !jv.TryGetValue(out decimal nv)) return op == "!="; c = nv.CompareTo(dec); break;
            case bool b: if (node is not JsonValue bv || !bv.TryGetValue(out bool nb)) return op == "!="; c = nb.CompareTo(b); break;
            default: c = string.Compare(Text(node), (string)v, StringComparison.OrdinalIgnoreCase); break;
        }
        return op switch { "==" => c == 0, "!=" => c != 0, ">=" => c >= 0, "<=" => c <= 0, ">" => c > 0, _ => c < 0 };
    }

    /// <summary>The node at a dotted path, property names ignoring case.</summary>
    public static JsonNode Get(JsonNode node, string path)
    {
        foreach (string part in path.Split('.'))
        {
            if (node is not JsonObject o) return null;
            node = o.FirstOrDefault(kv => kv.Key.Equals(part, StringComparison.OrdinalIgnoreCase)).Value;
        }
        return node;
    }

    static string Text(JsonNode n) => n is JsonValue v ? (v.GetValueKind() == JsonValueKind.String ? v.GetValue<string>() : v.ToJsonString()) : null;

    /// <summary>A date held as ISO text or as Xero's /Date(ms+zone)/ form, in UTC when it names a zone.</summary>
    public static DateTime? Date(JsonNode n)
    {
        string t = Text(n);
        if (t == null) return null;
        var m = Regex.Match(t, @"^/Date\((-?\d+)([+-]\d{4})?\)/$");
        if (m.Success) return DateTimeOffset.FromUnixTimeMilliseconds(long.Parse(m.Groups[1].Value)).UtcDateTime;
        return DateTime.TryParse(t, CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, out DateTime d) ? d : null;
    }

    /// <summary>Sorts by "Field [ASC|DESC], Field2 ...".</summary>
    public static IEnumerable<JsonNode> Order(IEnumerable<JsonNode> items, string order)
    {
        IOrderedEnumerable<JsonNode> sorted = null;
        foreach (string key in order.Split(',', StringSplitOptions.RemoveEmptyEntries | StringSplitOptions.TrimEntries))
        {
            string[] w = key.Split(' ', StringSplitOptions.RemoveEmptyEntries);
            bool desc = w.Length > 1 && w[1].Equals("DESC", StringComparison.OrdinalIgnoreCase);
            Func<JsonNode, string> sortKey = n => Get(n, w[0]) is JsonNode v ? (Date(v)?.ToString("o") ?? Text(v)) : null;
            IComparer<string> cmp = Comparer<string>.Create(CompareText);
            sorted = sorted == null ? (desc ? items.OrderByDescending(sortKey, cmp) : items.OrderBy(sortKey, cmp))
                                    : (desc ? sorted.ThenByDescending(sortKey, cmp) : sorted.ThenBy(sortKey, cmp));
        }
        return sorted ?? items;
    }

    static int CompareText(string a, string b) =>
        decimal.TryParse(a, NumberStyles.Number, CultureInfo.InvariantCulture, out decimal x) && decimal.TryParse(b, NumberStyles.Number, CultureInfo.InvariantCulture, out decimal y)
            ? x.CompareTo(y) : string.Compare(a, b, StringComparison.OrdinalIgnoreCase);

    string Ident()
    {
        Ws();
        int start = p;
        while (p < s.Length && (char.IsLetterOrDigit(s[p]) || s[p] == '_' || s[p] == '.' || (s[p] == '-' && p == start))) p++;
        return s.Substring(start, p - start);
    }

    bool Accept(string t)
    {
        Ws();
        if (string.CompareOrdinal(s, p, t, 0, t.Length) != 0) return false;
        if (t == "!" && p + 1 < s.Length && s[p + 1] == '=') return false;
        p += t.Length;
        return true;
    }

    bool AcceptWord(string w)
    {
        Ws();
        if (p + w.Length >= s.Length || string.Compare(s, p, w, 0, w.Length, StringComparison.OrdinalIgnoreCase) != 0 || !char.IsWhiteSpace(s[p + w.Length])) return false;
        p += w.Length;
        return true;
    }

    void Expect(string t) { if (!Accept(t)) throw new FormatException("'" + t + "' expected in where at " + p); }

    void Ws() { while (p < s.Length && char.IsWhiteSpace(s[p])) p++; }
}

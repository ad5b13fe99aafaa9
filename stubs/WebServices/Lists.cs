// Stand-in for the download site of the insurer and organisation lists that cManagerBatch reads
// (My.Settings InsurerListBaseURL and OrgListBaseURL, both pointed at /lists/):
//   GET /lists/InsurerIDList_{TYPE}.txt   HEADER|version|date|HEADER, then Insurer Name|Contact Name|Insurer Org ID|raPId Insurer Name
//   GET /lists/{OrgType}List.txt          HEADER|version|date|HEADER, then for LAACourt and LAAPolice
//                                         Name|Region Code|Code, for CPS Name|HouseID|Street1|Street2|District|
//                                         Town|County|Country|PostCode|Phone|Fax|EmailAddress
// Held in lists.json beside the data file: {"<file name without .txt>":{"version","date" (yyMMdd),"rows":[[fields]]}};
// the text is written from the held list (404 for a list not held).
using System.Text;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Lists
{
    public static void Map(WebApplication app, string seedDir)
    {
        string file = Path.Combine(seedDir, "lists.json");
        var lists = File.Exists(file) ? JsonNode.Parse(File.ReadAllText(file)).AsObject() : new JsonObject();

        app.MapGet("/lists/{name}.txt", (string name) =>
        {
            if (lists[name] is not JsonObject list) return Results.NotFound();
            var text = new StringBuilder($"HEADER|{list["version"]}|{list["date"]}|HEADER\r\n");
            foreach (var row in list["rows"]?.AsArray() ?? new JsonArray())
                text.Append(string.Join("|", row.AsArray().Select(f => (string)f))).Append("\r\n");
            return Results.Text(text.ToString(), "text/plain", Encoding.UTF8);
        });
    }
}

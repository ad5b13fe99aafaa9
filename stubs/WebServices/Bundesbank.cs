// Stand-in for the Deutsche Bundesbank page of base rates (Basiszinssatz, § 247 BGB), read by
// cManagerBatch.UpdateBundesBankInterestRates (argument /bundesbankurl:):
//   GET  /bundesbank/basiszinssatz   HTML page: <div class="richtext"><table><tbody>, a header row, then
//                                    one row per rate, newest first: <td>1,27 %</td><td>01.07.2025</td>
// The held table is data.json "bundesbank.basiszinssatz": [{"from":"yyyy-MM-dd","rate":1.27}].
using System.Globalization;
using System.Net;
using System.Text;
using System.Text.Json.Nodes;

namespace WebServicesStandIn;

static class Bundesbank
{
    public static void Map(WebApplication app, JsonObject store)
    {
        var section = (store["bundesbank"] ??= new JsonObject()).AsObject();
        var rates = (section["basiszinssatz"] ??= new JsonArray()).AsArray();

        app.MapGet("/bundesbank/basiszinssatz", () =>
        {
            var page = new StringBuilder("<!DOCTYPE html>\n<html lang=\"de\"><head><meta charset=\"utf-8\"><title>Basiszinssatz</title></head><body>\n");
            page.Append("<div class=\"richtext\"><h2>Basiszinssatz nach § 247 BGB</h2>\n<table><tbody>\n<tr><th>Basiszinssatz</th><th>Gültig ab</th></tr>\n");
            foreach (var r in rates.OrderByDescending(r => (string)r["from"], StringComparer.Ordinal))
            {
                string rate = ((decimal)r["rate"]).ToString("0.00", CultureInfo.InvariantCulture).Replace('.', ',');
                string from = DateTime.ParseExact((string)r["from"], "yyyy-MM-dd", CultureInfo.InvariantCulture).ToString("dd.MM.yyyy");
                page.Append("<tr><td>").Append(WebUtility.HtmlEncode(rate + " %")).Append("</td><td>").Append(from).Append("</td></tr>\n");
            }
            page.Append("</tbody></table></div>\n</body></html>\n");
            return Results.Content(page.ToString(), "text/html; charset=utf-8");
        });
    }
}

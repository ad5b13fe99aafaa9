// Stand-in for the GOV.UK bank-holiday feed (https://www.gov.uk/bank-holidays.json), read by
// cManagerBatch.ProcessUKBankHolidays: GET /bank-holidays.json ->
//   {"england-and-wales":{"events":[{"title","date":"yyyy-MM-dd"}]}} (the fields the job reads)
// The events are worked out for the current and the next year from the England and Wales rules:
// New Year's Day, Good Friday, Easter Monday, early May (first Monday), spring (last Monday of May),
// summer (last Monday of August), Christmas Day and Boxing Day, with substitute days for weekends.
namespace WebServicesStandIn;

static class BankHolidays
{
    public static void Map(WebApplication app)
    {
        app.MapGet("/bank-holidays.json", () =>
        {
            int year = DateTime.Today.Year;
            var events = ForYear(year).Concat(ForYear(year + 1)).Select(e => new { title = e.Title, date = e.Date.ToString("yyyy-MM-dd") });
            return Results.Json(new Dictionary<string, object> { ["england-and-wales"] = new { events } });
        });
    }

    static IEnumerable<(string Title, DateTime Date)> ForYear(int y)
    {
        var newYear = new DateTime(y, 1, 1);
        int shift = newYear.DayOfWeek == DayOfWeek.Saturday ? 2 : newYear.DayOfWeek == DayOfWeek.Sunday ? 1 : 0;
        yield return ("New Year’s Day", newYear.AddDays(shift));

        DateTime easter = EasterSunday(y);
        yield return ("Good Friday", easter.AddDays(-2));
        yield return ("Easter Monday", easter.AddDays(1));

        yield return ("Early May bank holiday", FirstMonday(new DateTime(y, 5, 1)));
        yield return ("Spring bank holiday", FirstMonday(new DateTime(y, 5, 25)));
        yield return ("Summer bank holiday", FirstMonday(new DateTime(y, 8, 25)));

        // A weekend Christmas Day moves to the 27th and a weekend Boxing Day to the 28th
        // (Christmas on a Sunday: Boxing Day stays on Monday 26th, Christmas moves to Tuesday 27th).
        var christmas = new DateTime(y, 12, 25);
        yield return ("Christmas Day", christmas.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday ? new DateTime(y, 12, 27) : christmas);
        var boxing = new DateTime(y, 12, 26);
        yield return ("Boxing Day", boxing.DayOfWeek is DayOfWeek.Saturday or DayOfWeek.Sunday ? new DateTime(y, 12, 28) : boxing);
    }

    static DateTime FirstMonday(DateTime from) => from.AddDays(((int)DayOfWeek.Monday - (int)from.DayOfWeek + 7) % 7);

    // Easter Sunday in the Gregorian calendar (anonymous Gregorian algorithm).
    static DateTime EasterSunday(int y)
    {
        int a = y % 19, b = y / 100, c = y % 100, d = b / 4, e = b % 4, f = (b + 8) / 25, g = (b - f + 1) / 3;
        int h = (19 * a + b - d - g + 15) % 30, i = c / 4, k = c % 4, l = (32 + 2 * e + 2 * i - h - k) % 7;
        int m = (a + 11 * h + 22 * l) / 451, month = (h + l - 7 * m + 114) / 31, day = (h + l - 7 * m + 114) % 31 + 1;
        return new DateTime(y, month, day);
    }
}

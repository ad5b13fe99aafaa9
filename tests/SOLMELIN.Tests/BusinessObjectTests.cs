/*
 * Checks business logic that works without a database: the file-name cleaning that beA requires,
 * choosing the date range that holds a case's UFN date, looking up a fee band, and finding a
 * parameter. The fee and parameter lookups are given an empty connection string together with a
 * ready list, so they answer from that list.
 */
using System;
using System.Collections.Generic;
using SOLMELIN;
using Xunit;

namespace SOLMELIN.Tests
{
    public class BeAFileNameTests
    {
        [Fact]
        public void MakeValidbeAFileName_ReplacesCharactersBeAForbids()
        {
            // Spaces, brackets and "é" each become "_" while "Ä" and "ß" are kept, so "Méller (1)"
            // turns into "M_ller__1_".
            Assert.Equal("Klage_gegen_M_ller__1_.pdf", Utilities.MakeValidbeAFileName("Klage gegen M\u00e9ller (1).pdf"));
            Assert.Equal("Schriftsatz_\u00c4nderung_\u00df.pdf", Utilities.MakeValidbeAFileName("Schriftsatz \u00c4nderung \u00df.pdf"));
        }

        [Fact]
        public void MakeValidbeAFileName_ShortensLongNamesKeepingTheExtension()
        {
            // A 104-character name is cut to exactly beAMaxFileNameLength characters, and the
            // letters are dropped before ".pdf", not the extension.
            string name = Utilities.MakeValidbeAFileName(new string('a', 100) + ".pdf");
            Assert.Equal(Utilities.beAMaxFileNameLength, name.Length);
            Assert.EndsWith("a.pdf", name);
        }
    }

    public class DateRangeTests
    {
        private static readonly List<DateRange> Ranges = new List<DateRange>
        {
            new DateRange { ID = 1, Type = (int)SharedClass.SelectorType.RVGFee, StartDate = new DateTime(2021, 1, 1), EndDate = new DateTime(2024, 12, 31) },
            new DateRange { ID = 2, Type = (int)SharedClass.SelectorType.RVGFee, StartDate = new DateTime(2025, 1, 1), EndDate = new DateTime(2099, 12, 31) },
        };

        [Theory]
        [InlineData(2024, 12, 31, 15, 1)]
        [InlineData(2020, 6, 1, 0, 0)]   // no range holds it: ID 0
        public void GetDateRange_PicksTheRangeHoldingTheUFNDate(int pYear, int pMonth, int pDay, int pHour, int pExpectedID)
        {
            // The first row's 15:00 on 31 December 2024 still falls in range 1, whose EndDate is
            // midnight of that day, so the end date counts as a whole day; a date before every
            // range gives a range with ID 0 rather than null.
            Case c = new Case { UFNDate = new DateTime(pYear, pMonth, pDay, pHour, 0, 0) };
            Assert.Equal(pExpectedID, c.GetDateRange("", (int)SharedClass.SelectorType.RVGFee, Ranges).ID);
        }

        [Fact]
        public void GetRVGFee_TakesTheFirstCachedBandAtOrAboveTheAmount()
        {
            List<RVGFee> cache = new List<RVGFee>
            {
                new RVGFee { ID = 1, FeeType = "RVG", DateRange = 2, Rate = 1.3m, Limit = 500, Fee = 64.35m },
                new RVGFee { ID = 2, FeeType = "RVG", DateRange = 2, Rate = 1.3m, Limit = 1000, Fee = 114.40m },
            };
            // 700 is above the 500 band, so the band with Limit 1000 and its fee of 114.40 is
            // chosen.
            var (_, fee) = new RVGFee().GetRVGFee(Ranges, cache, "", "RVG", 700, 1.3m, new DateTime(2025, 3, 1));
            Assert.Equal(114.40m, fee);
            // Above every band, the last band's fee, as when the bands were just read.
            Assert.Equal(114.40m, new RVGFee().GetRVGFee(Ranges, cache, "", "RVG", 2000, 1.3m, new DateTime(2025, 3, 1)).Item2);
        }
    }

    public class ParmTests
    {
        [Fact]
        public void GetParmRecord_FromTheCachedList()
        {
            List<Parm> cache = new List<Parm>
            {
                new Parm { Code = 6, ID = "URL", CharValue = "http://127.0.0.1:8080" },
                new Parm { Code = 6, ID = "RAPIDUSER", CharValue = "user|||||pw\\\\\\\\\\asuser" },
            };
            // The record is matched on Code and ID, and its CharValue is copied into p unchanged,
            // pipes and backslashes included.
            Parm p = new Parm { Code = 6, ID = "RAPIDUSER" };
            Assert.True(p.GetParmRecord("", cache, false));
            Assert.Equal("user|||||pw\\\\\\\\\\asuser", p.CharValue);
            // The same ID under a different Code finds nothing and gives false.
            Assert.False(new Parm { Code = 7, ID = "RAPIDUSER" }.GetParmRecord("", cache, false));
        }
    }
}

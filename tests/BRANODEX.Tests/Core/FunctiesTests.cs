using System;
using System.Globalization;
using System.IO;
using System.Threading;
using Xunit;

namespace BRANODEX.Tests.Core
{
    public class FunctiesTests
    {
        [Fact]
        public void AmountTextIsReadWithTheDutchDecimalRule()
        {
            var previous = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("nl-NL");
            try
            {
                var f = new Functies();
                Assert.Equal(1250.5, f.iStripValue("€ 1250.50"));
                Assert.Equal(125000, f.iStripValue("1.250.00"));
                Assert.Equal(-1250.5, f.iStripValue("-1250.50"));
                Assert.Equal(-1, f.iStripValue(""));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = previous;
            }
        }

        [Fact]
        public void WeekComesFromTheDateTable()
        {
            var db = OdbcTestDatabase.Create(
                "CREATE TABLE DatumTabel13 (Van VARCHAR(10), TM VARCHAR(10), Jaar INTEGER, Week INTEGER)",
                "INSERT INTO DatumTabel13 VALUES ('3-1-2000', '3-1-2000', 2000, 1)");
            var f = new Functies();

            Assert.Equal(1, f.GetWeekNumber(db, new DateTime(2000, 1, 3)));
            Assert.Equal(2000, f.GetJaarNumber(db, new DateTime(2000, 1, 3)));
        }

        [Fact]
        public void LongToolTipsAreSplitIntoLinesOfAboutSeventyCharacters()
        {
            string text = string.Join(" ", new string('a', 40), new string('b', 40), new string('c', 40), "end");
            string[] lines = new Functies().SplitToolTip(text).Split(new[] { Environment.NewLine }, StringSplitOptions.None);

            Assert.Equal(2, lines.Length);
            Assert.StartsWith(new string('a', 40), lines[0]);
            Assert.EndsWith("end ", lines[1]);
            Assert.Equal("abc", new Functies().LimitString("abcdef", 4));
        }
    }

    public class MT940Tests
    {
        [Fact]
        public void StatementEntriesAreParsed()
        {
            string file = Path.GetTempFileName();
            File.WriteAllLines(file, new[]
            {
                ":20:940S240105", ":25:NL00BANK0123456789", ":28C:1",
                ":61:2401050105D12,50N013NONREF", ":86:GIRO  1234567 Betaling huur",
                " januari", ":61:2401050105C100,00N013NONREF", ":86:12.34.56.789 Factuur 17",
                "-", ":61:2401060106C1,00N013NONREF"
            });
            var previous = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("nl-NL");
            try
            {
                var entries = new MT940(file).lezer.Records[0].Entries;

                Assert.Equal(2, entries.Count);
                Assert.Equal(new DateTime(2024, 1, 5), entries[0].CurrencyDate);
                Assert.Equal(MT940.Entry.DebitCreditSign.DEBIT, entries[0].DebitCredit);
                Assert.Equal(12.50m, entries[0].Amount);
                Assert.Equal("1234567", entries[0].TransferorAccount);
                Assert.Equal(" Betaling huur januari", entries[0].DataField);
                Assert.Equal(MT940.Entry.DebitCreditSign.CREDIT, entries[1].DebitCredit);
                Assert.Equal("12.34.56.789", entries[1].TransferorAccount);
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = previous;
            }
        }

        [Fact]
        public void TheReaderListsAllEntriesWithCommaAmountsAndReversals()
        {
            string file = Path.GetTempFileName();
            File.WriteAllLines(file, new[]
            {
                ":20:940S240105", ":25:NL00BANK0123456789", ":28C:1",
                ":61:2401050105D12,50N013NONREF", ":86:huur",
                ":61:2401050105RC100,00N013NONREF", ":86:terugboeking", "-"
            });
            var previous = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-US");
            try
            {
                var entries = new MT940(file).lezer.Entries;

                Assert.Equal(new[] { 12.50m, 100.00m }, new[] { entries[0].Amount, entries[1].Amount });
                Assert.Equal(MT940.Entry.DebitCreditSign.STORNO_CREDIT, entries[1].DebitCredit);
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = previous;
            }
        }

        [Fact]
        public void BrokenEntryLineIsReported()
        {
            string file = Path.GetTempFileName();
            File.WriteAllLines(file, new[] { ":61:2401050105X12,50N013", ":86:x", "-" });

            var ex = Assert.Throws<Exception>(() => new MT940(file));
            Assert.IsType<FormatException>(ex.InnerException);
        }
    }

    public class NaturalSortTests
    {
        [Fact]
        public void NumbersInsideTextSortByValue()
        {
            Thread.CurrentThread.CurrentCulture = new CultureInfo("nl-NL");
            Assert.True(new global::NaturalSort("a2").CompareTo(new global::NaturalSort("a10")) < 0);
            Assert.True(global::StringLogicalComparer.Compare("Blok 10", "blok 9") > 0);
            Assert.True(new global::NaturalSort(2.5).CompareTo(new global::NaturalSort(10.0)) < 0);
        }
    }
}

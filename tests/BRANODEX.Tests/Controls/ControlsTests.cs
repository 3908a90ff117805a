using System;
using System.ComponentModel;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading;
using BRANODEX.Controls;
using Xunit;

namespace BRANODEX.Tests.Controls
{
    public class FilteredComboBoxFilterTests
    {
        private static DataTable Relaties()
        {
            var table = new DataTable();
            table.Columns.Add("Naam", typeof(string));
            table.Columns.Add("Jaar", typeof(int));
            table.Rows.Add("Jansen & Zn", 2019);
            table.Rows.Add("de Vries", 2020);
            table.Rows.Add("O'Neill 100%", 1999);
            table.Rows.Add(DBNull.Value, 2021);
            return table;
        }

        [Fact]
        public void ItemsWhoseTextHoldsTheTypedTextStay()
        {
            var kept = Relaties().DefaultView.Cast<DataRowView>()
                .Where(row => ComboBoxFilter.Contains(ComboBoxFilter.GetItemText(row, "Naam"), "JAN"))
                .Select(row => row["Naam"]).ToList();

            Assert.Equal(new object[] { "Jansen & Zn" }, kept);
            Assert.True(ComboBoxFilter.Contains("", null));
            Assert.Equal("2020", ComboBoxFilter.GetItemText(new { Row = new { Jaar = 2020 } }, "Row.Jaar"));
        }

        [Fact]
        public void RowFilterMatchesNumbersAsTextAndEscapesWhatWasTyped()
        {
            DataView view = Relaties().DefaultView;

            view.RowFilter = ComboBoxFilter.RowFilter("Jaar", "20", null);
            Assert.Equal(new[] { 2019, 2020, 2021 }, view.Cast<DataRowView>().Select(r => (int)r["Jaar"]));

            view.RowFilter = ComboBoxFilter.RowFilter("Naam", "o'neill 100%", null);
            Assert.Equal(1999, (int)view.Cast<DataRowView>().Single()["Jaar"]);

            view.RowFilter = ComboBoxFilter.RowFilter("Naam", "e", "Jaar > 2019");
            Assert.Equal("de Vries", view.Cast<DataRowView>().Single()["Naam"]);
        }
    }

    public class TextBoxInputTests
    {
        [Theory]
        [InlineData("12,50", false, true)]
        [InlineData("1.234,50", false, true)]
        [InlineData("1,2,3", false, false)]
        [InlineData("-5", false, false)]
        [InlineData("-5", true, true)]
        [InlineData("5-3", true, false)]
        [InlineData("12a", false, false)]
        [InlineData("", false, true)]
        public void DecimalTextBoxLetsInDigitsAndOneDecimalSeparator(string text, bool acceptNegative, bool valid)
        {
            Assert.Equal(valid, DecimalText.IsValidInput(text, ",", ".", acceptNegative));
        }

        [Fact]
        public void DecimalTextBoxParsesAndFormatsInTheCurrentCulture()
        {
            CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            try
            {
                Thread.CurrentThread.CurrentCulture = new CultureInfo("nl-NL");
                Assert.Equal(1234.56m, DecimalText.Parse("1.234,56", "."));
                Assert.Equal(0m, DecimalText.Parse("abc", "."));
                Assert.Equal("1.234,57", DecimalText.Format(1234.565m, 2));
                Assert.Equal("-2,35", DecimalText.Format(-2.345m, 2));
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = culture;
            }
        }

        [Fact]
        public void TypedBoxesLetInOnlyTheirCharacters()
        {
            Assert.True(TextInputRules.IsNumber("123456782"));
            Assert.False(TextInputRules.IsNumber("1234 5"));
            Assert.True(TextInputRules.IsPhoneNumber("+31 (0)20-1234567"));
            Assert.False(TextInputRules.IsPhoneNumber("020x"));
            Assert.True(TextInputRules.IsAddress("info@example.nl"));
            Assert.False(TextInputRules.IsAddress("info @example.nl"));
        }

        [Fact]
        public void IconTypeIsReadWithOrWithoutItsQualifier()
        {
            TypeConverter converter = TypeDescriptor.GetConverter(typeof(IconType));
            Assert.Equal(IconType.WindowClose, converter.ConvertFromInvariantString("PMIcons.IconType.WindowClose"));
            Assert.Equal(IconType.Vinkje, converter.ConvertFromInvariantString("Vinkje"));
        }
    }
}

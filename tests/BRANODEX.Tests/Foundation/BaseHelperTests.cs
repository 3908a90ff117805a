using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using BRANODEX.DataAnnotations;
using Xunit;

namespace BRANODEX.Tests.Foundation
{
    public class BaseHelperTests
    {
        public sealed class Periode : INotifyPropertyChanged
        {
            public event PropertyChangedEventHandler PropertyChanged;

            public DateTime Van { get; set; }

            [GreaterThanOrEqualTo(nameof(Van))]
            public DateTime Tot { get; set; }
        }

        [Fact]
        public void NaturalSortOrdersNumbersByValue()
        {
            var names = new List<string> { "Bijlage 10", "Bijlage 2", "bijlage 1" };

            names.Sort((x, y) => new NaturalSort().Compare(x, y));

            Assert.Equal(new[] { "bijlage 1", "Bijlage 2", "Bijlage 10" }, names);
        }

        [Fact]
        public void ModelValidatorReportsComparisonFailureOnTheProperty()
        {
            var periode = new Periode { Van = new DateTime(2024, 2, 1), Tot = new DateTime(2024, 1, 1) };
            var validator = new ModelValidator<Periode>(periode);

            Assert.False(validator.Validate());
            Assert.Contains("groter dan of gelijk aan", validator.ValidationErrors[nameof(Periode.Tot)].Single());

            periode.Tot = periode.Van;
            Assert.True(validator.Validate());
            Assert.Empty(validator.ValidationErrors);
        }

        [Fact]
        public void DataRowValueOfConvertsAndRefusesUnknownColumn()
        {
            var table = new DataTable();
            table.Columns.Add("Bedrag", typeof(string));
            table.Columns.Add("Leeg", typeof(int));
            var row = table.Rows.Add("1.5", DBNull.Value);

            Assert.Equal(1.5m, row.ValueOf<decimal>("Bedrag"));
            Assert.Equal(7, row.ValueOf("Leeg", 7));
            var error = Assert.Throws<ArgumentException>(() => row.ValueOf<int>("Onbekend"));
            Assert.Contains("Onbekend", error.Message);
        }

        [Fact]
        public void WriteToCsvQuotesEveryField()
        {
            var table = new DataTable();
            table.Columns.Add("Naam");
            table.Rows.Add("5\" scherm, zwart");
            var path = Path.GetTempFileName();

            table.WriteToCsv(path);

            Assert.Equal(new[] { "Sep=,", "\"Naam\"", "\"5\"\" scherm, zwart\"" }, File.ReadAllLines(path));
            File.Delete(path);
        }
    }
}

using System;
using System.Data;
using System.Linq;
using BRANODEX.Connect;
using BRANODEX.Connect.AppLogic;
using Xunit;

namespace BRANODEX.Tests.Connect
{
    public class ConnectCoreTests
    {
        [Theory]
        [InlineData(-14, "MultiversConnectorFactory")]
        [InlineData(-13, "VismaConnectorFactory")]
        [InlineData(-12, "AsperionConnectorFactory")]
        [InlineData(-11, "IMuisOnlineConnectorFactory")]
        [InlineData(-10, "YukiConnectorFactory")]
        [InlineData(-9, "EBoekhoudenConnectorFactory")]
        [InlineData(-8, "SnelStartOnlineConnectorFactory")]
        [InlineData(-7, "MinoxConnectorFactory")]
        [InlineData(-6, "ExactOnlineConnectorFactory")]
        [InlineData(-4, "TwinfieldConnectorFactory")]
        public void EachOnlineFormatGetsItsFactory(int formatId, string factory)
        {
            using (var context = new TestContext(formatId))
            {
                Assert.Equal(factory, ConnectorFactoryProvider.GetFactory(context).GetType().Name);
            }
        }

        [Fact]
        public void KingIsNoOnlineFormat()
        {
            using (var context = new TestContext((int)PmConnectors.King))
            {
                Assert.Throws<NotSupportedException>(() => ConnectorFactoryProvider.GetFactory(context));
            }
        }

        [Fact]
        public void EveryConnectorIsOfferedOnceAsFinancialDataFormat()
        {
            var formats = new DataTable();
            formats.Columns.Add("FDFID", typeof(int)).Unique = true;
            for (var i = 1; i < 27; i++)
            {
                formats.Columns.Add("c" + i);
            }

            GetSettingsService.AddFdfWebservices(formats);

            Assert.Equal(Enumerable.Range(2, 13).Select(i => -i), formats.Rows.Cast<DataRow>().Select(r => (int)r["FDFID"]).OrderByDescending(i => i));
        }

        [Fact]
        public void AConnectorNamedTwiceKeepsItsApplicationId()
        {
            Assert.Equal(PMConnectApplicatieID.KingDDBb, PmConnectHelperService.getPMConnectApplicatieID("BRANODEX.Connect.AppLogic", PmConnectors.King));
            Assert.Equal(PMConnectApplicatieID.TwinfieldBb, PmConnectHelperService.getPMConnectApplicatieID("PM_TordeLix", PmConnectors.Directe_koppeling_Twinfield_Saldibalans));
        }

        [Fact]
        public void AnFdfRowWithoutInLineAndNegativeCreditReadsBothAsFalse()
        {
            var table = new DataTable();
            foreach (string column in new[] { "HeaderLines", "NumberOfSheets", "Format", "FDFID", "AmountCreditFormat", "AmountDebitFormat", "CodeFormat",
                "DecimalPoint", "DescriptionFormat", "FDFName", "GlobalTag", "JournalCodeFormat", "LinkCharacter", "Macro", "PeriodFormat", "PriorityFormat",
                "RBEFormat", "RecatFormat", "Remark", "RemarkFormat", "RowTag", "SkipLineFormat", "Version", "VisitedFormat", "YearFormat", "RgsCodeFormat", "InLine" })
                table.Columns.Add(column, typeof(string));
            table.Columns.Add("NegativeCredit", typeof(bool));
            DataRow row = table.Rows.Add();
            row["FDFID"] = "12";
            row["FDFName"] = "Exact";

            CurrentFDF fdf = CurrentFDF.Convert(row);

            Assert.Equal((12, "Exact", false, false), (fdf.FDFID, fdf.FDFName, fdf.InLine, fdf.NegativeCredit));
        }

        [Fact]
        public void TheDateRangeEndsWithThePeriod()
        {
            Assert.Equal(new DateTime(2024, 9, 30), new SelectDateRangeViewModel(2024, 3, 4).EndDate);
            Assert.Equal(new DateTime(2023, 12, 31), new SelectDateRangeViewModel(2023, 13, 13).EndDate);
        }
    }
}

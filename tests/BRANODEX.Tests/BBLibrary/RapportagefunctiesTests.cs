using System.Collections.Generic;
using System.IO;
using System.Linq;
using BB_Library;
using Xunit;

namespace BRANODEX.Tests.BBLibrary
{
    public class RapportagefunctiesTests
    {
        [Fact]
        public void ReportedPeriodsFollowTheCycleAndThePeriodsPerYear()
        {
            Assert.Equal(new[] { 3, 6 }, Rapportagefuncties.getGewenstePeriodenInBoekjaar(VerslagCyclus.kwartaal, 1, 7, 12));
            Assert.Equal(new[] { 13, 26, 39, 53 }, Rapportagefuncties.getGewenstePeriodenInBoekjaar(VerslagCyclus.kwartaal, 1, 53, 53));
            Assert.Equal(new[] { 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12 }, Rapportagefuncties.getGewenstePeriodenInBoekjaar(VerslagCyclus.per4weken, 1, 12, 13));
            Assert.Empty(Rapportagefuncties.getGewenstePeriodenInBoekjaar(VerslagCyclus.jaar, 1, 11, 12));
            Assert.True(Rapportagefuncties.checkIfFirstPeriodNeedsToBeSkipped(5, VerslagCyclus.kwartaal, 12));
            Assert.False(Rapportagefuncties.checkIfFirstPeriodNeedsToBeSkipped(6, VerslagCyclus.kwartaal, 12));
            Assert.Equal(VerslagCyclus.per4weken, Rapportagefuncties.ConvertToVerslagCyclus(13));
            Assert.Equal(VerslagCyclus.none, Rapportagefuncties.ConvertToVerslagCyclus(2));
        }

        [Fact]
        public void LastWeekOfYearAndAccountKind()
        {
            Assert.Equal(53, Rapportagefuncties.GetLastWeekOfYear(2020));
            Assert.Equal(52, Rapportagefuncties.GetLastWeekOfYear(2024));
            Assert.Equal("kostprijs", Rapportagefuncties.SetRekeningSoort(8500));
            Assert.Equal("", Rapportagefuncties.SetRekeningSoort(8600));
        }

        [Fact]
        public void PreviousYearPeriodsComeBeforeTheCurrentYear()
        {
            var huidig = new NewDataSet.PeriodeBalansDataTable();
            var vorig = new NewDataSet.PeriodeBalansDataTable();
            AddRow(huidig, "200", 5, 6);
            AddRow(vorig, "200", 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12);
            AddRow(vorig, "100", 0, 0, 0, 0, 0, 0, 0, 0, 0, 0, 11, 12);

            var merged = Rapportagefuncties.mergePeriodeBalansDataTable(huidig, 2, vorig, 2, VerslagCyclus.maand);

            Assert.Equal(new[] { "200", "100" }, merged.Select(r => r.Bridge));
            var row = merged[0];
            Assert.Equal(new[] { 11.0, 12, 5, 6 }, new[] { row.Periode1, row.Periode2, row.Periode3, row.Periode4 });
            Assert.True(row.IsPeriode5Null());
            Assert.Equal(new[] { 11.0, 12, 0, 0 }, new[] { merged[1].Periode1, merged[1].Periode2, merged[1].Periode3, merged[1].Periode4 });
        }

        private static void AddRow(NewDataSet.PeriodeBalansDataTable table, string bridge, params double[] perioden)
        {
            var row = table.NewPeriodeBalansRow();
            row.Bridge = bridge;
            for (int i = 0; i < perioden.Length; i++)
                row["Periode" + i] = perioden[i];
            table.AddPeriodeBalansRow(row);
        }

        [Fact]
        public void RgsMappingIsWrittenAndReadBackAsXml()
        {
            var service = new RgsCodeBridgeCodeMappingService();
            var mappings = new List<RgsCodeBridgeCodeMapping>
            {
                new RgsCodeBridgeCodeMapping { RgsCode = "BLasVlvOvr", BridgeCode = "1100", IsAlwaysOriginalBridgeCode = true },
                new RgsCodeBridgeCodeMapping { RgsCode = "WOmzNop", BridgeCode = "8000" }
            };

            byte[] xml = service.WriteToXml(mappings);
            var read = service.ReadFromXml(new MemoryStream(xml));

            Assert.Contains("<RgsCode>WOmzNop</RgsCode>", System.Text.Encoding.UTF8.GetString(xml));
            Assert.Equal(new[] { "1100", "8000" }, read.Select(m => m.BridgeCode));
            Assert.Equal(new[] { true, false }, read.Select(m => m.IsAlwaysOriginalBridgeCode));
        }
    }
}

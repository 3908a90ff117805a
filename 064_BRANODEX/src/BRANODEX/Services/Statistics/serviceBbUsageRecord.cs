/*
 * Data record for one usage event, sent by sendSaldibalansStatistics inside
 * StatisticsTokenBbUsage.
 */
using System;

namespace BRANODEX.Services.Statistics
{
    public class serviceBbUsageRecord
    {
        public Nullable<DateTime> Datum { get; set; }
        public string LicentieNummer { get; set; }
        public Nullable<int> MedewerkerId { get; set; }
        public string KlantNummer { get; set; }
        public string FdfNaam { get; set; }
        public int VerslagCyclus { get; set; }
        public Nullable<int> AantalPerioden { get; set; }
        public Nullable<int> Boekjaar { get; set; }
        public Nullable<int> Periode { get; set; }
        /// <summary>
        /// Overwritten by sendSaldibalansStatistics with the WMI version text, or with a fixed
        /// error text when that lookup fails.
        /// </summary>
        public string WindowsVersie { get; set; }
        public string BbVersie { get; set; }
    }
}

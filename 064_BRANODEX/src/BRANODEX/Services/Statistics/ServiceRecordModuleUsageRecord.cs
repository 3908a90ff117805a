/*
 * Plain data record for one record-module usage event, carried inside
 * StatisticsTokenRecordModuleUsage and XML-serialized before encryption.
 */
using System;

namespace BRANODEX.Services.Statistics
{
    public class ServiceRecordModuleUsageRecord
    {
        public DateTime Datum { get; set; }
        public string LicentieNummer { get; set; }
        public StatisticsRecordModuleActions ClassicMdeAction { get; set; }
        public int RecordUserId { get; set; }
        public int RecordKlantId { get; set; }
        public Nullable<DateTime> FactuurDatum { get; set; }
    }
}

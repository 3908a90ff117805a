/*
 * Token envelopes that pair one usage record with the server time token and the sender
 * identification; TokenService fills them, XML-serializes them and encrypts the result.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Services.Statistics
{
    public class StatisticsTokenBase
    {
        /// <summary>
        /// Copied unchanged from the serverTimeToken passed to the TokenService create methods.
        /// </summary>
        public string ServerTimeToken { get; set; }
        public string SenderIdentification { get; set; }
    }
    public class StatisticsTokenRecordModuleUsage : StatisticsTokenBase
    {
        public ServiceRecordModuleUsageRecord ClassicMdeRecord { get; set; }
    }
    public class StatisticsTokenPmUdateManager: StatisticsTokenBase
    {
        public serviceUpdateManagerUsageRecord PmUpdateManagerUsageRecord { get; set; }
    }
    public class StatisticsTokenBbUsage: StatisticsTokenBase
    {
        public serviceBbUsageRecord BbUsageRecord { get; set; }
    }    
    
}

/*
 * Reports one module-usage event to the statistics service in the background. The service location
 * and licence number are read on the calling thread. A task then fetches a server time token and
 * sends the record with it. The caller does not wait for the task, and exceptions raised inside it
 * are not returned to the caller.
 */
using System;
using System.Threading.Tasks;
using System.Windows;
using BRANODEX.Services;
using BRANODEX.Services.Statistics;

namespace BRANODEX.File.DocMaker
{
    // statistiek voor gebruik module in webfrontend
	public static class ClsStatisticsService
	{
		/// <summary>
		/// Voor versie 14.5 webfrontend
		/// </summary>
		/// <param name="statisticsModuleAction"></param>
		/// <param name="pmRecordUserId"></param>
		/// <param name="pmRecordKlantId"></param>
		/// <param name="factuurDatum"></param>
		public static void SendModuleUsageToStatistics(StatisticsRecordModuleActions statisticsModuleAction, int pmRecordUserId = 0, int pmRecordKlantId = 0, DateTime? factuurDatum = null)
		{
			StatisticsServiceLocatie serviceLocation = PmrStatisticsService.GetStatisticsServiceLocatie();
			string lic = LicentieService.Current.Licentiehouder.LicentieNummer;
			Task.Factory.StartNew(() =>
			{
				PmrStatisticsService statisticsService = new PmrStatisticsService(StatisticsSenderAthentication.Client, serviceLocation);
				string serverTimeToken = statisticsService.getServerTimeToken();
				ServiceRecordModuleUsageRecord smur = new ServiceRecordModuleUsageRecord()
				{
					Datum = DateTime.Now,
					LicentieNummer = lic,
					ClassicMdeAction = statisticsModuleAction,
					RecordUserId = pmRecordUserId,
					RecordKlantId = pmRecordKlantId,
					FactuurDatum = factuurDatum
				};

				statisticsService.sendRecordModuleStatistics(smur, serverTimeToken);
			});
		}
	}
}

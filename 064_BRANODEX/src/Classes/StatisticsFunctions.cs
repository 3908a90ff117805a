/*
 * Declares a StatisticsFunctions class whose only member, a private method test, has an empty
 * body.
 */
using PmStatisticsService;
using BRANODEX.Webservice.Base;
using System.Management;
using BRANODEX.Services.Statistics;
using BRANODEX.Configuration;

namespace Classes
{
    public class StatisticsFunctions
    {
        private void test()
        {
        }
    }
}

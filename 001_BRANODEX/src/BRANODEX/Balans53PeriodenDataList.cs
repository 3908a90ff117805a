/*
 * Holds the same account number and description as the fixed-slot row, but keeps the amounts as a
 * list of year, period and amount entries.
 */
using System.Collections.Generic;

namespace BRANODEX
{
    public class Balans53PeriodenDataList
    {
        public string RekeningNummer { get; set; }
        public string Omschrijving { get; set; }
        public List<PeriodeBedragen> BedragenList { get; set; }
    }
    public class PeriodeBedragen
    {
        public int jaar { get; set; }
        public int periode { get; set; }
        public double bedrag { get; set; }
    }
}

/*
 * Carries one line of a King saldi balance, one ledger account or one debtor or creditor paragraph
 * total, and is serialized as a list to the XML output. KingConnector fills only RksNummer,
 * RksNaam, SaldiDebet and SaldiCredit, so the other amounts stay 0 and RksInvoer stays null in
 * that output.
 */
using System;


namespace BRANODEX.Connect.King.AppLogic
{
    [Serializable]
    public class KingSaldiBalansRegel
    {
        public string RksInvoer { get; set; }
        public string RksNummer { get; set; }
        public string RksNaam { get; set; }

        public decimal BeginBalansDebet { get; set; }
        public decimal BeginBalansCredit { get; set; }
        public decimal BeginBalansSaldo { get; set; }

        public decimal VorigePeriodesDebet { get; set; }
        public decimal VorigePeriodesCredit { get; set; }
        public decimal VorigePeriodesSaldo { get; set; }

        public decimal LaatstePeriodeDebet { get; set; }
        public decimal LaatstePeriodeCredit { get; set; }
        public decimal LaatstePeriodeSaldo { get; set; }

        public decimal ProefDebet { get; set; }
        public decimal ProefCredit { get; set; }
        public decimal ProefSaldo { get; set; }

        public decimal SaldiDebet { get; set; }
        public decimal SaldiCredit { get; set; }
        public decimal SaldiSaldo { get; set; }

        public decimal EindDebet { get; set; }
        public decimal EindCredit { get; set; }
        public decimal EindSaldo { get; set; }


    }
}

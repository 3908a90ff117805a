/*
 * Serializable holder for a printed invoice: its reference, the invoice document bytes and,
 * flagged by HeeftSpecificatie, specification bytes.
 */
namespace PM_Facturatie.BusinessLogic
{
	using System;

    [Serializable]
    public class FactuurPrintData
    {
        

        public string Referentie { get; set; }

        public bool HeeftSpecificatie { get; set; }

        public byte[] FactuurData { get; set; }

        public byte[] SpecificatieData { get; set; }
    }
}

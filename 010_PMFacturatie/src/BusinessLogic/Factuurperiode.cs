/*
 * Describes one invoice period by its start, actual end, calculated end and invoice date, and
 * derives display texts from those dates. Volledigheidspercentage compares the actual length with
 * the calculated length. Volledigheidstoelichting and ToString build on that percentage, and
 * Periode is formatted by the domain's Periode.FormatPeriode.
 */
namespace PM_Facturatie.BusinessLogic
{
	using System;
	using BRANODEX.Facturatie.Domain;

    
    
    


    
    public class Factuurperiode
    {
        public Factuurperiode(DateTime startdatum, DateTime einddatum, DateTime calculatedEinddatum, DateTime factuurdatum)
        {
            Startdatum = startdatum;
            Einddatum = einddatum;
            CalculatedEinddatum = calculatedEinddatum;
            Factuurdatum = factuurdatum;
        }

        

        public int? FactuurId { get; set; }

        

        public DateTime Startdatum { get; set; }

        public DateTime CalculatedEinddatum { get; set; }

        public DateTime Einddatum { get; set; }

        public string Periode
        {
            get { return BRANODEX.Facturatie.Domain.Periode.FormatPeriode(Startdatum, Einddatum); }
        }

        public DateTime Factuurdatum { get; set; }

        public bool IsBestaandePeriode { get; set; }

        /// <summary>
        /// Example: start 1 Jan, calculated end 31 Jan (30 days) and end 16 Jan (15 days) give 50.
        /// A calculated length of zero or less gives 0, and an end past the calculated end gives
        /// more than 100.
        /// </summary>
        public decimal Volledigheidspercentage
        {
            get
            {
                var periodLength = (decimal)(CalculatedEinddatum - Startdatum).TotalDays;
                return (periodLength > decimal.Zero) ? ((decimal)(Einddatum - Startdatum).TotalDays / periodLength * 100) : decimal.Zero;
            }
        }

        public string Toelichting
        {
            get
            {
                return IsBestaandePeriode ? "Periode wordt aangepast" : "Nieuwe periode";
            }
        }

        public string Volledigheidstoelichting
        {
            get
            {
                // Only an exact 100 counts as a full period, so any other value, including 0 from
                // a zero-length period, reads as shortened.
                return (Volledigheidspercentage != 100) ? "Periode wordt ingekort" : "Volledige periode";
            }
        }

        
        /// <summary>
        /// The "##.##" format prints 50 as "50" and prints 0 as an empty string.
        /// </summary>
        public override string ToString()
        {
            return String.Format(
                "Factuurperiode - Start: {0:yyyy-MM-dd}, Eind: {1:yyyy-MM-dd}, Eind (berekend): {2:yyyy-MM-dd}, Factuurdatum: {3:yyyy-MM-dd}, Volledigheid: {4} ({5:##.##} %), Toelichting: {6}, IsBestaandePeriode: {7}, Periode: {8}, FactuurId: {9})",
                Startdatum,
                Einddatum,
                CalculatedEinddatum,
                Factuurdatum,
                Volledigheidstoelichting,
                Volledigheidspercentage,
                Toelichting,
                IsBestaandePeriode,
                Periode,
                FactuurId);
        }
    }
}
